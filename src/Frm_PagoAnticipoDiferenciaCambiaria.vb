' Lets the cashier apply part of a client's accumulated exchange-rate-difference credit as a
' payment line on one of two payment forms, chosen by CasoAnticipo. On load it reads the client id
' and asks the web service for the accumulated credit. It subtracts the credit lines already added
' to that payment form's Cobros dataset to show the available balance, and it caps the entry with
' MontoMax. On accept it validates the amount, writes it in bolívares and converted dollars into
' the target form, clicks that form's add button and closes. CasoAnticipo must be set before the
' form loads.
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json

Public Class Frm_PagoAnticipoDiferenciaCambiaria
    ''' <summary>
    ''' "1" takes the client from Frm_Main and works on Frm_Pago; "2" takes the client from
    ''' Frm_CobroFactura and works on Frm_PagoCred.
    ''' </summary>
    Public CasoAnticipo As String
    ''' <summary>
    ''' Set once in Load and checked in Btn_Aceptar_Click as the upper limit of the entered amount.
    ''' </summary>
    Dim MontoMax As Decimal
    Dim cliente As String = ""
    Dim MontoBs As Decimal = 0.00
    Dim MontoUsd As Decimal = 0.00
    Private Sub Frm_PagoAnticipoDiferenciaCambiaria_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Aplicar accesos rápidos globales del formulario
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Txt_MontoBs.Text = FormatNumber(0, 2)

        Dim Ds As New DataSet
        Select Case CasoAnticipo

            Case "1"
                cliente = Frm_Main.lbl_idcliente.Text
            Case "2"
                cliente = Frm_CobroFactura.lbl_idcliente.Text
        End Select

        ' Credit already used in this payment is not offered again: an accumulated 500.00 with
        ' 120.00 already added as credit lines shows a balance of 380.00.
        Dim Resp = CalculaMonto()

        Select Case CasoAnticipo
            Case "1"
                ' Every branch gives the same result, the form's Txt_Monto plus 0.01, so 250.00
                ' becomes 250.01 and an entry up to one cent above the remaining amount passes.
                If ConfigEmpresa.IGTF = True AndAlso ConfigCaja.IGTFCaja = True Then
                    If CType(Frm_Pago.Txt_Pagado.Text, Decimal) >= CType(Frm_Pago.Txt_aPagar.Text, Decimal) And CType(Frm_Pago.Txt_IGTF.Text, Decimal) > 0.00 Then
                        MontoMax = CType(Frm_Pago.Txt_Monto.Text, Decimal) + 0.01
                    Else
                        MontoMax = CType(Frm_Pago.Txt_Monto.Text, Decimal) + 0.01
                    End If

                Else
                    MontoMax = CType(Frm_Pago.Txt_Monto.Text, Decimal) + 0.01
                End If

            ' Any value other than "1" lands here and reads Frm_PagoCred, while the client lookup
            ' above only fills cliente for "1" and "2".
            Case Else
                If ConfigEmpresa.IGTF = True AndAlso ConfigCaja.IGTFCaja = True Then
                    If CType(Frm_PagoCred.Txt_Pagado.Text, Decimal) >= CType(Frm_PagoCred.Txt_aPagar.Text, Decimal) And CType(Frm_PagoCred.Txt_IGTF.Text, Decimal) > 0.00 Then
                        MontoMax = CType(Frm_PagoCred.Txt_Monto.Text, Decimal) + 0.01
                    Else
                        MontoMax = CType(Frm_PagoCred.Txt_Monto.Text, Decimal) + 0.01
                    End If

                Else
                    MontoMax = CType(Frm_PagoCred.Txt_Monto.Text, Decimal) + 0.01
                End If

        End Select


        Ds = Ws.GetDiferencialCambiarioCobradoAcumuladoByCliente(cliente)
        ' Reads the DifCambiariaAcumulada column of the first row of the first returned table and
        ' shows it with two decimals.
        Txt_SaldoBs.Text = FormatNumber(Ds.Tables(0).Rows(0).Item("DifCambiariaAcumulada") - Resp, 2)

        ' The timer is a one-shot delay: its Tick stops it before focusing the amount box, so
        ' focus is moved only once.
        Timer1.Interval = 1000
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Checks run in order: empty, zero, above the available balance, then above MontoMax, and each
    ''' failure shows a message and keeps the form open.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Aceptar.Click
        If Txt_MontoBs.Text.Trim = "" Then
            FrmMensaje_SoloAceptar.Show("Debe introducir un monto", "Información del Sistema")
            Exit Sub
        End If
        If CType(Txt_MontoBs.Text, Decimal) = 0.00 Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser mayor a cero", "Información del Sistema")
            Exit Sub
        End If

        If CType(Txt_MontoBs.Text, Decimal) > CType(Txt_SaldoBs.Text, Decimal) Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser menor al saldo disponible", "Información del Sistema")
            Exit Sub
        End If
        ' Resp=monto actual de diferencial cambiario
        Dim Resp = CalculaMonto()
        If CType(Txt_MontoBs.Text, Decimal) > CType(Txt_SaldoBs.Text, Decimal) Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser menor al saldo disponible", "Información del Sistema")
            Exit Sub
        End If


        If CType(Txt_MontoBs.Text, Decimal) > MontoMax Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser menor al restante", "Información del Sistema")
            Exit Sub
        End If

        Select Case CasoAnticipo
            Case "1"
                ' Both branches do the same conversion: 380.00 Bs at a TasaUsd of 40 gives 9.50 in
                ' Txt_Usd.
                If CType(Frm_Pago.Txt_Monto.Text, Decimal) <> CType(Txt_MontoBs.Text, Decimal) Then
                    Frm_Pago.Txt_Usd.Text = FormatNumber(CType(Txt_MontoBs.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, 2)
                    Frm_Pago.Txt_Monto.Text = CType(Txt_MontoBs.Text, Decimal)
                Else
                    Frm_Pago.Txt_Usd.Text = FormatNumber(CType(Txt_MontoBs.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, 2)
                    Frm_Pago.Txt_Monto.Text = CType(Txt_MontoBs.Text, Decimal)
                End If

                Frm_Pago.Txt_Monto.Focus()
                Frm_Pago.Txt_Monto.SelectAll()
                ' Adding the line puts it into Cobros, so the next time this form opens,
                ' CalculaMonto subtracts it from the balance.
                Frm_Pago.Btn_Agregar.PerformClick()

            Case "2"
                If CType(Frm_PagoCred.Txt_Monto.Text, Decimal) <> CType(Txt_MontoBs.Text, Decimal) Then
                    Frm_PagoCred.Txt_Usd.Text = FormatNumber(CType(Txt_MontoBs.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, 2)
                    Frm_PagoCred.Txt_Monto.Text = CType(Txt_MontoBs.Text, Decimal)
                Else
                    Frm_PagoCred.Txt_Usd.Text = FormatNumber(CType(Txt_MontoBs.Text, Decimal) / ConfigPOS.TasaCambio.TasaUsd, 2)
                    Frm_PagoCred.Txt_Monto.Text = CType(Txt_MontoBs.Text, Decimal)
                End If

                Frm_PagoCred.Txt_Monto.Focus()
                Frm_PagoCred.Txt_Monto.SelectAll()
                Frm_PagoCred.Btn_Agregar.PerformClick()
        End Select
        Me.Close()

    End Sub

    Private Sub Txt_MontoBs_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_MontoBs.KeyDown
        ' SoloNum runs on every key before Enter is handled.
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            If Txt_MontoBs.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe introducir un monto", "Información del Sistema")
                Exit Sub
            End If
            If CType(Txt_MontoBs.Text, Decimal) = 0.00 Then
                FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser mayor a cero", "Información del Sistema")
                Exit Sub
            End If
            ' Btn_Aceptar_Click repeats these checks and adds the balance and limit checks.
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        ' Resets the amount to 0 with two decimals before closing, so nothing is added to the
        ' payment.
        Txt_MontoBs.Text = FormatNumber(0, 2)
        Me.Close()
    End Sub

    Private Sub Txt_Montous_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_MontoBs.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Frm_PagoAnticipoDiferenciaCambiaria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 'Aceptar
                ' F2 and Escape route through the buttons, so they share the same validation and
                ' closing logic.
                Btn_Aceptar.PerformClick()
            Case Keys.Escape 'Cancelar
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Txt_MontoBs.Focus()
    End Sub

    ''' <summary>
    ''' Sums the Monto column of the "LINE" rows whose TipoCobro exactly equals "Anticipo
    ''' Diferencial Cambiario" and returns 0 when there are none.
    ''' </summary>
    Private Function CalculaMonto() As Decimal
        Dim Ds As New DataSet
        Dim Monto As Decimal = 0.00
        Select Case CasoAnticipo
            Case "1"
                Ds = Frm_Pago.Cobros
            Case "2"
                Ds = Frm_PagoCred.Cobros
        End Select

        ' A CasoAnticipo other than "1" or "2" leaves Ds as an empty new DataSet, which has no
        ' "LINE" table.
        For i = 0 To Ds.Tables("LINE").Rows.Count - 1
            If Ds.Tables("LINE").Rows(i).Item("TipoCobro") = "Anticipo Diferencial Cambiario" Then
                Monto = Monto + Ds.Tables("LINE").Rows(i).Item("Monto")
            End If
        Next
        CalculaMonto = Monto
    End Function

End Class
