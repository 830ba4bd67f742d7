' The payment methods of Frm_Pago that draw on balances kept on the server: the
' customer's credit note and advance, and an online order's waiting payments; each sale is checked on the
' stand-in server with its payments and the balance it used.
Public Class PagosSaldosTests
    Private ReadOnly P As Frm_Main

    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
        PagosFormasTests.SinDonativoNiCopias()
    End Sub

    ' Customer V12345678 buys some articles (for the given online order) paid on "PrinterX" as the action says; hands back the invoice number.
    Private Function Vender(articulos As Integer, accion As Action(Of Frm_Pago), Optional almacen As String = Nothing) As String
        Dim numero As String = ""
        EnUi(Sub()
                 P.txt_cedula.Text = "12345678"
                 Invocar(P, "Txt_cedula_KeyDown", P.txt_cedula, New KeyEventArgs(Keys.Enter))
                 For i As Integer = 1 To articulos
                     P.txt_barra.Text = "7591234500011"
                     Invocar(P, "Txt_barra_KeyDown", P.txt_barra, New KeyEventArgs(Keys.Enter))
                 Next
                 numero = P.Lbl_NroFactura.Text
                 If almacen IsNot Nothing Then P.DatosFactura.Tables("HDR").Rows(0)("Almacen") = almacen
                 Dim modelo As String = EVSAZA.Globales.ConfigCaja.ModeloImpresora, auto As Boolean = EVSAZA.Globales.ConfigPOS.ImprimirDocAuto
                 EVSAZA.Globales.ConfigCaja.ModeloImpresora = "PrinterX"
                 EVSAZA.Globales.ConfigPOS.ImprimirDocAuto = False
                 Responder(Of ReportsLaunch)(Sub(r) r.Close())
                 Responder(Of Frm_Pago)(Sub(f)
                                            Try
                                                accion(f)
                                            Catch ex As Exception
                                                Mensajes.Add(ex.ToString())
                                            End Try
                                            If f.Visible Then f.Btn_Cancelar.PerformClick()
                                        End Sub)
                 Invocar(P, "Frm_Main_KeyDown", P, New KeyEventArgs(Keys.F6))
                 EVSAZA.Globales.ConfigCaja.ModeloImpresora = modelo
                 EVSAZA.Globales.ConfigPOS.ImprimirDocAuto = auto
             End Sub)
        Return numero
    End Function

    ' Four articles paid with the customer's credit note (found in Frm_Busqueda), 20.000 COP in
    ' 10.000 notes with their two serials, and the rest in Bs cash: the note is marked applied.
    <Fact>
    Public Sub UnaVentaSePagaConNotaDeCreditoDelClienteYPesos()
        ' Without balances in favour the button pays with credit notes; the seeded store's are put back
        ' after (only the login loads them).
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = False
        Responder(Of Frm_Busqueda)(Sub(b)
                                       b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("NumNota").Value) = "NC01-00003001").Cells("NumTicketFiscal")
                                       b.Btn_Aceptar.PerformClick()
                                   End Sub)
        Responder(Of Frm_EfectivoOM)(Sub(e)
                                         e.Btn_PesoM.PerformClick()
                                         e.Txt_Montous.Text = FormatNumber(20000, 2)
                                         Invocar(e, "Txt_Montous_KeyDown", e.Txt_Montous, New KeyEventArgs(Keys.Enter))
                                         e.Btn_p10mil.PerformClick()
                                         e.Btn_Aceptar.PerformClick()
                                     End Sub)
        Responder(Of Frm_EfectivoOMSeriales)(Sub(s)
                                                 For Each n In {"CO1", "CO2"}
                                                     s.Txt_serial.Text = n & Now.ToString("HHmmss")
                                                     s.Btn_Agregar.PerformClick()
                                                 Next
                                                 s.Btn_Aceptar.PerformClick()
                                             End Sub)
        Dim numero As String = Vender(4, Sub(f)
                                             f.Btn_PagoNotaCredito.PerformClick()
                                             f.Btn_Agregar.PerformClick()
                                             f.Btn_EfectivoOM.PerformClick()
                                             f.Btn_Efectivo.PerformClick()
                                             f.Btn_Agregar.PerformClick()
                                             PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                         End Sub)
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = True
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.True(l.Length = 3, String.Join("|", Mensajes))
        Assert.Equal({"NC01-00003001", 10D}, {l(0)("TarjetaCredito"), Math.Round(CDec(l(0)("Monto")), 2)})
        Assert.Equal({"Efectivo OM", "PESOS", "EFECTIVO"}, {l(1)("TipoCobro"), l(1)("ComentarioUSD"), l(2)("TipoCobro")})
        Assert.True(CBool(TablaServidor("NotaCreditoHDR").Select("NumNota = 'NC01-00003001'").Single()("Aplicado")))
    End Sub

    ' A new unapplied credit note, a copy of the seed's NC01-00003001 under another number.
    Friend Shared Function NotaNueva(ds As DataSet, numero As String) As DataRow
        Dim t As DataTable = ds.Tables("NotaCreditoHDR"), r As DataRow = t.NewRow()
        r.ItemArray = t.Select("NumNota = 'NC01-00003001'")(0).ItemArray
        r("NumNota") = numero : r("NumTicketFiscal") = numero.Substring(5) : r("Aplicado") = False
        t.Rows.Add(r)
        Return r
    End Function

    ' The customer's credit note pays part of a sale but is applied elsewhere before F2: the sale is
    ' saved and the cashier is told that the note could not be marked as applied.
    <Fact>
    Public Sub LaNotaDeCreditoQueNoSeMarcaAplicadaSeAvisa()
        CambiarServidor(Sub(ds) NotaNueva(ds, "NC01-00003101"))
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = False
        Responder(Of Frm_Busqueda)(Sub(b) CobrosTests.Elegir(b, "NumNota", "NC01-00003101"))
        Dim numero As String = Vender(4, Sub(f)
                                             f.Btn_PagoNotaCredito.PerformClick()
                                             f.Btn_Agregar.PerformClick()
                                             f.Btn_Efectivo.PerformClick()
                                             f.Btn_Agregar.PerformClick()
                                             CambiarServidor(Sub(ds) ds.Tables("NotaCreditoHDR").Select("NumNota = 'NC01-00003101'")(0)("Aplicado") = True)
                                             PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                         End Sub)
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = True
        Assert.True(PagosFormasTests.Lineas(numero).Length = 2, String.Join("|", Mensajes))
        Assert.Contains(Mensajes, Function(m) m.Contains("NC01-00003101"))
    End Sub

    ' The tests run in no set order and move the customer's advances: one history row brings his balance
    ' back to the seed's 5 USD.
    Private Shared Sub AnticipoDeLaSemilla()
        Dim saldo As Decimal = TablaServidor("AnticiposHIST").Select("CodCliente = 'V12345678'").Sum(Function(r) CDec(r("MontoUSD")))
        If saldo <> 5D Then CambiarServidor(Sub(ds)
                                                Dim h As DataTable = ds.Tables("AnticiposHIST"), r As DataRow = h.NewRow()
                                                r.ItemArray = h.Select("CodCliente = 'V12345678'")(0).ItemArray
                                                r("NumDoc") = "RA02-00000099" : r("MontoUSD") = 5D - saldo
                                                h.Rows.Add(r)
                                            End Sub)
    End Sub

    ' With the store's balances in favour on, the same button pays with the customer's advance: 2 USD
    ' of its balance in Frm_PagoAnticipoCliente, the rest in cash; the sale takes 2 USD off the
    ' customer's balance history.
    <Fact>
    Public Sub UnaVentaSePagaConElAnticipoDelCliente()
        AnticipoDeLaSemilla()
        Responder(Of Frm_PagoAnticipoCliente)(Sub(a)
                                                  a.Txt_Montous.Text = FormatNumber(2, 2)
                                                  a.Btn_Aceptar.PerformClick()
                                              End Sub)
        Dim numero As String = Vender(3, Sub(f)
                                             f.Btn_PagoNotaCredito.PerformClick()
                                             f.Btn_Efectivo.PerformClick()
                                             f.Btn_Agregar.PerformClick()
                                             PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                         End Sub)
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.True(l.Length = 2, String.Join("|", Mensajes))
        Assert.Equal({"Anticipo Cliente", 2D}, {l(0)("TipoCobro"), Math.Round(CDec(l(0)("MontoUsd")), 2)})
        Dim h As DataRow = TablaServidor("AnticiposHIST").Select($"NumDoc = '{numero}'").Single()
        Assert.Equal({-2D, 2D}, {CDec(h("MontoUSD")), CDec(h("SaldoAnteriorUSD")) - CDec(h("SaldoUSD"))})
    End Sub

    ' The customer's advance pays a sale in two equal parts, each half of its balance in
    ' Frm_PagoAnticipoCliente: the second part is what the form still shows, and it is taken; the rest
    ' in cash, and the sale takes the whole balance off the customer's balance history.
    <Fact>
    Public Sub ElAnticipoPagaUnaVentaEnDosPartes()
        ' Both halves of the seed's 5 USD fit the 4-article sale.
        AnticipoDeLaSemilla()
        Dim parte As Decimal = 2.5D
        For i As Integer = 1 To 2
            Responder(Of Frm_PagoAnticipoCliente)(Sub(a)
                                                      a.Txt_Montous.Text = FormatNumber(parte, 2)
                                                      a.Btn_Aceptar.PerformClick()
                                                      If a.Visible Then a.Btn_Cancelar.PerformClick()
                                                  End Sub)
        Next
        Dim numero As String = Vender(4, Sub(f)
                                             f.Btn_PagoNotaCredito.PerformClick()
                                             EVSAZA.My.MyProject.Forms.Frm_PagoAnticipoCliente = Nothing
                                             f.Btn_PagoNotaCredito.PerformClick()
                                             f.Btn_Efectivo.PerformClick()
                                             f.Btn_Agregar.PerformClick()
                                             PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2)
                                         End Sub)
        Dim anticipo As Decimal = PagosFormasTests.Lineas(numero).Where(Function(x) CStr(x("TipoCobro")) = "Anticipo Cliente").Sum(Function(x) CDec(x("MontoUsd")))
        Assert.True(Math.Round(anticipo, 2) = 2 * parte, String.Join("|", Mensajes))
        Assert.Equal(-2 * parte, Math.Round(CDec(TablaServidor("AnticiposHIST").Select($"NumDoc = '{numero}'").Single()("MontoUSD")), 2))
    End Sub
    ' A register that takes online orders: the sale of order EC-1001 opens Frm_Pago with the order's
    ' waiting payments already added (GetPagosEsperaEcommerce), and F2 saves them with the invoice.
    <Fact>
    Public Sub LaVentaDeUnPedidoEcommerceSeCobraConSusPagos()
        Dim tasas = EVSAZA.Globales.ConfigPOS.TasaCambio, pesos As Decimal = tasas.TasaPesos
        EVSAZA.Globales.ConfigCaja.RecibeEcommerce = True
        Dim numero As String = Vender(1, Sub(f) PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2), "EC-1001")
        EVSAZA.Globales.ConfigCaja.RecibeEcommerce = False
        tasas.TasaPesos = pesos
        Assert.True(Mensajes.Count = 0, String.Join("|", Mensajes))
        Dim l As DataRow() = PagosFormasTests.Lineas(numero)
        Assert.Equal({"PM556677", "TR778899"}, l.Select(Function(x) CStr(x("NTransaccion"))))
        Assert.Equal({30D, 20.81D}, l.Select(Function(x) Math.Round(CDec(x("Monto")), 2)))
    End Sub

    ' The online order brings its dollar and euro rates but no peso rate: the sale's collection and
    ' the order's payment lines are saved with the register's own peso rate.
    <Fact>
    Public Sub ElPedidoEcommerceGuardaLaTasaDePesosDeLaCaja()
        Dim pesos As Decimal = EVSAZA.Globales.ConfigPOS.TasaCambio.TasaPesos
        EVSAZA.Globales.ConfigCaja.RecibeEcommerce = True
        Dim numero As String = Vender(1, Sub(f) PagosFormasTests.Tecla(f, "Frm_Pago_KeyDown", Keys.F2), "EC-1001")
        EVSAZA.Globales.ConfigCaja.RecibeEcommerce = False
        Dim cobro As String = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Single()("NCobro")
        Assert.Equal(pesos, CDec(TablaServidor("CobrosHDR").Select($"NroCobro = '{cobro}'").Single()("TasaCOP")))
        Assert.Equal({pesos, pesos}, PagosFormasTests.Lineas(numero).Select(Function(x) CDec(x("TasaCOP"))))
    End Sub
End Class
