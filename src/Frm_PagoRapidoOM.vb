' Collects a quick cash payment in dollars, euros or pesos for one of three caller forms, chosen
' by Caso ("1" Frm_Pago, "2" Frm_PagoCred, "3" Frm_CargarAnticipo). Load enables only the currency
' buttons that the caller's DatosFormaPago table offers and computes MontoUsdIGTF, the dollar
' total shown as the target amount. The currency buttons convert that total for display. Accept
' converts the typed amount into the caller's amount and dollar text boxes, then clicks the
' caller's add button and closes. Caso must be set before the form loads, because Load reads it.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_PagoRapidoOM

    ''' <summary>
    ''' Dollar amount to display, set once in Load. In case "3" it is never assigned, so it stays 0
    ''' and the target box shows 0 in every currency.
    ''' </summary>
    Dim MontoUsdIGTF As Decimal = 0
    ''' <summary>
    ''' Any value other than "1", "2" or "3" leaves every currency button disabled, and Accept
    ''' closes the form without writing anything.
    ''' </summary>
    Public Caso As String
    Private Sub Frm_PagoRapidoOM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Activa todos los atajos visibles (F2 Aceptar, ESC Cancelar, etc.)
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        FormatoPantalla()

        Txt_Monto.Text = FormatNumber(0, 2)

        ' When COP is hidden, the peso button is also hidden, not just disabled, so no later
        ' enabling can make it clickable on screen.
        If ConfigPOS.Interfaces.VisibleCOP Then
            Btn_PesoM.Enabled = True
        Else
            Btn_PesoM.Visible = False
            Btn_PesoM.Enabled = False
        End If

        Btn_DolarM.Checked = False
        Btn_EuroM.Checked = False
        Btn_PesoM.Checked = False

        ' All three buttons start disabled. Only the payment-form rows read below turn them back
        ' on, so a currency with no matching row stays unusable.
        Btn_DolarM.Enabled = False
        Btn_EuroM.Enabled = False
        Btn_PesoM.Enabled = False

        'SELECIONANDO FORMAS DE PAGO
        Dim DatosFormaPago() As DataRow
        If Caso = "1" Then
            DatosFormaPago = Frm_Pago.DatosFormaPago.Tables(0).Select("TipoFPago = 'Efectivo OM' or TipoFPago = 'Pago Rapido OM'")
            ' When a promotion code is active, only payment methods whose CodFPago is in the
            ' promotion list are kept. This can leave no rows at all, and then every button stays
            ' disabled.
            If CodPromocionFormaPago <> "" Then DatosFormaPago = DatosFormaPago.Where(Function(row) GListaFormaPagoPromocion.Contains(row.Field(Of String)("CodFPago"))).ToArray()

            For Each Fila In DatosFormaPago
                If Fila.Item("Moneda") = "USD" Then
                    Btn_DolarM.Enabled = True
                ElseIf Fila.Item("Moneda") = "EUR" Then
                    Btn_EuroM.Enabled = True
                ElseIf Fila.Item("Moneda") = "COP" Then
                    Btn_PesoM.Enabled = True
                End If
            Next
            'MONTO IGTF
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso Frm_Pago.GeneraIgft Then
                ' Once the caller's paid amount already covers the total and an IGTF amount
                ' exists, Txt_Usd is shown as it is. Otherwise the IGTF percentage of Txt_Usd1 is
                ' added. Example: Txt_Usd 100, Txt_Usd1 50 and PorcIGTF 3 give 100 + 50*3/100 =
                ' 101.5.
                If CDec(Frm_Pago.Txt_Pagado.Text) >= CDec(Frm_Pago.Txt_aPagar.Text) And CDec(Frm_Pago.Txt_IGTF.Text) > 0 Then
                    MontoUsdIGTF = CDec(Frm_Pago.Txt_Usd.Text)
                Else
                    MontoUsdIGTF = CDec(Frm_Pago.Txt_Usd.Text) + ((CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100)
                End If
            Else
                ' Without IGTF, the label changes to "A Pagar" and the plain dollar amount is
                ' shown.
                Lbl_MontoIGTF.Text = "A Pagar"
                MontoUsdIGTF = CDec(Frm_Pago.Txt_Usd.Text)
            End If

        ElseIf Caso = "2" Then
            DatosFormaPago = Frm_PagoCred.DatosFormaPago.Tables(0).Select("TipoFPago='Efectivo OM'")
            For Each Fila In DatosFormaPago
                If Fila.Item("Moneda") = "USD" Then
                    Btn_DolarM.Enabled = True
                ElseIf Fila.Item("Moneda") = "EUR" Then
                    Btn_EuroM.Enabled = True
                ElseIf Fila.Item("Moneda") = "COP" Then
                    Btn_PesoM.Enabled = True
                End If
            Next
            'MONTO IGTF
            If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja AndAlso Frm_PagoCred.GeneraIgft Then
                If CDec(Frm_PagoCred.Txt_Pagado.Text) >= CDec(Frm_PagoCred.Txt_aPagar.Text) And CDec(Frm_PagoCred.Txt_IGTF.Text) > 0 Then
                    MontoUsdIGTF = CDec(Frm_PagoCred.Txt_Usd.Text)
                Else
                    MontoUsdIGTF = CDec(Frm_PagoCred.Txt_Usd.Text) + ((CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100)
                End If
            Else
                Lbl_MontoIGTF.Text = "A Pagar"
                MontoUsdIGTF = CDec(Frm_PagoCred.Txt_Usd.Text)
            End If
        ElseIf Caso = "3" Then
            DatosFormaPago = Frm_CargarAnticipo.DatosFormaPago.Tables(0).Select("TipoFPago='Efectivo OM'")
            For Each Fila In DatosFormaPago
                If Fila.Item("Moneda") = "USD" Then
                    Btn_DolarM.Enabled = True
                ElseIf Fila.Item("Moneda") = "EUR" Then
                    Btn_EuroM.Enabled = True
                ElseIf Fila.Item("Moneda") = "COP" Then
                    Btn_PesoM.Enabled = True
                End If
            Next
        End If

        ' Selects dollars by default and fills Txt_MontoIGTF with MontoUsdIGTF. This relies on the
        ' click reaching Btn_DolarM_Click.
        Btn_DolarM.PerformClick()

        Txt_Monto.Focus()

    End Sub
    ''' <summary>
    ''' Empty. Load calls it before any field is filled.
    ''' </summary>
    Sub FormatoPantalla()
    End Sub
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' The currency checks come first, so the CDec conversion below only runs on non-blank
        ' text.
        If Btn_DolarM.Checked = False And Btn_EuroM.Checked = False And Btn_PesoM.Checked = False Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de moneda", "Información del Sistema")
            Exit Sub
        ElseIf String.IsNullOrWhiteSpace(Txt_Monto.Text) Then
            FrmMensaje_SoloAceptar.Show("Debe introducir un monto", "Información del Sistema")
            Exit Sub
        ElseIf CDec(Txt_Monto.Text) = 0 Then
            FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser mayor a cero", "Información del Sistema")
            Exit Sub
        End If

        Select Case Caso
            Case "1"
                'Nuevo Pago Rapido OM
                If Btn_DolarM.Checked Then
                    ' The caller's Txt_Monto receives the dollar amount times TasaUsd, and Txt_Usd
                    ' is then derived back from that text. Example: 20 USD at TasaUsd 36 writes
                    ' 720 and then 20. Both must be written before Btn_Agregar is clicked, so the
                    ' caller's add step sees the new values.
                    Frm_Pago.Txt_Monto.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaUsd)
                    Frm_Pago.Txt_Usd.Text = (CDec(Frm_Pago.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_Pago.Txt_Monto.Focus()
                    Frm_Pago.Txt_Monto.SelectAll()
                    Frm_Pago.Btn_Agregar.PerformClick()
                ElseIf Btn_EuroM.Checked Then
                    Dim MontoEur As Decimal = CDbl(Frm_Pago.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaEuro
                    ' Example: 20 EUR at TasaEuro 40 writes 800 to Txt_Monto and 800/36 ≈ 22.22 to
                    ' Txt_Usd, with TasaUsd 36.
                    Frm_Pago.Txt_Monto.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaEuro)
                    Frm_Pago.Txt_Usd.Text = (CDec(Frm_Pago.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_Pago.Txt_Monto.Focus()
                    Frm_Pago.Txt_Monto.SelectAll()
                    Frm_Pago.Btn_Agregar.PerformClick()
                ElseIf Btn_PesoM.Checked Then
                    Dim MontoCop As Decimal = CDbl(Frm_Pago.Txt_Monto.Text) * Convert.ToDouble(ConfigPOS.TasaCambio.TasaPesos / ConfigPOS.TasaCambio.TasaUsd)
                    ' Pesos are divided by TasaPesos, which gives dollars, and then multiplied by
                    ' TasaUsd. Example: 40000 COP, TasaUsd 36, TasaPesos 4000 gives 40000*36/4000
                    ' = 360, and Txt_Usd becomes 10.
                    Frm_Pago.Txt_Monto.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                    Frm_Pago.Txt_Usd.Text = (CDec(Frm_Pago.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_Pago.Txt_Monto.Focus()
                    Frm_Pago.Txt_Monto.SelectAll()
                    Frm_Pago.Btn_Agregar.PerformClick()
                End If
            ' Same conversions as case "1", written to the credit payment form.
            Case "2"
                'Pago Credito del Cliente
                If Btn_DolarM.Checked Then
                    Frm_PagoCred.Txt_Monto.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaUsd)
                    Frm_PagoCred.Txt_Usd.Text = (CDec(Frm_PagoCred.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_PagoCred.Txt_Monto.Focus()
                    Frm_PagoCred.Txt_Monto.SelectAll()
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                ElseIf Btn_EuroM.Checked Then
                    Dim MontoEur As Decimal = CDbl(Frm_PagoCred.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaEuro
                    Frm_PagoCred.Txt_Monto.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaEuro)
                    Frm_PagoCred.Txt_Usd.Text = (CDec(Frm_PagoCred.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_PagoCred.Txt_Monto.Focus()
                    Frm_PagoCred.Txt_Monto.SelectAll()
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                ElseIf Btn_PesoM.Checked Then
                    Dim MontoCop As Decimal = CDbl(Frm_PagoCred.Txt_Monto.Text) * Convert.ToDouble(ConfigPOS.TasaCambio.TasaPesos / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_PagoCred.Txt_Monto.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                    Frm_PagoCred.Txt_Usd.Text = (CDec(Frm_PagoCred.Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_PagoCred.Txt_Monto.Focus()
                    Frm_PagoCred.Txt_Monto.SelectAll()
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                End If
            ' Same conversions, but the targets are Txt_MontoBs and Txt_MontoUsd on the
            ' advance-payment form.
            Case "3"
                If Btn_DolarM.Checked Then
                    Frm_CargarAnticipo.Txt_MontoBs.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaUsd)
                    Frm_CargarAnticipo.Txt_MontoUsd.Text = (CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_CargarAnticipo.Txt_MontoBs.Focus()
                    Frm_CargarAnticipo.Txt_MontoBs.SelectAll()
                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                ElseIf Btn_EuroM.Checked Then
                    Dim MontoEur As Decimal = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaEuro
                    Frm_CargarAnticipo.Txt_MontoBs.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaEuro)
                    Frm_CargarAnticipo.Txt_MontoUsd.Text = (CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_CargarAnticipo.Txt_MontoBs.Focus()
                    Frm_CargarAnticipo.Txt_MontoBs.SelectAll()
                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                ElseIf Btn_PesoM.Checked Then
                    Dim MontoCop As Decimal = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) * (ConfigPOS.TasaCambio.TasaPesos / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_CargarAnticipo.Txt_MontoBs.Text = (CDec(Txt_Monto.Text) * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                    Frm_CargarAnticipo.Txt_MontoUsd.Text = (CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd)
                    Frm_CargarAnticipo.Txt_MontoBs.Focus()
                    Frm_CargarAnticipo.Txt_MontoBs.SelectAll()
                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                End If
        End Select

        ' Closes whether or not a currency branch ran. Nothing here checks the outcome of the
        ' caller's add click.
        Me.Close()
    End Sub

    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        ' SoloNum runs for every key before the Enter handling.
        SoloNum(sender, e)

        If e.KeyCode = Keys.Enter Then
            If Btn_DolarM.Checked = False And Btn_EuroM.Checked = False And Btn_PesoM.Checked = False Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de moneda", "Información del Sistema")
                Exit Sub
            ElseIf Txt_Monto.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe introducir un monto", "Información del Sistema")
                Exit Sub
            ElseIf CDec(Txt_Monto.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("El monto ingresado debe ser mayor a cero", "Información del Sistema")
                Exit Sub
            End If
            ' The same checks run again inside Btn_Aceptar_Click.
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Clears the selection and amount before closing, so nothing is written to the caller.
        Btn_DolarM.Checked = False
        Btn_EuroM.Checked = False
        Btn_PesoM.Checked = False
        Txt_Monto.Text = FormatNumber(0, 2)
        Me.Close()
    End Sub

    Private Sub Btn_DolarM_Click(sender As Object, e As EventArgs) Handles Btn_DolarM.Click
        ' The three buttons are kept mutually exclusive by hand, and Accept relies on exactly one
        ' being checked.
        Btn_DolarM.Checked = True
        Btn_EuroM.Checked = False
        Btn_PesoM.Checked = False
        Txt_MontoIGTF.Text = FormatNumber(MontoUsdIGTF, 2)
        Txt_Monto.Focus()
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Btn_EuroM_Click(sender As Object, e As EventArgs) Handles Btn_EuroM.Click
        Btn_DolarM.Checked = False
        Btn_EuroM.Checked = True
        Btn_PesoM.Checked = False
        ' The dollar total is first rounded to the regional default number of decimals, then
        ' converted to the base amount with TasaUsd and to euros with TasaEuro. Example:
        ' 101.5*36/40 = 91.35.
        Txt_MontoIGTF.Text = FormatNumber(CDec(CDbl(FormatNumber(MontoUsdIGTF, -1)) * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaEuro, 2)
        Txt_Monto.Focus()
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Btn_PesoM_Click(sender As Object, e As EventArgs) Handles Btn_PesoM.Click
        Btn_DolarM.Checked = False
        Btn_EuroM.Checked = False
        Btn_PesoM.Checked = True
        ' Dollars times TasaPesos gives pesos. Example: 10 at 4000 shows 40000.00.
        Txt_MontoIGTF.Text = FormatNumber(CDec(CDbl(FormatNumber(MontoUsdIGTF, -1)) * ConfigPOS.TasaCambio.TasaPesos), 2)
        Txt_Monto.Focus()
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress
        ' Runs on every character typed into the amount box.
        DecimalPointComa(sender, e)
    End Sub
    Private Sub Frm_PagoRapidoOM_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 and Escape go through the buttons' click handlers, so the validation and the clean-up
        ' above still apply.
        If e.KeyCode = Keys.F2 Then
            Btn_Aceptar.PerformClick()
        ElseIf e.KeyCode = Keys.Escape Then
            Btn_Cancelar.PerformClick()
        End If
    End Sub
End Class
