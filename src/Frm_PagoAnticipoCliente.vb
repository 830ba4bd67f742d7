' Lets the user apply part of a customer's balance, from GetSaldoAFavorCliente, as a payment line
' on one of two payment forms, chosen by CasoAnticipo: "1" uses Frm_Main and Frm_Pago, and "2"
' uses Frm_CobroFactura and Frm_PagoCred. On load it reads the customer id from the caller and
' sums the advance lines already in the caller's Cobros. It then fetches the balance and shows
' what remains in USD and Bs. While the user types, the two amount boxes mirror each other through
' the exchange rate. Accept checks the amount against the remaining balance and MontoMax, writes
' it into the calling form and clicks that form's Btn_Agregar.
Imports KLK_ComponentesVisuales.Buttons
Imports KLK_ComponentesVisuales.UI
Public Class Frm_PagoAnticipoCliente
    ''' <summary>
    ''' Must be "1" or "2" before the form is shown, because the load handler and both Calcula
    ''' functions branch only on those values.
    ''' </summary>
    Public CasoAnticipo As String
    ''' <summary>
    ''' Upper limit for the USD amount, set on load to the caller's Txt_Usd plus 0.01. For example,
    ''' 25.00 gives 25.01, so entering exactly the remaining amount passes the check in
    ''' Btn_Aceptar_Click.
    ''' </summary>
    Private MontoMax As Decimal
    Private cliente As String = ""
    ''' <summary>
    ''' Scratch values written only by the two TextChanged handlers.
    ''' </summary>
    Private MontoBs As Decimal = 0
    Private MontoUsd As Decimal = 0

    Private Sub Frm_PagoAnticipoCliente_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Txt_Montous.Text = FormatNumber(0, 2)
        Dim ws As New Dataset
        Dim MontoAnticipo As Decimal
        Dim MontoAnticipoUsd As Decimal

        ' The customer id is read from the label of the form that opened this payment flow.
        Select Case CasoAnticipo
            Case "1"
                cliente = Frm_Main.lbl_idcliente.Text
            Case "2"
                cliente = Frm_CobroFactura.lbl_idcliente.Text

        End Select

        ' These sums are taken before the balance is read, so the displayed balance can exclude
        ' advance lines already added to the caller.
        MontoAnticipo = CalculaMontoAnticipo()
        MontoAnticipoUsd = CalculaMontoAnticipoUSD()

        Select Case CasoAnticipo
            Case "1"
                ' Every branch of these nested IGTF checks assigns the same value, so MontoMax is
                ' always the caller's Txt_Usd plus 0.01.
                If ConfigEmpresa.IGTF Then
                    If ConfigCaja.IGTFCaja Then
                        If CDec(Frm_Pago.Txt_Pagado.Text) >= CDec(Frm_Pago.Txt_aPagar.Text) And CDec(Frm_Pago.Txt_IGTF.Text) > 0 Then
                            MontoMax = CDec(Frm_Pago.Txt_Usd.Text) + 0.01
                        Else
                            MontoMax = CDec(Frm_Pago.Txt_Usd.Text) + 0.01
                        End If
                    Else
                        MontoMax = CDec(Frm_Pago.Txt_Usd.Text) + 0.01
                    End If
                Else
                    MontoMax = CDec(Frm_Pago.Txt_Usd.Text) + 0.01
                End If
                ' Both boxes start with the caller's remaining amounts, so accepting at once
                ' covers the whole remainder.
                Txt_Montous.Text = FormatNumber(Frm_Pago.Txt_Usd.Text, 2)
                Txt_MontoBs.Text = FormatNumber(Frm_Pago.Txt_Monto.Text, 2)
            Case "2"
                If ConfigEmpresa.IGTF Then
                    If ConfigCaja.IGTFCaja Then
                        If CDec(Frm_PagoCred.Txt_Pagado.Text) >= CDec(Frm_PagoCred.Txt_aPagar.Text) And CDec(Frm_PagoCred.Txt_IGTF.Text) > 0 Then
                            MontoMax = CDec(Frm_PagoCred.Txt_Usd.Text) + 0.01
                        Else
                            MontoMax = CDec(Frm_PagoCred.Txt_Usd.Text) + 0.01
                        End If
                    Else
                        MontoMax = CDec(Frm_PagoCred.Txt_Usd.Text) + 0.01
                    End If
                Else
                    MontoMax = CDec(Frm_PagoCred.Txt_Usd.Text) + 0.01
                End If
                Txt_Montous.Text = FormatNumber(Frm_PagoCred.Txt_Usd.Text, 2)
                Txt_MontoBs.Text = FormatNumber(Frm_PagoCred.Txt_Monto.Text, 2)
        End Select


        ' The first table is expected to have at least one row with a SaldoaFavorUSD column, and
        ' Rows(0) is read without a check.
        ws = Globales.Ws.GetSaldoAFavorCliente(cliente)

        ' Example: a balance of 100 USD with 30 USD of advance lines already added shows 70.00.
        Txt_SaldoUSD.Text = FormatNumber((ws.Tables(0).Rows(0)("SaldoaFavorUSD") - MontoAnticipoUsd), 2) 'restarle el total anticipos seleccionado
        ' The Bs figure converts the USD balance at today's rate and subtracts the Bs already
        ' applied. With a rate of 40 and 1200 Bs applied, 100 USD shows 4000 - 1200 = 2800.00.
        Txt_SaldoBs.Text = FormatNumber(((ws.Tables(0).Rows(0)("SaldoaFavorUSD") * ConfigPOS.TasaCambio.TasaUsd) - MontoAnticipo), 2)

        ' One-shot timer: Tick stops it and moves focus to Txt_Montous about a second after load.
        Timer1.Interval = 1000
        Timer1.Start()

    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If Txt_Montous.Text.Trim = "" Then
            FrmMensaje_SoloAceptar.Show("Debe introducir un monto", "Información del Sistema")
            Exit Sub
        End If

        If CDec(Txt_Montous.Text) = 0 Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser mayor a cero", "Información del Sistema")
            Exit Sub
        End If

        ' Txt_SaldoUSD already has the advance lines taken out, so this compares the new amount
        ' against what is still free.
        If CDec(Txt_Montous.Text) > CDec(Txt_SaldoUSD.Text) Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser menor al saldo disponible", "Información del Sistema")
            Exit Sub
        End If
        Dim MontoAnticipoUsd As Decimal = Me.CalculaMontoAnticipoUSD()
        ' The same sum is added to both sides, so this check decides exactly as the one above.
        If CDec(Txt_Montous.Text) + MontoAnticipoUsd > CDec(Txt_SaldoUSD.Text) + MontoAnticipoUsd Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser menor al saldo disponible", "Información del Sistema")
            Exit Sub
        End If
        ' With a remainder of 25.00, an entry of 25.01 passes and 25.02 is rejected.
        If CDec(Txt_Montous.Text) > MontoMax Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser menor al restante", "Información del Sistema")
            Exit Sub
        End If

        Select Case CasoAnticipo
            Case "1"
                ' Both branches write the same values, so the caller always receives the amounts
                ' from this form.
                If Not CDec(Frm_Pago.Txt_Usd.Text) = CDec(Txt_Montous.Text) Then
                    Frm_Pago.Txt_Usd.Text = CDec(Txt_Montous.Text)
                    Frm_Pago.Txt_Monto.Text = CDec(Txt_MontoBs.Text)
                Else
                    Frm_Pago.Txt_Usd.Text = CDec(Txt_Montous.Text)
                    Frm_Pago.Txt_Monto.Text = CDec(Txt_MontoBs.Text)
                End If

                ' Focus moves to the caller's Bs box, and then its Btn_Agregar is triggered with
                ' the amounts just written.
                Frm_Pago.Txt_Monto.Focus()
                Frm_Pago.Txt_Monto.SelectAll()
                Frm_Pago.Btn_Agregar.PerformClick()

            Case "2"
                If Not CDec(Frm_PagoCred.Txt_Usd.Text) = CDec(Txt_Montous.Text) Then
                    Frm_PagoCred.Txt_Usd.Text = CDec(Txt_Montous.Text)
                    Frm_PagoCred.Txt_Monto.Text = CDec(Txt_MontoBs.Text)
                Else
                    Frm_PagoCred.Txt_Usd.Text = CDec(Txt_Montous.Text)
                    Frm_PagoCred.Txt_Monto.Text = CDec(Txt_MontoBs.Text)
                End If
                Frm_PagoCred.Txt_Monto.Focus()
                Frm_PagoCred.Txt_Monto.SelectAll()
                Frm_PagoCred.Btn_Agregar.PerformClick()

        End Select
        Me.Close()
    End Sub

    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown
        ' SoloNum runs on every key before the Enter check.
        Call SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            If Txt_Montous.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe introducir un monto", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Txt_Montous.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser mayor a cero", "Información del Sistema")
                Exit Sub
            End If
            ' Btn_Aceptar_Click repeats the blank and zero checks and adds the balance and
            ' MontoMax limits.
            Btn_Aceptar.PerformClick()

        End If
    End Sub

    Private Sub Txt_MontoBs_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoBs.KeyDown
        Call SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            ' Only the Bs text is checked here, but Accept validates Txt_Montous, which the
            ' TextChanged handler keeps in step with this box.
            If Txt_MontoBs.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe introducir un monto", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Txt_MontoBs.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser mayor a cero", "Información del Sistema")
                Exit Sub
            End If
            Btn_Aceptar.PerformClick()

        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Nothing is written to the caller on cancel. Only the USD box is reset, using a comma as
        ' the decimal separator.
        Txt_Montous.Text = "0,00"
        Me.Close()

    End Sub

    ''' <summary>
    ''' One handler serves both amount boxes.
    ''' </summary>
    Private Sub Txt_Montous_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Montous.KeyPress, Txt_MontoBs.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' F2 and Escape route through the buttons, so their validation and cleanup apply as well.
    ''' </summary>
    Private Sub Frm_PagoAnticipoCliente_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F2 Then
            Btn_Aceptar.PerformClick()
        ElseIf e.KeyCode = Keys.Escape Then
            Btn_Cancelar.PerformClick()
        End If
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Txt_Montous.Focus()
    End Sub

    ''' <summary>
    ''' Adds up the Bs Monto of each row in the caller's "LINE" table whose TipoCobro is "Anticipo
    ''' Cliente". For example, rows of 400 and 800 return 1200. The "LINE" table must exist.
    ''' </summary>
    Private Function CalculaMontoAnticipo() As Decimal
        Dim Cobros As New DataSet
        Dim MontoAnticipo As Decimal = 0

        Select Case CasoAnticipo
            Case "1"
                Cobros = Frm_Pago.Cobros
            Case "2"
                Cobros = Frm_PagoCred.Cobros
        End Select


        For I As Integer = 0 To Cobros.Tables("LINE").Rows.Count - 1
            If Cobros.Tables("LINE").Rows(I).Item("TipoCobro") = "Anticipo Cliente" Then
                MontoAnticipo += Cobros.Tables("LINE").Rows(I).Item("Monto")
            End If
        Next
        Return MontoAnticipo

    End Function

    ''' <summary>
    ''' Same loop as CalculaMontoAnticipo, but it adds up the MontoUsd column instead.
    ''' </summary>
    Private Function CalculaMontoAnticipoUSD() As Decimal
        Dim Cobros As New DataSet
        Dim MontoAnticipoUsd As Decimal = 0

        Select Case CasoAnticipo
            Case "1"
                Cobros = Frm_Pago.Cobros
            Case "2"
                Cobros = Frm_PagoCred.Cobros
        End Select


        For I As Integer = 0 To Cobros.Tables("LINE").Rows.Count - 1
            If Cobros.Tables("LINE").Rows(I).Item("TipoCobro") = "Anticipo Cliente" Then
                MontoAnticipoUsd += Cobros.Tables("LINE").Rows(I).Item("MontoUsd")
            End If
        Next
        Return MontoAnticipoUsd
    End Function

    ''' <summary>
    ''' Opens the customer's movement list, or brings it forward if it is already open. CodCliente
    ''' is set in both cases so it follows the current customer.
    ''' </summary>
    Private Sub Btn_EntradaMercancia_Click(sender As Object, e As EventArgs) Handles Btn_EntradaMercancia.Click
        If Not Frm_ListaMovSaldoCliente.Created Then
            Frm_ListaMovSaldoCliente.CodCliente = cliente
            Frm_ListaMovSaldoCliente.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMovSaldoCliente.Show()
            Frm_ListaMovSaldoCliente.TopMost = True
        Else
            Frm_ListaMovSaldoCliente.CodCliente = cliente
            Frm_ListaMovSaldoCliente.BringToFront()
            Frm_ListaMovSaldoCliente.TopMost = True
        End If
    End Sub

    Private Sub Txt_Montous_TextChanged(sender As Object, e As EventArgs) Handles Txt_Montous.TextChanged
        ' The ContainsFocus guard stops the two handlers from feeding each other. When code sets
        ' Txt_MontoBs.Text, that box is not focused, so its handler does nothing. For example, 10
        ' USD at a rate of 40 gives 400 Bs.
        If Txt_Montous.ContainsFocus Then
            If IsNumeric(Txt_Montous.Text) Then
                MontoUsd = Txt_Montous.Text
                MontoBs = MontoUsd * ConfigPOS.TasaCambio.TasaUsd
                Txt_MontoBs.Text = FormatNumber(MontoBs, -1)
            Else
                ' Text that is not numeric, such as an emptied box, resets the other box to zero.
                MontoBs = 0
                MontoUsd = 0
                Txt_MontoBs.Text = FormatNumber(MontoBs, -1)
            End If
        End If
    End Sub

    Private Sub Txt_MontoBs_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoBs.TextChanged
        If Txt_MontoBs.ContainsFocus Then
            If IsNumeric(Txt_MontoBs.Text) Then
                MontoBs = Txt_MontoBs.Text
                ' Divides by the rate, so 400 Bs at 40 gives 10 USD. A rate of zero raises an
                ' exception here.
                MontoUsd = MontoBs / ConfigPOS.TasaCambio.TasaUsd
                Txt_Montous.Text = FormatNumber(MontoUsd, -1)
            Else
                MontoBs = 0
                MontoUsd = 0
                Txt_Montous.Text = FormatNumber(MontoUsd, -1)
            End If
        End If
    End Sub


End Class
