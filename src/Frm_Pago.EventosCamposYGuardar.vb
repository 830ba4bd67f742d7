Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

#Region "Eventos"

#Region "Botones"

    Private Sub Btn_vuelto_Click(sender As Object, e As EventArgs) Handles Btn_vuelto.Click
        Try
            ' The gateway check is True only when ConfigCaja.PasarelaPago is set and at least one
            ' of Merchant connected, Sitef or InstaPagos is in use.
            ValidarPogoPorPasarelaDePago = ConfigCaja.PasarelaPago AndAlso (Not ((Not ms.MerchantConectado) AndAlso (Not stf.ManejaSitef)) OrElse InstPgo.ManejaInstaPagos)
            ' Disposing before use makes the change dialog open from a fresh instance rather than
            ' one left over from an earlier call.
            Frm_Vueltos.Dispose()
            Frm_Vueltos.StartPosition = FormStartPosition.CenterScreen
            Frm_Vueltos.Caso = "1"
            Frm_Vueltos.TopMost = True
            Frm_Vueltos.DatosCliente = Frm_Main.DatosCliente.Copy
            Frm_Vueltos.ShowDialog()
            Frm_Vueltos.Dispose()
            Frm_Vueltos = Nothing
            ' Save stays enabled only when the remaining amount is exactly zero. A non-numeric
            ' Txt_Restan makes CDec throw, and the handler below shows that error.
            If CDec(Txt_Restan.Text) = 0 Then
                Btn_guardar.Enabled = True
            Else
                Btn_guardar.Enabled = False
            End If
        Catch ex As Exception
            Try
                ' The inner Try keeps a failure while showing the message from escaping the
                ' handler. With no inner exception, the ?. gives Nothing and only the outer
                ' message is shown.
                MessageBox.Show(ex.Message & Environment.NewLine & ex.InnerException?.Message)
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "Metodo de pago en Bs"

    Private Sub Txt_Monto_Click(sender As Object, e As EventArgs) Handles Txt_Monto.Click
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Txt_Monto_GotFocus(sender As Object, e As EventArgs) Handles Txt_Monto.GotFocus
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        SoloNum(sender, e)
        ' Enter adds the typed amount as a payment line instead of passing the key on.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub

    Private Sub Txt_Monto_MouseHover(sender As Object, e As EventArgs) Handles Txt_Monto.MouseHover
        If montoAPagarPromocionUSD > 0 Then
            ' Adds up the dollar amounts of lines marked DOLARES, which count toward the
            ' promotion.
            Dim montoPromo As Decimal = Cobros.Tables(1).AsEnumerable.Where(Function(s As DataRow) s.Field(Of String)("ComentarioUSD") = "DOLARES").Sum(Function(s As DataRow) s.Field(Of Decimal)("MontoUSD"))
            Dim textPagoPromocion As Decimal = 0
            If Not IsDBNull(montoPromo) Then textPagoPromocion = montoPromo
            ToolTip1.ToolTipTitle = "Pago promoción"
            ' The tooltip shows the promotion total, the dollars already paid and what remains. A
            ' promotion of 50.00 with 20.00 paid shows 30.00 remaining.
            ToolTip1.SetToolTip(sender, $"{USAFormat.NumberFormat.CurrencySymbol}.{FormatNumber(montoAPagarPromocionUSD, 2)}{vbNewLine}{USAFormat.NumberFormat.CurrencySymbol}{FormatNumber(textPagoPromocion, 2)}{vbNewLine}{USAFormat.NumberFormat.CurrencySymbol}{FormatNumber(montoAPagarPromocionUSD - textPagoPromocion, 2)}")
        End If
    End Sub

    Private Sub Txt_Monto_TextChanged(sender As Object, e As EventArgs) Handles Txt_Monto.TextChanged
        Try
            ' Reacting only while the box has focus stops the two converters from feeding each
            ' other: the box written here has no focus, so its own TextChanged does nothing.
            If sender.ContainsFocus Then
                If Btn_TarjetaOM.Checked Then
                    If IsNumeric(sender.Text) Then
                        ' An exact match with the stored total reuses the stored dollar figure
                        ' instead of dividing, so no rounding drift. At a rate of 36.50, 100.00 Bs
                        ' / 36.50 = 2.74, and 2.74 × 36.50 = 100.01.
                        If CDec(sender.text) = MontoApagarBS Then
                            Txt_Usd.Text = FormatNumber(MontoApagarUSD, 2)
                        Else
                            ' A zero rate raises DivideByZeroException on Decimal division. The
                            ' empty Catch swallows it and the dollar box keeps its previous text.
                            Txt_Usd.Text = FormatNumber(CDec(sender.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                        End If
                    Else
                        Txt_Usd.Text = FormatNumber(0, 2)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub Txt_Monto_Leave(sender As Object, e As EventArgs) Handles Txt_Monto.Leave, Txt_Usd.Leave
        ' Shared by both amount boxes. An empty or blank entry becomes 0.00, so later numeric
        ' conversions do not fail on empty text.
        If Trim(sender.text).Length = 0 Then sender.text = FormatNumber(0, 2)
    End Sub

#End Region

#Region "Metodo de pago en Usd"

    Private Sub Txt_Usd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Usd.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_Usd_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Usd.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub

    Private Sub Txt_Usd_TextChanged(sender As Object, e As EventArgs) Handles Txt_Usd.TextChanged
        Try
            If sender.ContainsFocus Then
                If Btn_TarjetaOM.Checked Then
                    If IsNumeric(sender.Text) Then
                        ' Typing the exact dollar total copies the Bs amount from Txt_aPagar
                        ' rather than multiplying, so the pair round-trips to the same totals.
                        If CDec(sender.text) = MontoApagarUSD Then
                            Txt_Monto.Text = FormatNumber(CDec(Txt_aPagar.Text), 2)
                        Else
                            Txt_Monto.Text = FormatNumber(CDec(sender.Text) * ConfigPOS.TasaCambio.TasaUsd, 2)
                        End If
                    Else
                        Txt_Monto.Text = FormatNumber(0, 2)
                    End If
                End If
            End If
        Catch
        End Try
    End Sub


#End Region

#Region "Metodo de pago por transferencia"
    Private Sub Txt_Lote_Click(sender As Object, e As EventArgs) Handles Txt_Lote.Click
        Txt_Lote.SelectAll()
    End Sub

    Private Sub Txt_Lote_GotFocus(sender As Object, e As EventArgs) Handles Txt_Lote.GotFocus
        Txt_Lote.SelectAll()
    End Sub

    Private Sub Txt_Lote_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Lote.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter moves from batch to transaction number, then to the dollar box if it is
            ' enabled, otherwise to the Bs box.
            Txt_NroTransaccion.Focus()
            Txt_NroTransaccion.SelectAll()
        End If
    End Sub

    Private Sub Txt_NroTransaccion_Click(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.Click
        Txt_NroTransaccion.SelectAll()
    End Sub

    Private Sub Txt_NroTransaccion_GotFocus(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.GotFocus
        Txt_NroTransaccion.SelectAll()
    End Sub

    Private Sub Txt_NroTransaccion_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroTransaccion.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If Txt_Usd.Enabled Then
                Txt_Usd.Focus()
                Txt_Usd.SelectAll()
            Else
                Txt_Monto.Focus()
                Txt_Monto.SelectAll()
            End If

        End If
    End Sub
#End Region

#Region "Guardar"
    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        ' Keyboard preview is off while saving so keystrokes do not reach the form's KeyDown
        ' again. Every exit path below turns it back on.
        KeyPreview = False
        Select Case Btn_guardar.ShortcutText
            Case "F9"
                ' A shortcut on the button sends the save through the same KeyDown path as
                ' pressing that key.
                Frm_Pago_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F9))
            Case "F11" ' F11=  Nota de Entrega
                Frm_Pago_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F11))
            Case "F12" ' F12=  Con impresión Fiscal
                Frm_Pago_KeyDown(sender, New System.Windows.Forms.KeyEventArgs(Keys.F12))
            Case Else
                If Frm_Main.Chk_FactManual.Checked Then
                    FrmMensaje_SoloAceptar.Show("Modalidad de facturación manual activa, no es posible enviar factura a impresora con esta opción", "Información de sistema")
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Exit Sub
                End If
                ' A visible mode checkbox blocks fiscal printing even when unchecked, and it exits
                ' without a message.
                If Frm_Main.Chk_FactManual.Visible Then
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Exit Sub
                End If
                If Frm_Main.chk_factcont.Checked Then
                    FrmMensaje_SoloAceptar.Show("Modalidad de facturación  de Contingencia activa, no es posible enviar factura a impresora con esta opción", "Información de sistema")
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Exit Sub
                End If
                If Frm_Main.chk_factcont.Visible Then
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Exit Sub
                End If
                If Frm_Main.Chk_NotaEntrega.Checked Then
                    FrmMensaje_SoloAceptar.Show("Modalidad de Nota de entrega activa, no es posible enviar factura a impresora con esta opción", "Información de sistema")
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Exit Sub
                End If
                If Frm_Main.Chk_NotaEntrega.Visible Then
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Exit Sub
                End If
                If Not ValidarGuardar(False) Then
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Exit Sub
                End If
                Try
                    If Not VerificarReintegro() Then
                        KeyPreview = True
                        Exit Sub
                    End If
                    ' If this invoice number already holds a fiscal number, the correlative is
                    ' advanced so the new sale does not reuse it.
                    If Ws.GetFacturaExistePOS(Frm_Main.Lbl_NroFactura.Text, ConfigCaja.CodCaja, CodApertura) Then 'el metodo GetFacturaExistePOS verifica que tenga algo en fac_num_fiscal , si es asi, retorna true
                        Dim resultadoCorrelativo As String = Ws.UpdateCorrelativoCajaFactura(ConfigCaja.CodCaja, Frm_Main.Lbl_NroFactura.Text, Frm_Main.Lbl_NumFactFiscal.Text, False)
                        Frm_Main.Correlativo()
                    End If
                    Dim CasheaConfirmado As Boolean = False
                    ' The loop repeats only through Continue Do, when a failed fiscal print allows
                    ' a retry. Every other path leaves by Exit Sub or the Exit Do below, so each
                    ' pass fetches a new fiscal correlative first.
                    Do 'Se utiliza bucle solo para asegurarse de generar un correlativo fiscal real
                        ObtenerCorrelativoFiscalImpresora()

                        Show_Progress(msg_processing, 30)
                        ' Disabled to block a second submission. Each failure path re-enables it.
                        Btn_guardar.Enabled = False
                        If PrepararDataAGuardar(Frm_Main.Lbl_NumFactFiscal.Text, False) Then

                            If ValidarCasheaPorPasarelaDePago AndAlso Not CasheaConfirmado Then
                                'Cashea
                                Try
                                    ' Splash-closing errors are swallowed so they cannot abort the
                                    ' confirmation or retry path.
                                    CerrarSplashRobusto()
                                Catch
                                End Try

                                ' Only payment lines of type Cashea are confirmed. The gateway
                                ' type picks Megasoft (M), Sitef (S) or InstaPagos (I), and any
                                ' failed confirmation ends the save before printing or saving.
                                Dim adeta As DataRow() = Cobros.Tables("LINE").Select("TipoCobro = 'Cashea'")
                                For Each LineItemCobro As DataRow In adeta

                                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                                        Case "M"
                                            Dim nTransacSitef As String = LineItemCobro("NTransaccion")
                                            If Not ConfirmarCasheaMegasoft(CuotaInicialMerchant, nTransacSitef) Then
                                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then 'Eliminar IGTF assumido si no se guardo la factura, para intentar guardarla en reintento
                                                    EliminarIGTFasumido()
                                                End If
                                                Btn_guardar.Enabled = True
                                                KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                                                Exit Sub
                                            End If

                                        Case "S"


                                            Dim nTransacSitef As String = LineItemCobro("NTransaccion")
                                            Dim nTarjetaSitef As String = LineItemCobro("TarjetaCredito")
                                            If LineItemCobro("EnviadoASAP") Then 'indica que ya fue confirmado en este objeto, para que no vuelva a ser confirmado, evita x2 la confirmacion si se prsena un error y debe reconfirmarse el pago
                                                Continue For
                                            End If
                                            If Not ConfirmarCasheaSitef(CuotaInicialMerchant, LineItemCobro("MontoUSD"), nTransacSitef, nTarjetaSitef) Then
                                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then 'Eliminar IGTF assumido si no se guardo la factura, para intentar guardarla en reintento
                                                    EliminarIGTFasumido()
                                                End If
                                                Btn_guardar.Enabled = True
                                                KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                                                Exit Sub
                                            Else
                                                ' The Sitef line is marked with the form's
                                                ' confirmation flag, so a retried save skips lines
                                                ' that are already confirmed.
                                                LineItemCobro("EnviadoASAP") = CuotaInicialCasheaConfirmada
                                            End If

                                        Case "I"

                                            Dim nTransacInsta As String = LineItemCobro("NTransaccion")
                                            Dim RifTrasnferencia As String = LineItemCobro("RifTrasnferencia")
                                            If Not ConfirmarCasheaInstaPago(CuotaInicialMerchant, LineItemCobro("MontoUSD"), nTransacInsta, RifTrasnferencia) Then
                                                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then 'Eliminar IGTF assumido si no se guardo la factura, para intentar guardarla en reintento
                                                    EliminarIGTFasumido()
                                                End If
                                                Btn_guardar.Enabled = True
                                                KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                                                Exit Sub
                                            End If

                                    End Select

                                Next
                                CasheaConfirmado = True

                            End If


                            'Se agrego condicion para comprobar que la factura fue impresa fiscalmente
                            If FacturaImpresa Then  'Se realiza esta primer validación desde aqui para oviar que se imprima primero la factural fiscal y se reintente guardar 2 o 3 veces
                                If GuardarFactura() Then
                                    ' Esta factura fue enviada a la impresora, reinicio las configuraciones de IGTF para evitar que se vuelva a aplicar para otra factura que se creara al finalizar este flujo
                                    AplicaIGTFNC = False : BaseIGTFNC = 0.0

                                    ' The form is closed and disposed only after GuardarFactura
                                    ' succeeds, so a failed save keeps the collected payments for
                                    ' another attempt.
                                    Close()
                                    MyBase.Dispose()
                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then 'Eliminar IGTF assumido si no se guardo la factura, para intentar guardarla en reintento
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                                    Exit Sub
                                End If
                            Else
                                ' When ImprimirFiscal fails but leaves this flag True, the loop
                                ' starts over with a fresh fiscal correlative. Otherwise the user
                                ' can retry by hand.
                                Dim ReintentoExitosoImprimrFiscal As Boolean = False
                                If Not ImprimirFiscal(ReintentoExitosoImprimrFiscal) Then
                                    'Se reintenta obtener el nuevo correlativo fiscal si hay un error
                                    If ReintentoExitosoImprimrFiscal Then
                                        Continue Do
                                    End If
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                                    Exit Sub
                                End If
                            End If
                        Else
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then 'Eliminar IGTF assumido si no se guardo la factura, para intentar guardarla en reintento
                                EliminarIGTFasumido()
                            End If
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try

                            Btn_guardar.Enabled = True
                            KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                            Exit Sub
                        End If

                        Exit Do

                    Loop

                Catch ex As Exception
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then 'Eliminar IGTF assumido si no se guardo la factura, para intentar guardarla en reintento
                        EliminarIGTFasumido()
                    End If
                    ' Any exception during saving clears Autorizado.
                    Autorizado = False
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    ' The log entry holds the time (dd/MM/yyyy HH:mm:ss), message, failing method,
                    ' stack trace and full exception text, ending in a dashed separator.
                    ErrorLog(String.Format("Error Guardando Factura {0}: {1}" & vbNewLine & "Sitio del error: {2}{3}" & vbNewLine & "Pila de llamadas (StackTrace): {4}{5}" & vbNewLine & "Detalles:{6}{7}{8}--------------", System.DateTime.Now.ToString(("dd/MM/yyyy HH:mm:ss")), ex.Message, ex.TargetSite.ToString, vbNewLine, ex.StackTrace, vbNewLine, vbNewLine, ex.ToString, vbNewLine))
                    FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                    Btn_guardar.Enabled = True
                    KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                    Ws.Timeout = 100000
                    Exit Sub
                End Try
                ' This is reached after a successful save, or after ImprimirFiscal succeeds while
                ' FacturaImpresa was False. Both paths reset the main screen.
                KeyPreview = True 'se reactiva la captura de eventos de teclado, ya que desde el main al hacer el llamado con el boton por nota de entrega, se pone en true
                Frm_Main.Reiniciar()
        End Select
    End Sub


#End Region

#End Region

End Class
