' The last payment methods of Frm_Pago: the customer's loyalty points with their
' token, a dollar transfer through the MegaSoft terminal, a mobile payment by QR through Sitef or by
' hand, and the IGTF a payment in foreign cash gives; the points a loyalty discount spends, and the
' balance a gift card and a wallet keep after a sale; each sale is checked on the stand-in server.
Public Class PagosPuntosDivisasYPagoMovilTests
    Private ReadOnly P As Frm_Main

    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        IniciarPasarelas()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
        PagosFormasTests.SinDonativoNiCopias()
    End Sub

    ' A customer buys some articles paid on "PrinterX" as the action says, the register on the given
    ' gateway ("S" Sitef, "" none); hands back the invoice number.
    Private Function Vender(cliente As String, articulos As Integer, accion As Action(Of Frm_Pago), Optional tipo As String = "") As String
        Return PagosFormasTests.Vender(P, articulos, tipo, accion, cliente)
    End Function


    ' The rest of the sale in Bs cash, and F2.
    Private Shared Sub Cerrar(f As Frm_Pago)
        f.Btn_Efectivo.PerformClick()
        f.Btn_Agregar.PerformClick()
        PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
    End Sub

    Private Shared Function Puntos(Optional cliente As String = "V26303030") As Decimal
        Return CDec(TablaServidor("Clientes").Select($"CodCliente = '{cliente}'").Single()("PtosAcumulados"))
    End Function

    ' Customer V26303030 (programme F02: 100 points a dollar) pays 200 of his points in
    ' Frm_PagoPtosFidelizacion: the cashier's password as token is refused with the program's message,
    ' the supervisor's is taken (F2 applies); the invoice spends the 200 points, earns those of its cash,
    ' and the customer's balance follows.
    <Fact>
    Public Sub UnaVentaSePagaConPuntosDeFidelidadYSuToken()
        ' The tests run in no set order: where another has spent the customer's points, he gets back the seed's 400.
        If Puntos() < 200 Then CambiarServidor(Sub(ds) ds.Tables("Clientes").Select("CodCliente = 'V26303030'").Single()("PtosAcumulados") = 400D)
        Dim antes As Decimal = Puntos()
        For Each clave In {"1234", "9999"}
            VentasTests.Autorizar(clave)
        Next
        Responder(Of Frm_PagoPtosFidelizacion)(Sub(p)
                                                   p.Txt_PtosAGastar.Focus()
                                                   p.Txt_PtosAGastar.Text = "200"
                                                   p.btn_aplicar.PerformClick()
                                                   PagosFormasTests.Tecla(p, "Frm_PagoPtosFidelizacion_KeyDown", Keys.F2)
                                               End Sub)
        Dim numero As String = Vender("26303030", 3, Sub(f)
                                                         f.Btn_PuntosFidelidad.PerformClick()
                                                         Cerrar(f)
                                                     End Sub)
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.True(l.Length = 2, String.Join("|", Mensajes))
        Assert.Equal({"Puntos Fidelidad", "EFECTIVO"}, l.Select(Function(x) CStr(x("TipoCobro"))))
        Assert.Equal(2D, Math.Round(CDec(l(0)("MontoUSD")), 2))
        Dim hdr As DataRow = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Single(), ganados As Decimal = CDec(hdr("PuntosFidelizacionGanados"))
        Assert.Equal(200D, CDec(hdr("PuntosFidelizacionGastados")))
        ' The cash earns 10 points a dollar; the points paid earn none.
        Assert.True(ganados > 0 AndAlso Math.Round(CDec(l(1)("MontoUSD")) * 10, 2) = Math.Round(ganados, 2), ganados & " " & CStr(l(1)("MontoUSD")))
        Assert.Equal(antes - 200 + ganados, Puntos())
        Assert.Equal({"El usuario no posee privilegios para autorizar esta transacción"}, Mensajes.Where(Function(m) Not m.StartsWith("Respuesta")))
    End Sub

    ' Customer V26404040 (programme F01: 1 % more discount for every 10 points, 1 USD for every 20 points
    ' paid) spends 50 points on a 5 % loyalty discount (Alt+D, F2) before the sale, and 20 more as a
    ' payment with the supervisor's token: the invoice spends the 70 and the customer's balance follows.
    <Fact>
    Public Sub UnClienteF01GastaPuntosEnElDescuentoYEnElPago()
        Dim antes As Decimal = Puntos("V26404040")
        VentasTests.Autorizar("9999")
        EnUi(Sub()
                 P.txt_cedula.Text = "26404040"
                 Invocar(P, "Txt_cedula_KeyDown", P.txt_cedula, New KeyEventArgs(Keys.Enter))
             End Sub)
        Responder(Of Frm_DescuentoFidelizacion)(Sub(d)
                                                    d.Txt_PtosAGastar.Focus()
                                                    d.Txt_PtosAGastar.Text = "50"
                                                    d.btn_aplicar.PerformClick()
                                                End Sub)
        ConsultasTests.Fidelizacion(P, Keys.F2)
        Responder(Of Frm_PagoPtosFidelizacion)(Sub(d)
                                                   d.Txt_PtosAGastar.Focus()
                                                   d.Txt_PtosAGastar.Text = "20"
                                                   d.btn_aplicar.PerformClick()
                                               End Sub)
        Dim numero As String = Vender("26404040", 3, Sub(f)
                                                         f.Btn_PuntosFidelidad.PerformClick()
                                                         Cerrar(f)
                                                     End Sub)
        Dim gastados = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Select(Function(h) CDec(h("PuntosFidelizacionGastados")))
        Assert.True(gastados.SequenceEqual({70D}), String.Join("|", Mensajes.Concat(gastados.Select(Function(g) g.ToString()))))
        Assert.Equal(antes - 70, Puntos("V26404040"))
    End Sub

    ' GC-2001 pays 4 USD and wallet W-3001 1 USD of a sale; in the next sale Frm_PagoGiftCard and
    ' Frm_PagoWallet show balances that much lower, and refuse a charge above them that the old balances
    ' would have covered.
    <Fact>
    Public Sub LaGiftCardYLaWalletQuedanConElSaldoQueLesDejaLaVenta()
        Dim tarjeta As Decimal = CDec(TablaServidor("GiftCards").Select("CodTarjeta = 'GC-2001'").Single()("SaldoActual"))
        Dim wallet As Decimal = CDec(TablaServidor("Wallets").Select("CodWallet = 'W-3001'").Single()("SaldoUsd"))
        Dim saldos As New List(Of Decimal)
        VentasTests.Autorizar("9999")
        PagosFormasTests.GiftCardYWallet(4, 1)
        Dim pagar As Action(Of Frm_Pago) = Sub(f)
                                              f.Btn_GiftCard.PerformClick()
                                              f.Btn_Wallet.PerformClick()
                                          End Sub
        Vender("12345678", 4, Sub(f)
                                  pagar(f)
                                  Cerrar(f)
                              End Sub)
        PagosFormasTests.GiftCardYWallet(tarjeta - 2, wallet - 0.5D, saldos)
        Vender("12345678", 1, pagar)
        Assert.True(saldos.SequenceEqual({tarjeta - 4, wallet - 1}), String.Join("|", Mensajes.Concat(saldos.Select(Function(s) s.ToString()))))
        Assert.Equal(2, Mensajes.Where(Function(m) m.StartsWith("Saldo insuficiente")).Count())
    End Sub

    ' Customer V26303030 pays half of his points twice in one sale, each with the supervisor's token:
    ' the second half is what Frm_PagoPtosFidelizacion still shows, and it is taken; the invoice spends
    ' both.
    <Fact>
    Public Sub DosPagosConPuntosEnUnaVentaGastanLoQueQueda()
        Dim antes As Decimal = Puntos(), parte As Decimal = Math.Floor(antes / 2)
        For i As Integer = 1 To 2
            VentasTests.Autorizar("9999")
            Responder(Of Frm_PagoPtosFidelizacion)(Sub(p)
                                                       p.Txt_PtosAGastar.Focus()
                                                       p.Txt_PtosAGastar.Text = CStr(parte)
                                                       p.btn_aplicar.PerformClick()
                                                       If p.Visible Then p.Btn_Cancelar.PerformClick()
                                                   End Sub)
        Next
        Dim numero As String = Vender("26303030", 4, Sub(f)
                                                         f.Btn_PuntosFidelidad.PerformClick()
                                                         f.Btn_PuntosFidelidad.PerformClick()
                                                         Cerrar(f)
                                                     End Sub)
        Dim gastados = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Select(Function(h) CDec(h("PuntosFidelizacionGastados")))
        Assert.True(gastados.SequenceEqual({2 * parte}), String.Join("|", Mensajes.Concat(gastados.Select(Function(g) g.ToString()))))
    End Sub

    ' Wallet W-3001 is charged 1 USD in Frm_PagoWallet, the charge is removed, and the wallet's whole
    ' balance is charged: the form takes it and shows nothing left.
    <Fact>
    Public Sub QuitarUnCargoDeLaWalletLeDevuelveSuSaldo()
        Dim wallet As Decimal = CDec(TablaServidor("Wallets").Select("CodWallet = 'W-3001'").Single()("SaldoUsd"))
        Dim queda As Decimal = -1
        Responder(Of Frm_PagoWallet)(Sub(w)
                                         w.Txt_Codigo_Wallet.Text = "W-3001"
                                         Invocar(w, "Txt_Codigo_Tarjeta_KeyDown", w.Txt_Codigo_Wallet, New KeyEventArgs(Keys.Enter))
                                         For Each usd In {1D, wallet}
                                             w.Txt_MontoUsd.Text = FormatNumber(usd, 2)
                                             w.Txt_Monto.Text = FormatNumber(usd * 36.5D, 2)
                                             w.Btn_Agregar.PerformClick()
                                             If usd = 1D Then
                                                 w.Grd_Wallet.CurrentCell = w.Grd_Wallet.Rows(0).Cells("CodWallet")
                                                 w.Btn_Eliminar.PerformClick()
                                             End If
                                         Next
                                         queda = CDec(w.Txt_SaldoUsd.Text)
                                         w.Btn_Cancelar.PerformClick()
                                     End Sub)
        Vender("12345678", 15, Sub(f)
                                   f.Btn_Wallet.PerformClick()
                                   Cerrar(f)
                               End Sub)
        Assert.True(queda = 0D, String.Join("|", Mensajes.Concat({queda.ToString()})))
    End Sub

    ' With the MegaSoft terminal taking dollar transfers (ms.TrasfMerchantUsd, the terminal at
    ' .../megasoft/usd), Frm_TransfInternacionalMegasoft asks the dollars: 66,60 USD are declined with
    ' the terminal's answer, 2 USD are approved and saved in Bs as a transfer in dollars.
    <Fact>
    Public Sub UnaTransferenciaEnDolaresPorMegaSoft()
        Dim ms = EVSAZA.Globales.ms, url As String = ms.ms_url
        For Each usd In {Decimal.Parse(MontoRechazado, Globalization.CultureInfo.InvariantCulture), 2D}
            Responder(Of Frm_TransfInternacionalMegasoft)(Sub(t)
                                                              t.Txt_MontoUSD.Text = FormatNumber(usd, 2)
                                                              t.Btn_Aceptar.PerformClick()
                                                          End Sub)
        Next
        ms.MerchantConectado = True
        ms.TrasfMerchantUsd = True
        ms.ms_url = url & "/usd"
        Dim numero As String = Vender("12345678", 3, Sub(f)
                                                         f.Btn_MegaSoft.PerformClick()
                                                         EVSAZA.My.MyProject.Forms.Frm_TransfInternacionalMegasoft = Nothing
                                                         f.Btn_MegaSoft.PerformClick()
                                                         Cerrar(f)
                                                     End Sub)
        ms.MerchantConectado = False
        ms.TrasfMerchantUsd = False
        ms.ms_url = url
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.True(l.Length = 2, String.Join("|", Mensajes))
        Assert.Equal({"Transferencia Merchant", "DOLARES"}, {l(0)("TipoCobro"), l(0)("ComentarioUSD")})
        Assert.Equal(73D, Math.Round(CDec(l(0)("Monto")), 2))
        Assert.Contains($"""operacion"":""transferenciaUsd"",""numero"":{CInt(l(0)("NTransaccion"))},", File.ReadAllText(OperacionesPasarela))
        Assert.Equal("Respuesta del merchant: ""FONDOS INSUFICIENTES""", Mensajes.First())
    End Sub

    ' Through Sitef, Frm_PagoMovilSitef's QR for what is left to pay is shown in Frm_QrPagoMovil with
    ' the gateway's picture; the customer's payment is then checked by its reference and saved.
    <Fact>
    Public Sub UnPagoMovilConQrPorSitef()
        Dim qr As Drawing.Image = Nothing, referencia As String = Now.ToString("HHmmss") & "7"
        Responder(Of Frm_SelectorTipoPagoMovil)(Sub(s) s.Btn_PasarelaPago.PerformClick())
        Responder(Of Frm_PagoMovilSitef)(Sub(t)
                                             t.Btn_GenerarQR.PerformClick()
                                             Dim q As Frm_QrPagoMovil = EVSAZA.My.MyProject.Forms.Frm_QrPagoMovil, limite As Date = Now.AddSeconds(20)
                                             Do Until q.PictureBox_PreviewProductos.Image IsNot Nothing OrElse Now > limite
                                                 Application.DoEvents()
                                                 Threading.Thread.Sleep(50)
                                             Loop
                                             qr = q.PictureBox_PreviewProductos.Image
                                             q.Close()
                                             t.Cbo_BancoEmisor.SelectedIndex = 0
                                             t.Txt_telefono.Text = "04141112233"
                                             t.Txt_referencia.Text = referencia
                                             t.Btn_procesar.PerformClick()
                                         End Sub)
        Dim restan As Decimal
        Dim numero As String = Vender("12345678", 2, Sub(f)
                                                         restan = CDec(f.Txt_Restan.Text)
                                                         f.Btn_PagoMovil.PerformClick()
                                                         PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                                     End Sub, "S")
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.True(l.Length = 1, String.Join("|", Mensajes))
        Assert.Equal({"Pago móvil", referencia}, {l(0)("TipoCobro"), l(0)("NTransaccion")})
        Assert.NotNull(qr)
        Dim pedido = File.ReadAllLines(OperacionesPasarela).Last(Function(x) x.Contains("""getQrSitef"""))
        Assert.Contains($"""amount"":""{restan.ToString("0.00", Globalization.CultureInfo.InvariantCulture)}""", pedido)
    End Sub

    Private Shared Sub IgtfCaja(valor As Boolean)
        Dim c As Object = EVSAZA.Globales.ConfigCaja
        c.GetType().GetProperty("IGTFCaja").SetValue(c, valor)
    End Sub

    ' With IGTF on (company and register, 3 %), 2 USD in foreign cash give an IGTF of 3 % of their
    ' 73 Bs, paid as its own line with the rest in Bs cash; the invoice keeps its amount and base.
    <Fact>
    Public Sub ElPagoEnDivisasGeneraElIgtf()
        Dim empresa As Boolean = EVSAZA.Globales.ConfigEmpresa.IGTF, caja As Boolean = EVSAZA.Globales.ConfigCaja.IGTFCaja
        EVSAZA.Globales.ConfigEmpresa.IGTF = True
        IgtfCaja(True)
        Responder(Of Frm_PagoRapidoOM)(Sub(r)
                                           r.Txt_Monto.Text = FormatNumber(2, 2)
                                           r.Btn_Aceptar.PerformClick()
                                       End Sub)
        Dim numero As String = Vender("12345678", 3, Sub(f)
                                                         f.Btn_PagoRapidoOM.PerformClick()
                                                         Cerrar(f)
                                                     End Sub)
        EVSAZA.Globales.ConfigEmpresa.IGTF = empresa
        IgtfCaja(caja)
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Dim hdr As DataRow = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Single()
        Assert.True(l.Any(Function(x) CStr(x("TipoCobro")) = "IGTF"), String.Join("|", Mensajes.Concat(l.Select(Function(x) $"{x("TipoCobro")} {x("Monto")}"))))
        Assert.Equal({2.19D, 73D}, {Math.Round(CDec(hdr("MontoIGTF")), 2), Math.Round(CDec(hdr("BaseIGTF")), 2)})
        Assert.Contains("Esta transacción genera un IGTF de: Bs. 2,19", Mensajes)
    End Sub

    ' With no gateway, Frm_DatosPagoMovil takes a mobile payment by hand, checked on the server by the
    ' payer's id, reference and bank against the payments received: Pedro's pays his sale; used again
    ' in a collection it is "ya registrado" and, with no approval, not taken; Marta's own pays her invoice.
    <Fact>
    Public Sub UnPagoMovilManualSeTomaUnaVez()
        For i As Integer = 1 To 2 ' the tender of the sale's payment and of the collection's
            Responder(Of Frm_FormasPago)(Sub(t) t.FLPanel_FormaPago.Controls.OfType(Of Button)().First().PerformClick())
        Next
        Responder(Of Frm_DatosPagoMovil)(Sub(d) PagoMovil(d, "12345678", "0134", "00112233"))
        Responder(Of Frm_DatosPagoMovil)(Sub(d)
                                             PagoMovil(d, "12345678", "0134", "00112233")
                                             PagoMovil(d, "20999111", "0102", "00445566")
                                         End Sub)
        Responder(Of Frm_Autorizacion)(Sub(a) a.Btn_Cancelar.PerformClick())
        Dim numero As String = Vender("12345678", 2, Sub(f)
                                                         f.Btn_PagoMovil.PerformClick()
                                                         PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                                     End Sub)
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           CobrosTests.Buscar(f, "V-20999111", "FC00000105")
                                           f.Btn_guardar.PerformClick()
                                       End Sub)
        Responder(Of Frm_PagoCred)(Sub(f)
                                       f.Btn_PagoMovil.PerformClick()
                                       f.Btn_guardar.PerformClick()
                                   End Sub)
        CobrosTests.Opciones(P, Keys.F5)
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.Equal({"Pago móvil", "00112233"}, {l.Single()("TipoCobro"), l(0)("NTransaccion")})
        Assert.Equal({"El pago ya ha sido registrado"}, Mensajes)
        Assert.Equal(0D, CobrosTests.Saldo("FC00000105"))
        Assert.Equal("00445566", TablaServidor("CobrosLINE").Select("NFactura = 'FC00000105'").Single()("NTransaccion"))
    End Sub

    ' The payer's id, the bank and the reference of the payment, accepted.
    Private Shared Sub PagoMovil(d As Frm_DatosPagoMovil, cedula As String, banco As String, referencia As String)
        d.txt_Cedula.Text = cedula
        d.Cmb_bancos.SelectedValue = banco
        d.Txt_NroTransaccion.Text = referencia
        d.Btn_Aceptar.PerformClick()
    End Sub
    ' With IGTF on, 20.000 COP in a fast payment for one article (50,81 Bs and 1,52 Bs of IGTF): the
    ' change offered is the surplus, 130,17 Bs, and the IGTF line is saved with that change.
    <Fact>
    Public Sub ElPagoRapidoEnPesosGuardaSuVuelto()
        Dim empresa As Boolean = EVSAZA.Globales.ConfigEmpresa.IGTF, caja As Boolean = EVSAZA.Globales.ConfigCaja.IGTFCaja
        EVSAZA.Globales.ConfigEmpresa.IGTF = True
        IgtfCaja(True)
        Dim vuelto As Decimal
        Responder(Of Frm_PagoRapidoOM)(Sub(r)
                                           r.Btn_PesoM.PerformClick()
                                           r.Txt_Monto.Text = FormatNumber(20000, 2)
                                           r.Btn_Aceptar.PerformClick()
                                       End Sub)
        PagosFormasTests.VueltoEnEfectivo(Sub(m) vuelto = m)
        Dim numero As String = Vender("12345678", 1, Sub(f)
                                                         f.Btn_PagoRapidoOM.PerformClick()
                                                         PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                                     End Sub)
        EVSAZA.Globales.ConfigEmpresa.IGTF = empresa
        IgtfCaja(caja)
        Dim igtf As DataRow = PagosFormasTests.Lineas(numero).Single(Function(x) CStr(x("TipoCobro")) = "IGTF")
        Assert.Equal({130.17D, 130.17D}, {vuelto, Math.Round(CDec(igtf("MontoCambio")), 2)})
    End Sub
End Class
