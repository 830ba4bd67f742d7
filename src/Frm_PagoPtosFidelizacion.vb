' Lets a cashier pay part of a sale with a customer's loyalty points and passes the result back to
' one of two parent payment forms. On load it reads the customer's point balance and subtracts the
' points that parent has already committed. Three linked text boxes hold points, local amount and
' USD amount. Whichever box has focus recalculates the other two from the exchange rate and the
' ratio fields in DatosFidelizacion. Applying checks the amount and point limits, then asks for a
' token, and only then writes the points and amounts into the parent form and triggers its add
' button.
Imports KLK_ComponentesVisuales

Public Class Frm_PagoPtosFidelizacion
    ''' <summary>
    ''' Chooses the parent form: "1" is Frm_Pago and "2" is Frm_PagoCred. Any other value loads no
    ''' balance, and Apply then closes the form without touching a parent.
    ''' </summary>
    Public Caso As String = "1"
    ''' <summary>
    ''' Points still available in this session, already net of the points the parent has committed.
    ''' It stays 0 when the customer lookup returns no rows.
    ''' </summary>
    Dim PuntosAcumuladosCliente As Decimal = 0
    ''' <summary>
    ''' Points that this entry alone would spend. Only the TextChanged handlers set it.
    ''' </summary>
    Public PtosFidelizacionConsumidos As Decimal = 0
    Public MontoPago As Decimal = 0
    Public MontoPagoUsd As Decimal = 0
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Must be assigned before the form is shown, because Load passes it to the customer lookup.
    ''' </summary>
    Public CodCliente As String = ""
    ''' <summary>
    ''' Example: PtosAcumulados 150 with 40 points already in the parent's PuntosFidelidadFormaPago
    ''' gives a shown balance of 110.0000. Focus always ends on the points box, through Finally,
    ''' even when the lookup throws.
    ''' </summary>
    Private Sub Frm_PagoPtosFidelizacion_Load(sender As Object, e As EventArgs) Handles Me.Load
        UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Try
            DatosCliente = Ws.GetClienteSelectRif(CodCliente)
            Select Case Caso
                Case "1"
                    If DatosCliente.Tables.Count > 0 AndAlso DatosCliente.Tables(0).Rows.Count > 0 Then
                        PuntosAcumuladosCliente = Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados") - Frm_Pago.PuntosFidelidadFormaPago, 4)
                        Txt_PtosFidelidad.Text = FormatNumber(PuntosAcumuladosCliente, 4)
                    Else
                        PuntosAcumuladosCliente = 0
                        Txt_PtosFidelidad.Text = FormatNumber(0, 2)
                    End If
                Case "2"
                    If DatosCliente.Tables.Count > 0 AndAlso DatosCliente.Tables(0).Rows.Count > 0 Then
                        PuntosAcumuladosCliente = Math.Round(DatosCliente.Tables(0).Rows(0).Item("PtosAcumulados") - Frm_PagoCred.PuntosFidelidadFormaPago, 4)
                        Txt_PtosFidelidad.Text = FormatNumber(PuntosAcumuladosCliente, 4)
                    Else
                        PuntosAcumuladosCliente = 0
                        Txt_PtosFidelidad.Text = FormatNumber(0, 2)
                    End If
                Case Else
            End Select

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        Finally
            Txt_PtosAGastar.Focus()
            Txt_PtosAGastar.SelectAll()
        End Try
    End Sub

    Private Sub Frm_PagoPtosFidelizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same validation path as clicking Apply.
        Select Case e.KeyCode
            Case Keys.F2
                btn_aplicar.PerformClick()
            Case Keys.Escape
                Me.Close()
                Me.Dispose()
        End Select
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first failure exits with the parent unchanged. A
    ''' non-positive USD amount is rejected first, then the limits and balance, then the token. If
    ''' DatosFidelizacion has no rows it exits silently.
    ''' </summary>
    Private Sub Btn_Aplicar_Click(sender As Object, e As EventArgs) Handles btn_aplicar.Click
        Try

            If CDec(Txt_MontoUsd.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("El monto a aplicar debe ser mayor a cero", "Informacion del Sistema")
                Exit Sub
            End If

            Select Case Caso
                Case "1"
                    ' Adds up the USD already recorded as "Puntos Fidelidad" lines in the parent's
                    ' payment table, so the cap covers every points payment on the sale. Example:
                    ' 3 already recorded plus 4 new gives 7, which is rejected at a cap of 5 even
                    ' though 4 alone would pass.
                    Dim Monto = From s In Frm_Pago.Cobros.Tables("LINE")
                                Where s.Field(Of String)("TipoCobro") = "Puntos Fidelidad"
                                Select s.Field(Of Decimal)("MontoUsd")
                    Dim MontoUsdTotal = Monto.Sum
                    MontoUsdTotal += CDec(Txt_MontoUsd.Text)
                    ' Running total of points for the sale: this entry plus what the parent
                    ' already holds. It is written back to the parent as the new committed total.
                    Dim PtosFidelizacionConsumidosTotal = PtosFidelizacionConsumidos + Frm_Pago.PuntosFidelidadFormaPago
                    If DatosFidelizacion.Tables.Count > 0 AndAlso DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                        If CDec(Txt_MontoUsd.Text) > DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje") Then
                            FrmMensaje_SoloAceptar.Show($"El Monto del pago exede el maximo permitido, Monto Max. {CDec(DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje")).ToString("C2", USAFormat)}", "Informacion del Sistema")
                            Exit Sub
                        ElseIf MontoUsdTotal > DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje") Then
                            FrmMensaje_SoloAceptar.Show($"El Monto del pago({MontoUsdTotal.ToString("C2", USAFormat)}) exede el maximo permitido, Monto Max. {CDec(DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje")).ToString("C2", USAFormat)}", "Informacion del Sistema")
                            Exit Sub
                        ElseIf PuntosAcumuladosCliente < PtosFidelizacionConsumidos Then
                            FrmMensaje_SoloAceptar.Show($"Puntos Insuficientes", "Informacion del Sistema")
                            Exit Sub
                        ElseIf PuntosAcumuladosCliente + Frm_Pago.PuntosFidelidadFormaPago < PtosFidelizacionConsumidosTotal Then
                            FrmMensaje_SoloAceptar.Show($"Puntos Insuficientes", "Informacion del Sistema")
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                    ' The token is requested only after every amount and points check has passed.
                    If Not ValidarToken() Then
                        Exit Sub
                    End If
                    ' The parent's fields are filled in before its add button is clicked, so the
                    ' values are in place when that click runs.
                    Frm_Pago.Btn_PuntosFidelidad.Checked = True
                    Frm_Pago.PuntosFidelidadFormaPago = PtosFidelizacionConsumidosTotal
                    Frm_Pago.Txt_Monto.Text = FormatNumber(CDec(Txt_Monto.Text), 2)
                    Frm_Pago.Txt_Usd.Text = FormatNumber(CDec(Txt_MontoUsd.Text), 2)
                    'CARGA LA GRILLA DE FORMA DE PAGO
                    Frm_Pago.Btn_Agregar.PerformClick()

                Case "2"
                    Dim Monto = From s In Frm_PagoCred.Cobros.Tables("LINE")
                                Where s.Field(Of String)("TipoCobro") = "Puntos Fidelidad"
                                Select s.Field(Of Decimal)("MontoUsd")
                    Dim MontoUsdTotal = Monto.Sum
                    MontoUsdTotal += CDec(Txt_MontoUsd.Text)
                    Dim PtosFidelizacionConsumidosTotal = PtosFidelizacionConsumidos + Frm_PagoCred.PuntosFidelidadFormaPago
                    If DatosFidelizacion.Tables.Count > 0 AndAlso DatosFidelizacion.Tables(0).Rows.Count > 0 Then
                        If CDec(Txt_MontoUsd.Text) > DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje") Then
                            FrmMensaje_SoloAceptar.Show($"El Monto del pago exede el maximo permitido, Monto Max. {CDec(DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje")).ToString("C2", USAFormat)}", "Informacion del Sistema")
                            Exit Sub
                        ElseIf MontoUsdTotal > DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje") Then
                            FrmMensaje_SoloAceptar.Show($"El Monto del pago({MontoUsdTotal.ToString("C2", USAFormat)}) exede el maximo permitido, Monto Max. {CDec(DatosFidelizacion.Tables(0).Rows(0).Item("MaxMontoUsdPorCanje")).ToString("C2", USAFormat)}", "Informacion del Sistema")
                            Exit Sub
                        ElseIf PuntosAcumuladosCliente < PtosFidelizacionConsumidos Then
                            FrmMensaje_SoloAceptar.Show($"Puntos Insuficientes", "Informacion del Sistema")
                            Exit Sub
                        ElseIf PuntosAcumuladosCliente + Frm_PagoCred.PuntosFidelidadFormaPago < PtosFidelizacionConsumidosTotal Then
                            FrmMensaje_SoloAceptar.Show($"Puntos Insuficientes", "Informacion del Sistema")
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                    If Not ValidarToken() Then
                        Exit Sub
                    End If
                    Frm_PagoCred.Btn_PuntosFidelidad.Checked = True
                    Frm_PagoCred.PuntosFidelidadFormaPago = PtosFidelizacionConsumidosTotal
                    Frm_PagoCred.Txt_Monto.Text = FormatNumber(CDec(Txt_Monto.Text), 2)
                    Frm_PagoCred.Txt_Usd.Text = FormatNumber(CDec(Txt_MontoUsd.Text), 2)
                    'CARGA LA GRILLA DE FORMA DE PAGO
                    Frm_PagoCred.Btn_Agregar.PerformClick()

                Case Else
            End Select
            ' Any exception skips this close, so the form stays open after the message.
            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try

    End Sub
