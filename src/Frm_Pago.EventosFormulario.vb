' Drives the payment form's keyboard shortcuts, its setup on load and when first shown, and the
' compaction of its amount panel. Load fetches empty table structures from the web service as
' working buffers, binds the payments grid and seeds every amount box from the main form's total.
' Shown then ties each payment-method button to a row of the till's payment-method table through
' its Tag, enables buttons by promotion or configuration, decides whether IGTF is charged and may
' start e-commerce collection. KeyPreview is turned on at the end of Load, so KeyDown sees keys
' before the focused control does.
Imports System.Runtime.InteropServices
Imports CrystalDecisions.CrystalReports.Engine
Imports KLK_ComponentesVisuales.Buttons
Imports KLK_ComponentesVisuales.UI
Imports Newtonsoft.Json.Linq
Imports QRCoder
Imports SD_SSCE40.Entidades

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Function keys go through the Select Case, and the Alt and Ctrl combinations are tested
    ''' afterwards. Alt+F4 therefore still runs the F4 case before the last check marks the key
    ''' handled.
    ''' </summary>
    Private Sub Frm_Pago_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
     Select Case e.KeyCode
            Case Keys.F2       '--Guardar Factura
                Btn_guardar.PerformClick()
            Case Keys.F4
                ' A label has no PerformClick, so its click handler is called directly with a new
                ' EventArgs.
                Lbl_TextoEfectivoBs_Click(Lbl_TextoEfectivoBs, New EventArgs())
            Case Keys.F5
                Btn_Agregar.PerformClick()
            Case Keys.F6
                Btn_Eliminar.PerformClick()
            Case Keys.F7
                Btn_Contado.PerformClick()
            Case Keys.F8
                Btn_Credito.PerformClick()
            Case Keys.F9
                ' F9 saves without printing only when non-fiscal documents are enabled and
                ' delivery-note mode is checked on the main form. With ManejaDocNoFiscal off, F9
                ' does nothing and shows no message.
                If Globales.ConfigPOS.ManejaDocNoFiscal Then
                    If Frm_Main.Chk_NotaEntrega.Checked Then
                        GuardarFacturaSinImprimir()
                    Else
                        FrmMensaje_SoloAceptar.Show("Debe activar la modalidad de Nota de Entrega", "Información de sistema")
                    End If

                End If
            Case Keys.F10
                Btn_Banco.PerformClick()
            Case Keys.F11
                If Frm_Main.chk_factcont.Checked Then
                    ' If the authorization form has not been created yet, it is configured and
                    ' opened modally, and TopMost is set only after the dialog returns. If it
                    ' already exists, it is only brought to the front with a new Caso and caption.
                    ' Caso tells that form which action it is authorizing.
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "FACTURACONTINGENCIA"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR EMISION DE FACTURA DE CONTINGENCIA"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "FACTURACONTINGENCIA"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR EMISION DE FACTURA DE CONTINGENCIA"
                        Frm_Autorizacion.TopMost = True
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Debe activar la modalidad de facturación de Contigencia", "Información de sistema")
                End If

            Case Keys.F12     '--MODIFICADO 200523
                ' Same pattern as F11, but gated by the manual-invoice checkbox and using the Caso
                ' "GUARDARFACTURA".
                If Frm_Main.Chk_FactManual.Checked Then
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "GUARDARFACTURA"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR FACTURA MANUAL"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "GUARDARFACTURA"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR FACTURA MANUAL"
                        Frm_Autorizacion.TopMost = True
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Debe activar la modalidad de facturación manual", "Información de sistema")
                End If

            Case Keys.Escape       '---------- Cancelar
                Btn_Cancelar.PerformClick()

            ' F3 is listed with no action, so it does nothing here.
            Case Keys.F3
        End Select

        ' Each Alt+letter test is independent, but KeyCode holds one key, so at most one of these
        ' payment buttons is clicked per keystroke.
        If e.Alt And e.KeyCode = Keys.A Then
            Btn_Efectivo.PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.B Then
            Btn_EfectivoOM.PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.C Then
            Btn_PagoRapidoOM.PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.D Then
            Btn_PagoNotaCredito.PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.E Then
            Btn_TarjetaDebito.PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.F Then
            Btn_TarjetaCredito.PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.G Then
            Btn_TarjetaOM.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.H Then
            Btn_Transferencia.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.I Then
            Btn_TransferenciaOM.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.J Then
            Btn_Merchant.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.K Then
            Btn_MegaSoft.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.L Then
            Btn_PagoMovil.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.M Then
            Btn_BioPago.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.N Then
            Btn_GiftCard.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.O Then
            Btn_Cashea.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.P Then
            Btn_Wallet.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.Q Then
            Btn_BeneficioCorp.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.R Then
            Btn_PagosEcommerce.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.S Then
            Btn_Cupon.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.T Then
            Btn_OtrasFormasPago.PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.U Then
            Btn_PuntosFidelidad.PerformClick()
        End If


        ' While Ctrl and Alt are both held, focus moves to the payments grid whatever the key code
        ' is.
        If e.Control And e.Alt Then
            Grd_Pagos.Focus()
            Grd_Pagos.Select()
        End If

        ' Ctrl+M switches the main form to manual invoicing, and Darformato then reapplies the
        ' formatting for that mode.
        If e.Control And e.KeyCode = Keys.M Then
            Frm_Main.ActivarFacturaManual()
            Darformato()
        End If

        If e.Alt And e.KeyCode = Keys.F4 Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>
    ''' The order matters here. The buffers must exist before the grid is bound and formatted, and
    ''' the amount boxes are filled only after FormatoPantalla has repositioned them.
    ''' </summary>
    Private Sub Frm_Pago_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Any failure while detecting a touch device is swallowed, which leaves the context menu
        ' as the designer set it.
        Try
            If TecladoTactilManager.EsDispositivoTactilSinTeclado() AndAlso Not Globales.ConfigCaja.SuprimirTecladoVirtual Then
                ' Mostrar teclado virtual
                Me.ContextMenuStrip = ContextMenuStrip1
            Else
                ' Desactivar menú contextual
                Me.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
        End Try

        FacturaImpresa = False
        Btn_Banco.Enabled = False
        Btn_Contado.Checked = True
        ' Each call passes empty codes to get a DataSet with the right structure, and Clear then
        ' drops any rows. These become the form's empty buffers for payments, receipts, change,
        ' refunds and foreign-currency cash.
        Cobros = Globales.Ws.GetTablaCobrosByCodigo("")
        Cobros.Clear()
        ReciboCobros = Globales.Ws.GetTablasReciboCobroByCodigo("", "")
        ReciboCobros.Clear()
        Vueltos = Globales.Ws.GetTablaVueltosSelectRow("", "", "")
        Vueltos.Clear()
        DatosReIntegro = Globales.Ws.GetTablaReitegroByCodigo("", "")
        DatosReIntegro.Clear()
        EfectivoReIntegroOM = Globales.Ws.GetTablasCobrosDenominacionUsByCodigo("")
        EfectivoReIntegroOM.Clear()
        ' The credit-note or advance data, the till's payment methods and the banks are kept with
        ' their rows, because they are lookup data. Shown relies on DatosFormaPago.
        DatosAnticipo = Globales.Ws.GetAnticipoClienteRecibo("", "", "")   'Nota de credito
        DatosFormaPago = Globales.Ws.GetFormaPagoPorCaja(ConfigCaja.CodCaja)
        DatosBancos = Globales.Ws.GetBancoAll()
        ' The grid shows the LINE table of Cobros, so rows added to that table appear as payment
        ' lines.
        Grd_Pagos.DataSource = Cobros.Tables("LINE")
        FormatearGrid(Grd_Pagos)
        FormatoPantalla()
        Darformato()
        ' RemCurSymbol strips the currency symbol, CDec parses the rest with the current culture
        ' and FormatNumber rounds to two decimals. For example, a total of 150.5 becomes "150.50"
        ' in each box under a culture with a period as the decimal separator.
        Txt_aPagar.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)
        Txt_Monto.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)
        Txt_Restan.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)

        Txt_TpagarIGTF.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)
        Txt_TMontoIGTF.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2)
        Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
        ' The amount remaining with IGTF is the amount to pay with IGTF minus Txt_Pagado.
        ' Txt_Pagado must already hold a number here, or CDec throws and Load stops.
        Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

        Txt_Usd1.Text = Txt_Usd.Text
        Txt_Monto1.Text = Txt_Monto.Text
        ' The amounts to pay are stored as the strings these boxes hold at this point.
        MontoApagarBS = Txt_Monto.Text
        MontoApagarUSD = Txt_Usd.Text

        lblfecha.Text = FormatDateTime(G_FechaContabilizacion, DateFormat.ShortDate)
        Txt_TasaUsd.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
        Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuro, 2)
        Txt_tasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)

        ' The next collection number is fetched once per load, for this till's code.
        NroCobro = Ws.GetNextNumCobro(Globales.ConfigCaja.CodCaja)

        'Visualizar Boton de Anticipo cliente
        If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor Then
            Btn_PagoNotaCredito.Text = "Anticipo Cliente"
        Else
            Btn_PagoNotaCredito.Text = "Nota de crédito"
        End If

        'Cargar vendedor
        If ConfigPOS.ManejaVendedorCobro Then
            Txt_NomVendedorCobro.Visible = True
            Lbl_Vendedor.Visible = True
            Lbl_CodVendedorCobro.Text = ""
            Txt_NomVendedorCobro.Text = ""

            ' The collections salesperson is taken from the first row of the first table, if there
            ' is one; otherwise both fields stay empty.
            If GVendedorCobro.Tables.Count > 0 Then
                If GVendedorCobro.Tables(0).Rows.Count > 0 Then
                    Lbl_CodVendedorCobro.Text = GVendedorCobro.Tables(0).Rows(0)("CodVendedor")
                    Txt_NomVendedorCobro.Text = GVendedorCobro.Tables(0).Rows(0)("NomVendedor")
                End If
            End If

        Else
            Txt_NomVendedorCobro.Visible = False
            Lbl_Vendedor.Visible = False
            Lbl_CodVendedorCobro.Text = ""
            Txt_NomVendedorCobro.Text = ""
        End If


        If ConfigPOS.ListaPrecio.BloquearFormaPagoListaPrecioMayor Then
            If ConfigPOS.ListaPrecio.CodListaPrecioMayor = ConfigPOS.ListaPrecio.CodListaPrecioSap Then
            Else
                ' This runs only when the wholesale list differs from the SAP list. The flag
                ' becomes true if any invoice line uses the wholesale price-list code. When the
                ' two codes are equal, the flag is left as it was.
                RequiereClaveListaPrecioMayorista = Frm_Main.DatosFactura.Tables("LINE").AsEnumerable().Any(Function(row) row.Field(Of String)("CodigoListaPrecio").Equals(ConfigPOS.ListaPrecio.CodListaPrecioMayor))
            End If
        End If

        ' Gateway validation is set only when the till has a payment gateway and at least one of
        ' the three integrations is active.
        Globales.ValidarCasheaPorPasarelaDePago = ConfigCaja.PasarelaPago AndAlso (ms.CasheaMegasoft OrElse stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos)

        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' For each button, rows are scanned until one has a TipoFPago that equals the button text,
    ''' ignoring case. The first match stores that row index in Tag, for example Tag = 2 for the
    ''' third row. A button that already has a Tag keeps it, and a button with no matching row keeps
    ''' Tag as Nothing. Any error in this mapping is swallowed.
    ''' </summary>
    Private Sub Frm_Pago_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '------------ Deshabilitar formas de pago según configuración ------------ '
        Dim controles = Panel_FormaPago.Controls.OfType(Of RJButton)
        Try
            If DatosFormaPago.Tables.Count > 0 AndAlso DatosFormaPago.Tables(0).Rows.Count > 0 Then

                With DatosFormaPago.Tables(0)
                    ' -- Actualizar formas de pagos permitidas en la pantalla de pago --'
                    For Each bt In controles
                        For i = 0 To .Rows.Count - 1
                            If .Rows(i)("TipoFPago").ToString.ToUpper = bt.Text.ToUpper Then
                                If IsNothing(bt.Tag) Then
                                    bt.Tag = i
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End With
            Else
                FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
            End If
        Catch ex As Exception
        End Try
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++ '

        '------------ Verificar Promoción de Forma de Pago ------------ '
        If CodPromocionFormaPago = "" Then
            ' Without a promotion, HabilitaFPago decides each button from its text alone.
            For Each bt In controles
                If HabilitaFPago(bt.Text) Then
                    bt.Enabled = True
                Else
                    bt.Enabled = False
                End If

            Next
        Else   ' -- Hay Promocion
            ' With a promotion, only methods whose CodFPago is in the promotion list stay enabled.
            ' Unlike the Tag mapping above, the names are compared case-sensitively here.
            Dim ListaFP As List(Of String) = (From row In DatosFormaPago.Tables(0)
                                              Where GListaFormaPagoPromocion.Contains(row.Field(Of String)("CodFPago"))
                                              Select row.Field(Of String)("TipoFPago")).ToList

            For Each bt In controles
                Dim FPago As String = bt.Text

                ' The rapid foreign-currency button is checked under the foreign-cash button's
                ' text, so it is enabled exactly when foreign cash is.
                If FPago = Btn_PagoRapidoOM.Text Then
                    FPago = Btn_EfectivoOM.Text
                End If

                If ListaFP.Contains(FPago) Then
                    bt.Enabled = True
                Else
                    bt.Enabled = False
                End If
            Next
        End If
        ' ++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++ '

        If Not ms.MerchantConectado Then
            ' This runs after the promotion logic, so a disconnected merchant service disables
            ' both buttons even if a promotion allowed them.
            Btn_Merchant.Enabled = False
            Btn_MegaSoft.Enabled = False
        End If


        ' Save starts disabled.
        Btn_guardar.Enabled = False
        Btn_Eliminar.Enabled = True
        Btn_Agregar.Enabled = True
        Btn_Cancelar.Enabled = True
        Btn_Contado.Enabled = True
        Btn_Credito.Enabled = True
        ' Credit turns off when the credit-invoicing module is off, or when the till's
        ' FacturaCredito is "NO".
        If ConfigPOS.Modulos.ManejaFacturacionACredito = False Then
            Btn_Credito.Enabled = False
        Else
            If ConfigCaja.FacturaCredito = "NO" Then
                Btn_Credito.Enabled = False
            End If
        End If


        ' IGTF is decided only when both the company and the till charge it; otherwise GeneraIgft
        ' keeps its previous value. Delivery notes never charge it. CobrarIGTF "S" always charges,
        ' "P" asks the cashier, "N" never charges, and any other value charges.
        If ConfigEmpresa.IGTF Then
            If ConfigCaja.IGTFCaja Then

                If Frm_Main.Chk_NotaEntrega.Checked Then
                    GeneraIgft = False
                Else
                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "S" Then
                        GeneraIgft = True
                    Else
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "P" Then
                            If FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL IGTF?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                GeneraIgft = True
                            Else
                                GeneraIgft = False
                            End If
                        Else
                            If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                GeneraIgft = False
                            Else
                                GeneraIgft = True
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' An invoice whose header warehouse starts with "EC-" is an e-commerce order, and its
        ' collection is loaded only if this till accepts e-commerce.
        If Globales.ConfigCaja.RecibeEcommerce = True Then 'Se debe cargar el código del acuerdo de pago del ec1
            If Frm_Main.DatosFactura.Tables("HDR").Rows.Count > 0 Then
                If Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("almacen") <> "" Then
                    If Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("almacen").ToString.StartsWith("EC-") = True Then
                        CobroEcommerce()
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Positions are moved relative to where the controls are now, so each call shifts them again.
    ''' Load runs it once.
    ''' </summary>
    Private Sub FormatoPantalla()

        ' Without IGTF at company level, both IGTF labels and all four IGTF amount boxes are
        ' hidden.
        If Globales.ConfigEmpresa.IGTF = False Then
            Label23.Visible = False
            Label22.Visible = False
            Txt_TpagarIGTF.Visible = False
            Txt_IGTF.Visible = False
            Txt_TMontoIGTF.Visible = False
            Txt_MontoIGTF.Visible = False

        End If

        If Globales.ConfigPOS.Interfaces.VisibleCOP = False Then
            Label30.Visible = False
            Txt_MontoCOP.Visible = False

            Label29.Visible = False
            Txt_tasaCOP.Visible = False
        End If


        If Globales.ConfigPOS.Interfaces.VisibleCOP = False AndAlso Globales.ConfigEmpresa.IGTF = False Then
            ' Each shift is one box height plus one pixel. For example, a box at Top 120 with
            ' Height 22 moves to 97, which closes the gap left by the hidden row.
            Txt_Usd.Location = New Point(Txt_Usd.Left, (Txt_Usd.Top - Txt_Usd.Height - 1))
            ' The Bs box takes its X position from the USD box, which keeps the two aligned.
            Txt_Monto.Location = New Point(Txt_Usd.Left, (Txt_Monto.Top - Txt_Monto.Height - 1))

            Label19.Location = New Point(Label19.Left, (Label19.Top - Txt_Usd.Height - 1))
            Lbl_TextoEfectivoBs.Location = New Point(Lbl_TextoEfectivoBs.Left, (Lbl_TextoEfectivoBs.Top - Txt_Monto.Height - 1))
        Else
            ' When COP is visible and IGTF is off, nothing moves.
            If Globales.ConfigPOS.Interfaces.VisibleCOP = True AndAlso Globales.ConfigEmpresa.IGTF = False Then
                Exit Sub
            Else
                If Globales.ConfigPOS.Interfaces.VisibleCOP = False AndAlso Globales.ConfigEmpresa.IGTF = True Then
                    Txt_Usd.Location = New Point(Txt_Usd.Left, (Txt_Usd.Top - Txt_Usd.Height - 1))
                    Txt_Monto.Location = New Point(Txt_Monto.Left, (Txt_Monto.Top - Txt_Monto.Height - 1))

                    ' In this case the two IGTF boxes move up by exactly their height, while their
                    ' labels move by height plus one pixel.
                    Txt_MontoIGTF.Location = New Point(Txt_MontoIGTF.Left, (Txt_MontoIGTF.Top - Txt_MontoIGTF.Height))
                    Txt_TMontoIGTF.Location = New Point(Txt_TMontoIGTF.Left, (Txt_TMontoIGTF.Top - Txt_TMontoIGTF.Height))

                    Label19.Location = New Point(Label19.Left, (Label19.Top - Txt_Usd.Height - 1))
                    Lbl_TextoEfectivoBs.Location = New Point(Lbl_TextoEfectivoBs.Left, (Lbl_TextoEfectivoBs.Top - Txt_Monto.Height - 1))

                    Label23.Location = New Point(Label23.Left, (Label23.Top - Txt_MontoIGTF.Height - 1))
                    Label22.Location = New Point(Label22.Left, (Label22.Top - Txt_TMontoIGTF.Height - 1))
                Else
                    'Si sale aqui es por q no existe codigo para darle formato a la pantalla seleccionada, verificar con el configurador que esta guardando la configuracion errada
                End If
            End If
        End If
    End Sub

End Class
