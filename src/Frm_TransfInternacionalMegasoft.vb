' Lets the cashier enter an international transfer amount in both local currency and USD, keeping
' the two boxes converted through ConfigPOS.TasaCambio.TasaUsd. CASO must be set before the form
' loads, because it picks which calling form seeds the amounts and, on accept, receives them back.
' Each key release in either box recomputes the other. Accepting copies both values to the caller
' and fires its add button before closing.
Imports KLK_ComponentesVisuales
Imports KLK_ComponentesVisuales.UI

Public Class Frm_TransfInternacionalMegasoft
    ''' <summary>
    ''' Compared as a string: "1" reads Frm_Pago, "2" reads Frm_PagoCred and "3" reads
    ''' Frm_CargarAnticipo; any other value leaves both boxes empty.
    ''' </summary>
    Public CASO As String
    Private Sub Frm_PagoMerchant_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        '// ASIGNAR LOS ATAJOS PARAMETRIZADOS ----------------------------------------
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Select Case CASO
            Case "1"
                ' PUNTO DE VENTA TRADICIONAL ------------------------------------------------------------------
                Txt_Monto.Text = Frm_Pago.Txt_Monto.Text
                ' Case 1 takes the caller's USD figure as is instead of converting it, and focuses
                ' the USD box.
                Txt_MontoUSD.Text = FormatNumber(CDec(Frm_Pago.Txt_Usd.Text), 2)
                Txt_MontoUSD.Focus()
            Case "2"
                Txt_Monto.Text = Frm_PagoCred.Txt_Monto.Text
                ' Derives USD from the local amount, e.g. 3600 at a rate of 36 gives 100.00.
                Txt_MontoUSD.Text = FormatNumber(CDec(Frm_PagoCred.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                Txt_Monto.Focus()
            Case "3"
                Txt_Monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_MontoUSD.Text = FormatNumber(CDec(Frm_CargarAnticipo.Txt_MontoUsd.Text), 2)
                Txt_Monto.Focus()
        End Select
    End Sub

    Private Sub Frm_Pago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' TECLAS DE ACCESOS RAPIDOS -------------------------------------------------------------
        Select Case e.KeyCode
            Case Keys.F2 : Btn_Aceptar.PerformClick() ' TECLA ACCESO RAPIDO PARA ACEPTAR
            ' Escape also disposes the form, while the buttons only close it.
            Case Keys.Escape : Me.Close() : Me.Dispose() ' TECLA ACCESO RAPIDO PARA CERRAR
        End Select
    End Sub
    Private Sub Txt_Monto_KeyUp(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyUp
        Try
            Dim MANEJO As Decimal

            ' Blank text counts as zero, so clearing the box zeroes the USD box. Text that cannot
            ' be parsed falls into the empty Catch and leaves the USD box unchanged.
            If Len(Trim(Txt_Monto.Text)) = 0 Then
                MANEJO = 0
            Else
                MANEJO = CDec(Txt_Monto.Text)
            End If
            Txt_MontoUSD.Text = FormatNumber(CDec(MANEJO / ConfigPOS.TasaCambio.TasaUsd), 2)

        Catch
        End Try
    End Sub

    Private Sub Txt_MontoUSD_KeyUp(sender As Object, e As KeyEventArgs) Handles Txt_MontoUSD.KeyUp
        Try
            Dim MANEJO As Decimal

            If Len(Trim(Txt_MontoUSD.Text)) = 0 Then
                MANEJO = 0
            Else
                MANEJO = CDec(Txt_MontoUSD.Text)
            End If
            ' This is the inverse conversion, so 100 USD at a rate of 36 gives 3600 to two
            ' decimals.
            Txt_Monto.Text = FormatNumber(CDec(MANEJO * ConfigPOS.TasaCambio.TasaUsd), 2)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs on Click; selecting all lets the next keystroke replace the whole amount.
    ''' </summary>
    Private Sub Txt_Monto_Enter(sender As Object, e As EventArgs) Handles Txt_Monto.Click
        Txt_Monto.Focus()
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Txt_MontoUSD_Enter(sender As Object, e As EventArgs) Handles Txt_MontoUSD.Click
        Txt_MontoUSD.Focus()
        Txt_MontoUSD.SelectAll()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Select Case CASO
            Case "1"
                ' PUNTO DE VENTA TRADICIONAL ------------------------------------------------------------------
                Frm_Pago.Txt_Monto.Text = Me.Txt_Monto.Text
                Frm_Pago.Txt_Usd.Text = Me.Txt_MontoUSD.Text
                ' Firing the caller's add button makes it register the payment with the values
                ' just copied in.
                Frm_Pago.Btn_Agregar.PerformClick()
            Case "2"
                Frm_PagoCred.Txt_Monto.Text = Me.Txt_Monto.Text
                Frm_PagoCred.Txt_Usd.Text = Me.Txt_MontoUSD.Text
                Frm_PagoCred.Btn_Agregar.PerformClick()
        End Select

        Me.Close()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Txt_MontoEUR_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress, Txt_MontoUSD.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown, Txt_MontoUSD.KeyDown
        SoloNum(sender, e)
    End Sub
End Class