#Region "VALIDAR  TOKEN"
    ''' <summary>
    ''' Clears the shared Autorizado flag before asking, so a value left from an earlier prompt
    ''' cannot count. A new prompt is shown modally, and the result is read after it closes. If the
    ''' prompt already exists, it is only brought forward and not awaited, so the flag is read while
    ''' still False. On success the flag is cleared again, so each later call needs a fresh token.
    ''' </summary>
    Private Function ValidarToken()
        Autorizado = False
        If Not Frm_Autorizacion.Created Then
            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_Autorizacion.Caso = "TOKEN PUNTOS FIDELIDAD"
            Frm_Autorizacion.lbl_Permiso.Text = "INGRESE TOKEN PUNTOS FIDELIDAD"
            Frm_Autorizacion.ShowDialog()
            Frm_Autorizacion.TopMost = True
        Else
            Frm_Autorizacion.BringToFront()
            Frm_Autorizacion.Caso = "TOKEN PUNTOS FIDELIDAD"
            Frm_Autorizacion.lbl_Permiso.Text = "INGRESE TOKEN PUNTOS FIDELIDAD"
            Frm_Autorizacion.TopMost = True
        End If

        If Autorizado = False Then
            Return False
        Else
            Autorizado = False
        End If
        Return True
    End Function
