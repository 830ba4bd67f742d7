' The rest of the payment methods of Frm_Pago: one sale paid at once with the methods the
' register takes by hand (cash by notes, foreign cash, cheque, food cards, coupons, other tenders),
' with change; as PagosTests, the register prints on "PrinterX" and the invoice is checked on the
' stand-in server with its payments.
Public Class PagosFormasTests
    Private ReadOnly P As Frm_Main

    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        IniciarPasarelas()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
        SinDonativoNiCopias()
        ' The tender a method opens Frm_FormasPago for, and its bank, are the first offered.
        Siempre(Of Frm_FormasPago)(Sub(t)
                                       t.FLPanel_FormaPago.Controls.OfType(Of Button)().First().PerformClick()
                                   End Sub)
        Siempre(Of Frm_Bancos)(Sub(t) t.FLPanel_Bancos.Controls.OfType(Of Button)().First().PerformClick())
    End Sub

    ' An answer for every modal form of type T.
    Private Shared Sub Siempre(Of T As Form)(accion As Action(Of T))
        Respuestas.Add(Function(f)
                           If TypeOf f IsNot T Then Return False
                           accion(CType(f, T))
                           Return True
                       End Function)
    End Sub

    ' No donation is made and no voucher copy printed: those questions are declined whenever asked.
    Friend Shared Sub SinDonativoNiCopias()
        Respuestas.Add(Function(f)
                           Dim m = TryCast(f, FrmMensaje_AceptarCancelar)
                           If m Is Nothing OrElse Not (m.LblMensaje.Text.Contains("donativo") OrElse m.LblMensaje.Text.StartsWith("¿Desea imprimir")) Then Return False
                           m.Btn_Cancelar.PerformClick()
                           Return True
                       End Function)
    End Sub

    ' A customer and some articles by barcode, then F6 on Frm_Main with the register on the given gateway
    ' ("S" Sitef, "I" InstaPago, "" none) and printing on "PrinterX"; the payment form is answered by the
    ' action. Hands back the invoice number. The payment tests' one sale.
    Friend Shared Function Vender(p As Frm_Main, articulos As Integer, tipo As String, accion As Action(Of Frm_Pago), Optional cliente As String = "12345678") As String
        Dim numero As String = ""
        Try
        EnUi(Sub()
                 p.txt_cedula.Text = cliente
                 Invocar(p, "Txt_cedula_KeyDown", p.txt_cedula, New KeyEventArgs(Keys.Enter))
                 For i As Integer = 1 To articulos
                     p.txt_barra.Text = "7591234500011"
                     Invocar(p, "Txt_barra_KeyDown", p.txt_barra, New KeyEventArgs(Keys.Enter))
                 Next
                 numero = p.Lbl_NroFactura.Text
                 Dim modelo As String = EVSAZA.Globales.ConfigCaja.ModeloImpresora, auto As Boolean = EVSAZA.Globales.ConfigPOS.ImprimirDocAuto
                 EVSAZA.Globales.ConfigCaja.ModeloImpresora = "PrinterX"
                 EVSAZA.Globales.ConfigPOS.ImprimirDocAuto = False
                 Pasarela(tipo)
                 Responder(Of ReportsLaunch)(Sub(r) r.Close())
                 Responder(Of Frm_Pago)(Sub(f)
                                            Try
                                                accion(f)
                                            Catch ex As Exception
                                                Mensajes.Add(ex.ToString())
                                            End Try
                                            If f.Visible Then f.Btn_Cancelar.PerformClick()
                                        End Sub)
                 Invocar(p, "Frm_Main_KeyDown", p, New KeyEventArgs(Keys.F6))
                 Pasarela("")
                 EVSAZA.Globales.ConfigCaja.ModeloImpresora = modelo
                 EVSAZA.Globales.ConfigPOS.ImprimirDocAuto = auto
             End Sub)
        Catch ex As Exception
            Throw New Exception(ex.Message & " Mensajes: " & String.Join("|", Mensajes), ex)
        End Try
        Return numero
    End Function

    ' The register's gateway as its configuration loads it, with the Sitef sign-in Frm_Main's setup makes.
    Friend Shared Sub Pasarela(tipo As String)
        Dim caja As Object = EVSAZA.Globales.ConfigCaja
        caja.GetType().GetProperty("PasarelaPago").SetValue(caja, tipo <> "")
        caja.GetType().GetProperty("TipoPasarelaPago").SetValue(caja, tipo)
        EVSAZA.Globales.stf.CargarConfiguracion()
        EVSAZA.Globales.InstPgo.CargarConfiguracion()
        If tipo <> "I" Then EVSAZA.Globales.InstPgo.ManejaInstaPagos = False
        If tipo = "S" Then EVSAZA.Globales.stf.Login()
    End Sub

    Friend Shared Sub Tecla(f As Form, metodo As String, k As Keys)
        Invocar(f, metodo, f, New KeyEventArgs(k))
    End Sub

    ' The change Frm_Vueltos offers, given back in Bs cash; the action gets its amount.
    Friend Shared Sub VueltoEnEfectivo(ofrecido As Action(Of Decimal))
        Responder(Of Frm_Vueltos)(Sub(v)
                                      ofrecido(CDec(v.txt_aPagar.Text))
                                      v.Btn_Efectivo.PerformClick()
                                      v.Btn_Agregar.PerformClick()
                                      v.Btn_Aceptar.PerformClick()
                                  End Sub)
    End Sub

    Friend Shared Function Lineas(numero As String) As DataRow()
        Dim hdr As DataRow = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Single()
        Return TablaServidor("CobrosLINE").Select($"NroCobro = '{hdr("NCobro")}'")
    End Function

    ' A method by its button, an amount in Bs (or in USD where the method takes dollars) and its
    ' reference, added as a payment line.
    Private Shared Sub Pagar(f As Frm_Pago, boton As Button, monto As Decimal, Optional usd As Boolean = False)
        boton.PerformClick()
        If usd Then f.Txt_Usd.Text = FormatNumber(monto, 2) Else f.Txt_Monto.Text = FormatNumber(monto, 2)
        f.Txt_NroTransaccion.Text = "R" & boton.Text.Length & f.Cobros.Tables("LINE").Rows.Count
        f.Txt_Lote.Text = "1"
        f.Btn_Agregar.PerformClick()
    End Sub

    ' Ten articles paid with 2 notes of 50 Bs counted in the calculator, cheque, food card and ticket,
    ' corporate benefit, a 1 USD coupon, other tenders and withholdings, 5 EUR in notes, and 10 USD
    ' for the rest: the change goes back in Bs, and each payment is saved with the invoice.
    <Fact>
    Public Sub UnaVentaSePagaConVariasFormasYMonedasYDaVuelto()
        Dim vuelto As Decimal
        EVSAZA.Globales.ConfigPOS.Interfaces.CalculadorDenomEfectivo = True
        Responder(Of Frm_DenominacionesEfectivo)(Sub(d)
                                                     d.Grd_Monedas.CurrentCell = d.Grd_Monedas.Rows(1).Cells("Cantidad")
                                                     Invocar(d, "Grd_Monedas_KeyDown", d.Grd_Monedas, New KeyEventArgs(Keys.Enter))
                                                     d.Btn_Aceptar.PerformClick()
                                                 End Sub)
        Responder(Of Frm_Monto)(Sub(m)
                                    m.txt_filtro.Text = "2"
                                    m.Btn_Aceptar.PerformClick()
                                End Sub)
        Responder(Of Frm_EfectivoOM)(Sub(e)
                                         e.Btn_EuroM.PerformClick()
                                         e.Txt_Montous.Text = FormatNumber(5, 2)
                                         Invocar(e, "Txt_Montous_KeyDown", e.Txt_Montous, New KeyEventArgs(Keys.Enter))
                                         e.Btn_e5.PerformClick()
                                         e.Btn_Aceptar.PerformClick()
                                     End Sub)
        Responder(Of Frm_EfectivoOMSeriales)(Sub(e)
                                                 e.Txt_serial.Text = "EA12345678"
                                                 e.Btn_Agregar.PerformClick()
                                                 e.Btn_Aceptar.PerformClick()
                                             End Sub)
        Responder(Of Frm_PagoRapidoOM)(Sub(r)
                                           r.Txt_Monto.Text = FormatNumber(10, 2)
                                           r.Btn_Aceptar.PerformClick()
                                       End Sub)
        VueltoEnEfectivo(Sub(m) vuelto = m)
        Dim numero As String = Vender(P, 10, "", Sub(f)
                                                  For Each m In {(f.Btn_TarjAlimentacion, 30D), (f.Btn_Cheque, 50D), (f.Btn_TckAlimentacion, 20D), (f.Btn_BeneficioCorp, 10D),
                                                                 (f.Btn_OtrasFormasPago, 10D), (f.Btn_OtrasRetenciones, 10D)}
                                                      Pagar(f, m.Item1, m.Item2)
                                                  Next
                                                  Pagar(f, f.Btn_Cupon, 1, True)
                                                  f.Btn_Efectivo.PerformClick()
                                                  Tecla(f, "Frm_Pago_KeyDown", Keys.F4)
                                                  EVSAZA.Globales.ConfigPOS.Interfaces.CalculadorDenomEfectivo = False
                                                  f.Btn_EfectivoOM.PerformClick()
                                                  f.Btn_PagoRapidoOM.PerformClick()
                                                  Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                              End Sub)
        Assert.True(Mensajes.Count = 0, String.Join("|", Mensajes))
        Dim l As DataRow() = Lineas(numero)
        Assert.Equal({"Tarjeta alimentación", "Cheque", "Ticket alimentación", "Beneficio Corporativo", "Otras Formas de Pago", "Otras Retenciones",
                      "Cupon", "EFECTIVO", "Efectivo OM", "Efectivo OM"}, l.Select(Function(x) CStr(x("TipoCobro"))))
        Assert.Equal({30D, 50D, 36.5D, 100D}, {l(0)("Monto"), l(1)("Monto"), l(6)("Monto"), l(7)("Monto")}.Select(Function(m) Math.Round(CDec(m), 2)))
        Assert.Equal({"", "", "", "", "", "", "", "", "EUROS", "DOLARES"}, l.Select(Function(x) CStr(x("ComentarioUSD"))))
        Assert.Equal(vuelto, CDec(TablaServidor("VueltosHDR").Select($"NDocumento = '{numero}'").Single()("MontoVuelto")))
    End Sub

    ' Paid in cash, the sale is saved without printing: F9 as a delivery-note document, F12 as a manual
    ' invoice and F11 as a contingency invoice, these two with the supervisor's approval and the number
    ' typed in Frm_SelcNumCorrelativo; each without the mode on gives the program's message.
    <Fact>
    Public Sub LaVentaSeGuardaSinImprimirManualYDeContingencia()
        Dim casos = {(Keys.F9, P.Chk_NotaEntrega, ""), (Keys.F12, P.Chk_FactManual, "M0000" & Now.ToString("HHmmss")), (Keys.F11, P.chk_factcont, "C" & Now.ToString("HHmmss"))}
        Dim guardadas As New List(Of String)
        EVSAZA.Globales.ConfigPOS.ManejaDocNoFiscal = True
        Siempre(Of Frm_Autorizacion)(Sub(a)
                                         a.Txt_con.Text = "9999"
                                         a.Btn_Aceptar.PerformClick()
                                     End Sub)
        Siempre(Of Frm_SelectorMonedaFormaLibre)(Sub(m)
                                                     m.Cbo_Moneda.SelectedIndex = 0
                                                     m.Btn_Aceptar.PerformClick()
                                                 End Sub)
        For Each c In casos
            Dim numero As String = Vender(P, 1, "", Sub(f)
                                                     f.Btn_Efectivo.PerformClick()
                                                     f.Btn_Agregar.PerformClick()
                                                     Tecla(f, "Frm_Pago_KeyDown", c.Item1)
                                                     c.Item2.Checked = True
                                                     Tecla(f, "Frm_Pago_KeyDown", c.Item1)
                                                     Dim n = Application.OpenForms.OfType(Of Frm_SelcNumCorrelativo)().SingleOrDefault()
                                                     If n IsNot Nothing Then
                                                         n.txt_filtro.Text = c.Item3
                                                         n.Btn_Aceptar.PerformClick()
                                                     End If
                                                 End Sub)
            EnUi(Sub() c.Item2.Checked = False)
            guardadas.Add(numero)
        Next
        EVSAZA.Globales.ConfigPOS.ManejaDocNoFiscal = False
        Assert.Equal({"Debe activar la modalidad de Nota de Entrega", "Debe activar la modalidad de facturación manual",
                      "Debe activar la modalidad de facturación de Contigencia"}, Mensajes)
        ' The manual and contingency numbers are the invoice's printed number; F9's is the non-fiscal series'.
        Dim hdr As DataTable = TablaServidor("FacturaHDR")
        Dim impresos = guardadas.Select(Function(n) CStr(hdr.Select($"NumFactura = '{n}'").Single()("NumTicketFiscal"))).ToArray()
        Assert.Equal({casos(1).Item3, casos(2).Item3}, impresos.Skip(1))
        Assert.True(CBool(hdr.Select($"NumFactura = '{guardadas(0)}'").Single()("NoFiscal")))
    End Sub

    ' F8 sells on credit to a customer allowed it: approved by the supervisor, the invoice is saved as a
    ' credit document with nothing paid, and the collections job's Frm_CobroFactura finds it and collects it in cash.
    <Fact>
    Public Sub LaVentaACreditoSeGuardaYSeCobraDespues()
        Siempre(Of Frm_Autorizacion)(Sub(a)
                                         a.Txt_con.Text = "9999"
                                         a.Btn_Aceptar.PerformClick()
                                     End Sub)
        Dim numero As String = Vender(P, 2, "", Sub(f)
                                                 EVSAZA.Globales.ClienteVentaCredito = True
                                                 Tecla(f, "Frm_Pago_KeyDown", Keys.F8)
                                                 Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                             End Sub, "V-20111222")
        Dim doc As DataRow = TablaServidor("FacturasCredito").Select($"NumDoc = '{numero}'").Single()
        Dim usd As Decimal = CDec(doc("MontoSinAplicarUSD"))
        Assert.True(usd > 0, String.Join("|", Mensajes))
        Assert.StartsWith("Limite de crédito", Mensajes.Single())
        Responder(Of Frm_CobroFactura)(Sub(c)
                                           Responder(Of Frm_Busqueda)(Sub(b)
                                                                          b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().First(Function(r) Convert.ToString(r.Cells("CodCliente").Value) = CStr(doc("CodCliente"))).Cells("CodCliente")
                                                                          b.Btn_Aceptar.PerformClick()
                                                                      End Sub)
                                           c.Btn_Buscar.PerformClick()
                                           Dim fila As DataGridViewRow = c.Grd_Facturas.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("NumDoc").Value) = numero)
                                           fila.Cells("Sel").Value = True
                                           Invocar(c, "SeleccionarLinea", c.Grd_Facturas, New DataGridViewCellEventArgs(fila.Cells("Sel").ColumnIndex, fila.Index))
                                           c.Txt_aCobrarUsd.Text = FormatNumber(usd, 2)
                                           c.Txt_aCobrar.Text = FormatNumber(usd * 36.5D, 2)
                                           c.Btn_guardar.PerformClick()
                                       End Sub)
        Responder(Of Frm_PagoCred)(Sub(f)
                                       f.Btn_Efectivo.PerformClick()
                                       f.Btn_Agregar.PerformClick()
                                       f.Btn_guardar.PerformClick()
                                   End Sub)
        Responder(Of Frm_Opciones)(Sub(o) Invocar(o, "OnKeyDown", New KeyEventArgs(Keys.F5)))
        ' The cashier logs in again after the sale, as CobrosTests begins (the login reloads the settings).
        EnUi(Sub()
                 P.Hide()
                 Entrar("1234")
                 Invocar(P, "OnKeyDown", New KeyEventArgs(Keys.F7))
             End Sub)
        Assert.True(CDec(TablaServidor("FacturasCredito").Select($"NumDoc = '{numero}'").Single()("MontoSinAplicarUSD")) = 0, String.Join("|", Mensajes))
    End Sub

    ' Through the register's Sitef gateway (stubs/Pasarelas): a transfer, a mobile payment and a Zelle
    ' checked by their references, BioPago, and 5 USD in cash for the rest with the change in Bs; each
    ' line is saved with the reference the gateway approved.
    <Fact>
    Public Sub UnaVentaSePagaPorLaPasarelaConTransferenciaPagoMovilBioPagoYZelle()
        For Each t In {GetType(Frm_SelectorTipoTranferenciaNacional), GetType(Frm_SelectorTipoPagoMovil), GetType(Frm_SelectorTipoBioPago), GetType(Frm_SelectorTipoTranferenciaInternacional)}
            Respuestas.Add(Function(f)
                               If f.GetType() IsNot t Then Return False
                               CType(f.Controls.Find("Btn_PasarelaPago", True)(0), Button).PerformClick()
                               Return True
                           End Function)
        Next
        Responder(Of Frm_TranferenciaSitef)(Sub(t)
                                                t.Cbo_BancoEmisor.SelectedIndex = 0
                                                t.Txt_monto.Text = FormatNumber(50, 2)
                                                t.Txt_referencia.Text = "11112222"
                                                t.Btn_procesar.PerformClick()
                                            End Sub)
        Responder(Of Frm_PagoMovilSitef)(Sub(t)
                                             t.Cbo_BancoEmisor.SelectedIndex = 0
                                             t.Txt_telefono.Text = "04141112233"
                                             t.Txt_monto.Text = FormatNumber(40, 2)
                                             t.Txt_referencia.Text = "223344"
                                             t.Btn_procesar.PerformClick()
                                         End Sub)
        Responder(Of Frm_BioPagoSitef)(Sub(t)
                                           t.Txt_monto.Text = FormatNumber(30, 2)
                                           t.Btn_procesar.PerformClick()
                                       End Sub)
        Responder(Of Frm_ZelleSitef)(Sub(t)
                                         t.Txt_telefono.Text = "04141112233"
                                         t.Txt_monto.Text = FormatNumber(1, 2)
                                         t.Txt_Referencia.Text = "ZL334455"
                                         t.Btn_procesar.PerformClick()
                                     End Sub)
        Responder(Of Frm_PagoRapidoOM)(Sub(r)
                                           r.Txt_Monto.Text = FormatNumber(5, 2)
                                           r.Btn_Aceptar.PerformClick()
                                       End Sub)
        Responder(Of Frm_Vueltos)(Sub(v)
                                      v.Btn_Efectivo.PerformClick()
                                      v.Btn_Agregar.PerformClick()
                                      v.Btn_Aceptar.PerformClick()
                                  End Sub)
        Dim numero As String = Vender(P, 6, "S", Sub(f)
                                                  For Each b In {f.Btn_Transferencia, f.Btn_PagoMovil, f.Btn_BioPago, f.Btn_TransferenciaOM, f.Btn_PagoRapidoOM}
                                                      b.PerformClick()
                                                  Next
                                                  Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                              End Sub)
        Dim l As DataRow() = Lineas(numero)
        Assert.True(l.Length = 5, String.Join("|", Mensajes))
        Assert.Equal({"Transferencia", "Pago móvil", "BioPago", "Transferencia OM", "Efectivo OM"}, l.Select(Function(x) CStr(x("TipoCobro"))))
        Assert.Equal({"11112222", "223344", "ZL334455"}, {l(0)("NTransaccion"), l(1)("NTransaccion"), l(3)("NTransaccion")})
        Dim pasarela As String = File.ReadAllText(OperacionesPasarela)
        Assert.Contains($"""referencia"":""{l(2)("NTransaccion")}""", pasarela)
    End Sub

    ' Frm_PagoGiftCard and Frm_PagoWallet answered: the customer's gift card GC-2001 and wallet W-3001, each
    ' looked up by its code, are charged the USD given (the wallet's also in Bs) and saved; with saldos,
    ' the balance each form shows after the charge is kept there and the form is left unsaved.
    Friend Shared Sub GiftCardYWallet(tarjeta As Decimal, wallet As Decimal, Optional saldos As List(Of Decimal) = Nothing)
        Responder(Of Frm_PagoGiftCard)(Sub(g)
                                           g.Txt_Codigo_Tarjeta.Text = "GC-2001"
                                           Invocar(g, "Txt_Codigo_Tarjeta_KeyDown", g.Txt_Codigo_Tarjeta, New KeyEventArgs(Keys.Enter))
                                           g.Txt_Monto.Text = FormatNumber(tarjeta, 2)
                                           g.Btn_Agregar.PerformClick()
                                           saldos?.Add(CDec(g.Txt_Saldo.Text))
                                           If saldos Is Nothing Then g.Btn_guardar.PerformClick() Else g.Btn_Cancelar.PerformClick()
                                       End Sub)
        Responder(Of Frm_PagoWallet)(Sub(w)
                                         w.Txt_Codigo_Wallet.Text = "W-3001"
                                         Invocar(w, "Txt_Codigo_Tarjeta_KeyDown", w.Txt_Codigo_Wallet, New KeyEventArgs(Keys.Enter))
                                         w.Txt_MontoUsd.Text = FormatNumber(wallet, 2)
                                         w.Txt_Monto.Text = FormatNumber(wallet * 36.5D, 2)
                                         w.Btn_Agregar.PerformClick()
                                         saldos?.Add(CDec(w.Txt_SaldoUsd.Text))
                                         If saldos Is Nothing Then w.Btn_guardar.PerformClick() Else w.Btn_Cancelar.PerformClick()
                                     End Sub)
    End Sub

    ' 2 USD from the customer's gift card, 1 USD from the customer's wallet (each looked up by its code
    ' in its own form), 20 Bs by card through MegaSoft (stubs/Pasarelas), and the rest in Bs cash.
    <Fact>
    Public Sub UnaVentaSePagaConGiftCardWalletYMegaSoft()
        GiftCardYWallet(2, 1)
        ' The wallet's charge is confirmed with the supervisor's password.
        Responder(Of Frm_Autorizacion)(Sub(a)
                                           a.Txt_con.Text = "9999"
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
        EVSAZA.Globales.ms.MerchantConectado = True
        Dim numero As String = Vender(P, 3, "", Sub(f)
                                                 f.Btn_GiftCard.PerformClick()
                                                 f.Btn_Wallet.PerformClick()
                                                 f.Btn_Merchant.PerformClick()
                                                 f.Txt_Monto.Text = FormatNumber(20, 2)
                                                 f.Btn_Agregar.PerformClick()
                                                 f.Btn_Efectivo.PerformClick()
                                                 f.Btn_Agregar.PerformClick()
                                                 Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                             End Sub)
        EVSAZA.Globales.ms.MerchantConectado = False
        Dim l As DataRow() = Lineas(numero)
        Assert.True(l.Length = 4, String.Join("|", Mensajes.Concat(l.Select(Function(x) CStr(x("TipoCobro"))))))
        Assert.Equal({"Gift Card", "Wallet", "Merchant", "EFECTIVO"}, l.Select(Function(x) CStr(x("TipoCobro"))))
        Assert.Equal({73D, 36.5D, 20D}, {l(0)("Monto"), l(1)("Monto"), l(2)("Monto")}.Select(Function(m) Math.Round(CDec(m), 2)))
        Assert.Equal("GC-2001", l(0)("NTransaccion"))
        Assert.Contains($"""referencia"":""{l(2)("NTransaccion")}""", File.ReadAllText(OperacionesPasarela))
    End Sub

    ' A transfer through the MegaSoft terminal for 10 Bs more than is left: the line takes what was due
    ' and the 10 Bs charged over it are the change Frm_Vueltos gives back.
    <Fact>
    Public Sub LoQueMegaSoftCobraDeMasEsVuelto()
        Dim vuelto As Decimal
        VueltoEnEfectivo(Sub(m) vuelto = m)
        EVSAZA.Globales.ms.MerchantConectado = True
        Dim numero As String = Vender(P, 1, "", Sub(f)
                                                 f.Btn_MegaSoft.PerformClick()
                                                 f.Txt_Monto.Text = FormatNumber(CDec(f.Txt_Restan.Text) + 10, 2)
                                                 f.Btn_Agregar.PerformClick()
                                                 Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                             End Sub)
        EVSAZA.Globales.ms.MerchantConectado = False
        Assert.True(vuelto = 10D, String.Join("|", Mensajes))
        Assert.Equal(10D, Math.Round(CDec(Lineas(numero).Single()("MontoCambio")), 2))
    End Sub

    ' Cashea through Sitef: the order is created, its down payment validated and added as a line;
    ' removing that line with F6 cancels the order at the gateway, and the sale is left unpaid.
    <Fact>
    Public Sub QuitarElPagoCasheaCancelaLaOrden()
        Dim lineas As New List(Of Integer)
        Siempre(Of Frm_Autorizacion)(Sub(a)
                                         a.Txt_con.Text = "9999"
                                         a.Btn_Aceptar.PerformClick()
                                     End Sub)
        Responder(Of Frm_SelectorTipoCashea)(Sub(t) t.Btn_PasarelaPago.PerformClick())
        Responder(Of Frm_CasheaSitef)(Sub(t)
                                          t.Txt_Monto.Text = FormatNumber(2, 2)
                                          t.Btn_procesar.PerformClick()
                                      End Sub)
        Vender(P, 4, "S", Sub(f)
                           f.Btn_Cashea.PerformClick()
                           lineas.Add(f.Cobros.Tables("LINE").Rows.Count)
                           f.Grd_Pagos.CurrentCell = f.Grd_Pagos.Rows(0).Cells("NroLinea")
                           Tecla(f, "Frm_Pago_KeyDown", Keys.F6)
                           lineas.Add(f.Cobros.Tables("LINE").Rows.Count)
                       End Sub)
        Assert.True(lineas.SequenceEqual({1, 0}), String.Join("|", Mensajes.Concat(lineas.Select(Function(n) n.ToString()))))
        Assert.Contains("Orden Cashea cancelada correctamente.", Mensajes)
        Assert.Contains("""operacion"":""cancelar-orden""", File.ReadAllText(OperacionesPasarela))
    End Sub
End Class
