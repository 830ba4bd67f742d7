''' <summary>
''' Collects a customer's ID prefix, ID number and an amount, creates a Cashea order through
''' InstPgo.Cashea, confirms it, and passes the result to a payment form. Caso selects the pair of
''' forms used: "1" reads the total from Frm_Main and fills Frm_Pago, while "2" reads from
''' Frm_CobroFactura and fills Frm_PagoCred. Before the form is shown, callers must set Caso,
''' NumDocumento and DatosCliente, whose first table must have a first row with a RifCliente value.
''' Load sets MontoRestante as the amount ceiling. Btn_procesar_Click then validates the input,
''' creates the order, confirms it, writes the results into the target form and presses its Add
''' button.
''' </summary>
Public Class Frm_CasheaInstaPago
    ''' <summary>
    ''' Only "1" and "2" are handled. Any other value leaves MontoRestante at zero, so every
    ''' positive amount fails the ceiling check in Btn_procesar_Click and no order is created.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' This is the ceiling for the amount entered, taken once at load from the source form's USD
    ''' total.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""

    Private Sub Frm_CasheaInstaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Select Case Caso
            Case "1"
                MontoRestante = RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)
                Txt_Monto.Text = CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text))

                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(0, 1)
            Case "2"
                MontoRestante = RemCurSymbol(Frm_CobroFactura.Txt_aCobrarUsd.Text)
                Txt_Monto.Text = CDec(RemCurSymbol(Frm_CobroFactura.Txt_aCobrarUsd.Text))

                Txt_cedula.Text = System.Text.RegularExpressions.Regex.Replace(DatosCliente.Tables(0).Rows(0)("RifCliente").ToString, "[^0-9]", "")
                Cbo_Prefijo.SelectedItem = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(0, 1)
        End Select
    End Sub
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try
            ' The checks run in order and each one stops at its first failure. A non-numeric
            ' amount makes CDec throw, and the Catch block reports it.
            If Cbo_Prefijo.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un prefijo", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Exit Sub
            End If

            If String.IsNullOrWhiteSpace(Txt_Monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Exit Sub
            End If

            If Not CDec(Txt_Monto.Text) > 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Exit Sub
            End If

            If CDec(Txt_Monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Exit Sub
            End If

            Dim numRif As String = String.Format("{0}", Txt_cedula.Text)
            ' The amount is formatted with two decimals, then dots are removed and commas become
            ' dots. Under a comma-decimal culture, 1234.5 formats as "1.234,50" and is sent as
            ' "1234.50".
            Dim resEnvio As InstaPago.InstaPagos.InstaPagosCashea.ResultadoCreacionOrdenCashea = InstPgo.Cashea.CrearOrden(FormatNumber(CDec(Txt_Monto.Text), 2).Replace(".", "").Replace(",", "."), NumDocumento, numRif, "")

            If resEnvio.EjecucionCorrecta Then
                ' Both a successful call and a non-empty transactionId are required before the
                ' order is checked with ValidarOrden.
                If resEnvio.transactionId <> "" Then
                    FrmMensaje_SoloAceptar.Show($"Orden Nro:{resEnvio.transactionId} Creada. Por favor escanee el codigo QR", "Información del Sistema")
                    Dim resCons As InstaPago.InstaPagos.InstaPagosCashea.ResultadoInfoOrdenCashea = InstPgo.Cashea.ValidarOrden(resEnvio.transactionId)
                    ' A non-empty downPaymentStatus is treated as a valid order. Any other reply
                    ' shows the full response and leaves the form open.
                    If resCons.downPaymentStatus <> "" Then
                        FrmMensaje_SoloAceptar.Show("Transacción validada satisfactoriamente", "Información del Sistema")

                        Dim MontoTotalOrden As String = "0"
                        Dim MontoCuotaInicialMerchantOrden As String = "0"
                        ' Every "." is removed before CDec. Under a culture where "." groups
                        ' thousands, "1.250,5" becomes "1250,5".
                        MontoTotalOrden = resCons.amount.ToString.Replace(".", "")
                        MontoCuotaInicialMerchantOrden = resCons.downPayment.ToString.Replace(".", "")
                        Dim MontoFacturaOrdenUsd As Decimal = CDec(MontoTotalOrden)
                        Dim CuotaInicialMerchantUsd As Decimal = CDec(MontoCuotaInicialMerchantOrden)

                        Select Case Caso
                            Case "1"
                                'Se convierte a Bs
                                Dim MontoFacturaOrdenBs As Decimal = CDec(FormatNumber(MontoFacturaOrdenUsd * ConfigPOS.TasaCambio.TasaUsd, 2))

                                'Se valida que el monto de pago ingresado siempre sea menor al monto de la factura
                                If MontoFacturaOrdenUsd > CDec(Frm_Pago.Txt_Usd.Text) Then
                                    ' The order amount is capped at the payment form's USD
                                    ' balance, so the payment never exceeds it.
                                    MontoFacturaOrdenUsd = Frm_Pago.Txt_Usd.Text
                                End If
                                ' When the order covers the whole balance, including after
                                ' capping, the form's own remaining Bs amount is used. This keeps
                                ' the converted figure from leaving a rounding remainder.
                                If MontoFacturaOrdenUsd = CDec(Frm_Pago.Txt_Usd.Text) Then
                                    MontoFacturaOrdenBs = Frm_Pago.Txt_Restan.Text
                                End If
                                ' All fields are set before Btn_Agregar.PerformClick, so the Add
                                ' handler sees the order's amounts, fees, transaction ID and RIF.
                                Frm_Pago.CuotaInicialMerchant = CuotaInicialMerchantUsd
                                Frm_Pago.ComisionCasheaInstaPago = resCons.fees
                                Frm_Pago.Txt_Monto.Text = MontoFacturaOrdenBs
                                Frm_Pago.Txt_Usd.Text = MontoFacturaOrdenUsd
                                Frm_Pago.Txt_NroTransaccion.Text = resEnvio.transactionId
                                ' The prefix and digits are joined, for example "V" and "12345678"
                                ' give "V12345678".
                                Frm_Pago.RifTrasnferencia = String.Format("{0}{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_Pago.Btn_Agregar.PerformClick()

                            Case "2"
                                'Se convierte a Bs
                                Dim MontoFacturaOrdenBs As Decimal = CDec(FormatNumber(MontoFacturaOrdenUsd * ConfigPOS.TasaCambio.TasaUsd, 2))

                                'Se valida que el monto de pago ingresado siempre sea menor al monto de la factura
                                If MontoFacturaOrdenUsd > CDec(Frm_PagoCred.Txt_Usd.Text) Then
                                    ' This mirrors the capping and Bs substitution of case "1",
                                    ' against Frm_PagoCred's balance.
                                    MontoFacturaOrdenUsd = Frm_PagoCred.Txt_Usd.Text
                                End If
                                If MontoFacturaOrdenUsd = CDec(Frm_PagoCred.Txt_Usd.Text) Then
                                    MontoFacturaOrdenBs = Frm_PagoCred.Txt_Restan.Text
                                End If
                                Frm_PagoCred.CuotaInicialMerchant = CuotaInicialMerchantUsd
                                Frm_PagoCred.ComisionCasheaInstaPago = resCons.fees
                                Frm_PagoCred.Txt_Monto.Text = MontoFacturaOrdenBs
                                Frm_PagoCred.Txt_Usd.Text = MontoFacturaOrdenUsd
                                Frm_PagoCred.Txt_NroTransaccion.Text = resEnvio.transactionId
                                Frm_PagoCred.RifTrasnferencia = String.Format("{0}{1}", Cbo_Prefijo.Text, Txt_cedula.Text)
                                Frm_PagoCred.Btn_Agregar.PerformClick()

                        End Select
                        ' The form closes only on the confirmed path. Every failure exits with the
                        ' form still open, so the user can retry.
                        Me.Close()

                    Else
                        ' The confirmation failed, but the order was already created in the
                        ' earlier step.
                        Dim fullRes As String = $"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {resCons.ToString()}"
                        FrmMensaje_SoloAceptar.Show(fullRes, "Información del Sistema")
                        Exit Sub
                    End If
                Else
                    ' The call succeeded but returned no transaction ID, so the creation message
                    ' is wrapped in the standard API error text.
                    Dim fullMsg As String = $"Error creando Orden en Cashea{vbCrLf}{resEnvio.Mensaje}"
                    Dim fullRes As String = $"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {fullMsg}"
                    FrmMensaje_SoloAceptar.Show(fullRes, "Información del Sistema")
                    Exit Sub
                End If
            Else
                ' The creation call itself reported failure.
                Dim fullRes As String = $"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {resEnvio.Mensaje}"
                FrmMensaje_SoloAceptar.Show(fullRes, "Información del Sistema")
                Exit Sub
            End If

        Catch ex As Exception
            ' This catches parse errors from CDec and exceptions from the order calls alike,
            ' showing only the message.
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
        End Try
    End Sub

    Private Sub Frm_CasheaInstaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            ' F2 processes and Escape cancels by clicking the buttons, so the same validation path
            ' runs. The form's KeyDown only gets keys typed in child controls when KeyPreview is
            ' enabled.
            Case Keys.F2 : Btn_procesar.PerformClick()
            Case Keys.Escape : Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        SoloNum(sender, e)
        ' Enter is marked handled and moves the user from the amount to the ID number.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_cedula.Focus()
        End If
    End Sub

    Private Sub Frm_CasheaInstaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The instance is disposed on closing, so Caso, NumDocumento and DatosCliente must be set
        ' again before each showing.
        Me.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub


    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs)
        Globales.SoloNumEntero(sender, e)
    End Sub

    ''' <summary>
    ''' This keeps the ID field to whole digits, which matches the digits-only value that Load
    ''' places in it.
    ''' </summary>
    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        Globales.SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs)
        Globales.SoloNumEntero(sender, e)
    End Sub

End Class