#End Region

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control in tab order. Marking it handled keeps the key from
    ''' reaching the text box.
    ''' </summary>
    Private Sub Txts_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown, Txt_MontoUsd.KeyDown, Txt_PtosAGastar.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        End If
    End Sub

    Private Sub Txts_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress, Txt_MontoUsd.KeyPress, Txt_PtosAGastar.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txts_Click(sender As Object, e As EventArgs) Handles Txt_Monto.Click, Txt_MontoUsd.Click, Txt_PtosAGastar.Click
        sender.SelectAll()
    End Sub

    Private Sub Txts_GotFocus(sender As Object, e As EventArgs) Handles Txt_Monto.GotFocus, Txt_MontoUsd.GotFocus, Txt_PtosAGastar.GotFocus
        sender.SelectAll()
    End Sub

    ''' <summary>
    ''' A blank box is reset to zero formatted with two decimals, so later CDec calls on it do not
    ''' fail on empty text.
    ''' </summary>
    Private Sub Txts_LostFocus(sender As Object, e As EventArgs) Handles Txt_Monto.LostFocus, Txt_MontoUsd.LostFocus, Txt_PtosAGastar.LostFocus
        Try
            If String.IsNullOrWhiteSpace(sender.Text) Then sender.Text = FormatNumber(0, 2)
        Catch ex As Exception
            sender.Text = FormatNumber(0, 2)
        End Try
    End Sub

    ''' <summary>
    ''' The ContainsFocus guard means only the box being typed in drives recalculation. Its writes
    ''' to the other two boxes fire their TextChanged handlers, but those return at once because
    ''' they lack focus, so the updates do not loop.
    ''' </summary>
    Private Sub Txt_PtosAGastar_TextChanged(sender As Object, e As EventArgs) Handles Txt_PtosAGastar.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' The points-to-USD ratio is rounded to 4 decimals before it is multiplied.
                    ' Example: MontoUsdPorCadaPtsCanjeado 1 and PorCadaPtsCanjeFomaPagoUSD 10 give
                    ' 0.1. Then 50 points make 5.00 USD, and at a rate of 36 that is 180.00 local.
                    MontoPagoUsd = CDec(sender.Text) * Math.Round(DatosFidelizacion.Tables(0).Rows(0).Item("MontoUsdPorCadaPtsCanjeado") / DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaPtsCanjeFomaPagoUSD"), 4)
                    MontoPago = MontoPagoUsd * ConfigPOS.TasaCambio.TasaUsd
                    Txt_Monto.Text = FormatNumber(MontoPago, 2)
                    Txt_MontoUsd.Text = FormatNumber(MontoPagoUsd, 2)
                    PtosFidelizacionConsumidos = CDec(sender.Text)
                    ' If the USD amount exactly equals the USD balance due, the local box takes
                    ' the exact local balance instead of USD times the rate. The reverse also
                    ' applies. This way, paying the whole balance in one currency shows the whole
                    ' balance in the other.
                    If CDec(Txt_MontoUsd.Text) = CDec(Txt_APagarUsd.Text) Then
                        Txt_Monto.Text = FormatNumber(CDec(Txt_APagar.Text), 2)
                    ElseIf CDec(Txt_Monto.Text) = CDec(Txt_APagar.Text) Then
                        Txt_MontoUsd.Text = FormatNumber(CDec(Txt_APagarUsd.Text), 2)
                    Else
                        Txt_Monto.Text = FormatNumber(MontoPago, 2)
                        Txt_MontoUsd.Text = FormatNumber(MontoPagoUsd, 2)
                    End If
                Else
                    PtosFidelizacionConsumidos = 0
                    MontoPago = 0
                    MontoPagoUsd = 0
                    Txt_Monto.Text = FormatNumber(0, 2)
                    Txt_MontoUsd.Text = FormatNumber(0, 2)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Txt_Monto_TextChanged(sender As Object, e As EventArgs) Handles Txt_Monto.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    MontoPago = sender.Text
                    MontoPagoUsd = MontoPago / ConfigPOS.TasaCambio.TasaUsd
                    ' This uses the inverse ratio, also rounded to 4 decimals. With the example
                    ' ratios, 180 local at a rate of 36 is 5 USD, and 5 × 10 gives 50 points.
                    PtosFidelizacionConsumidos = MontoPagoUsd * Math.Round(DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaPtsCanjeFomaPagoUSD") / DatosFidelizacion.Tables(0).Rows(0).Item("MontoUsdPorCadaPtsCanjeado"), 4)
                    Txt_MontoUsd.Text = FormatNumber(MontoPagoUsd, 2)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)
                    ' Typing exactly the local balance due snaps the USD box to the exact USD
                    ' balance. The points shown stay as computed from the unsnapped USD value.
                    If CDec(sender.text) = CDec(Txt_APagar.Text) Then
                        Txt_MontoUsd.Text = FormatNumber(CDec(Txt_APagarUsd.Text), 2)
                    Else
                        Txt_MontoUsd.Text = FormatNumber(MontoPagoUsd, 2)
                    End If
                Else
                    PtosFidelizacionConsumidos = 0
                    MontoPago = 0
                    MontoPagoUsd = 0
                    Txt_MontoUsd.Text = FormatNumber(MontoPagoUsd, 2)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the local-amount handler with USD as the input. Local is derived by multiplying by
    ''' the rate, and points use the same inverse ratio.
    ''' </summary>
    Private Sub Txt_MontoUsd_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoUsd.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    MontoPagoUsd = sender.Text
                    MontoPago = MontoPagoUsd * ConfigPOS.TasaCambio.TasaUsd
                    PtosFidelizacionConsumidos = MontoPagoUsd * Math.Round(DatosFidelizacion.Tables(0).Rows(0).Item("PorCadaPtsCanjeFomaPagoUSD") / DatosFidelizacion.Tables(0).Rows(0).Item("MontoUsdPorCadaPtsCanjeado"), 4)
                    Txt_Monto.Text = FormatNumber(MontoPago, 2)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)
                    ' Matching the USD balance due exactly snaps the local box to the local
                    ' balance. Otherwise it is rewritten from the rate-based value.
                    If CDec(sender.text) = CDec(Txt_APagarUsd.Text) Then
                        Txt_Monto.Text = FormatNumber(CDec(Txt_APagar.Text), 2)
                    Else
                        Txt_Monto.Text = FormatNumber(MontoPago, 2)
                    End If
                Else
                    PtosFidelizacionConsumidos = 0
                    MontoPago = 0
                    MontoPagoUsd = 0
                    Txt_Monto.Text = FormatNumber(MontoPago, 2)
                    Txt_PtosAGastar.Text = FormatNumber(PtosFidelizacionConsumidos, 2)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
