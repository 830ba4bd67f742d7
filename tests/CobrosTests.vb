' Collecting credit invoices and customers' advances, from Frm_Opciones (Frm_Main F7).
Public Class CobrosTests
    Private Const Ana As String = "V-20111222", Luis As String = "V-20333444", Carla As String = "V-20555666", Marta As String = "V-20999111"
    Private ReadOnly Antes As Long = Largo(ArchivoReportes)
    Private ReadOnly Principal As Frm_Main

    ' The program reads and writes amounts in the store's locale (es-VE); the seeded store works with
    ' credit invoices and balances in favour.
    Public Sub New()
        Limpiar()
        EnUi(Sub() Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("es-VE"))
        ' The register open, and the cashier logged in again whoever an earlier test left in.
        Principal = IniciarCaja()
        EnUi(Sub()
                 Principal.Hide()
                 Entrar("1234")
             End Sub)
        Limpiar()
    End Sub

    ' Frm_Main F7 opens the options, and the key opens the job.
    Friend Shared Sub Opciones(p As Frm_Main, k As Keys)
        Responder(Of Frm_Opciones)(Sub(f) Tecla(f, k))
        ' The options built afresh, with the settings this test gives (an earlier test's may be kept).
        EnUi(Sub()
                 EVSAZA.My.MyProject.Forms.Frm_Opciones = Nothing
                 Tecla(p, Keys.F7)
             End Sub)
    End Sub

    Private Shared Sub Tecla(c As Control, k As Keys)
        Invocar(c, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ' The search form's row whose column holds the value, accepted.
    Friend Shared Sub Elegir(b As Frm_Busqueda, columna As String, valor As String)
        b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(columna).Value) = valor).Cells(columna)
        b.Btn_Aceptar.PerformClick()
    End Sub

    ' The customer found through the search, and its documents ticked as a click on "Sel" does.
    Friend Shared Sub Buscar(f As Frm_CobroFactura, cliente As String, ParamArray docs() As String)
        Responder(Of Frm_Busqueda)(Sub(b) Elegir(b, "CodCliente", cliente))
        f.Btn_Buscar.PerformClick()
        For Each r As DataGridViewRow In f.Grd_Facturas.Rows
            If Not docs.Contains(CStr(r.Cells("NumDoc").Value)) Then Continue For
            r.Cells("Sel").Value = True
            Invocar(f, "SeleccionarLinea", f.Grd_Facturas, New DataGridViewCellEventArgs(r.Cells("Sel").ColumnIndex, r.Index))
        Next
    End Sub

    Friend Shared Function Saldo(doc As String) As Decimal
        Return TablaServidor("FacturasCredito").Select($"NumDoc = '{doc}'")(0)("MontoSinAplicarUSD")
    End Function

    ' Ana owes 100 and 50 USD; 120 USD are collected in cash and by transfer: the first invoice is
    ' paid in full, the second in part, and the collection receipt is printed.
    <Fact>
    Public Sub SeCobranDosFacturasConEfectivoYTransferencia()
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           Buscar(f, Ana, "FC00000101", "FC00000102")
                                           f.Txt_aCobrarUsd.Text = FormatNumber(120, 2)
                                           f.Txt_aCobrar.Text = FormatNumber(120 * 36.5, 2)
                                           f.Btn_guardar.PerformClick()
                                       End Sub)
        Responder(Of Frm_FormasPago)(Sub(f) f.FLPanel_FormaPago.Controls.OfType(Of Button)().First().PerformClick())
        Responder(Of Frm_Bancos)(Sub(f) f.FLPanel_Bancos.Controls.OfType(Of Button)().First(Function(b) b.Text = "Banesco").PerformClick())
        Responder(Of Frm_PagoCred)(Sub(f)
                                       f.Btn_Efectivo.PerformClick()
                                       f.Txt_Monto.Text = FormatNumber(100 * 36.5, 2)
                                       f.Btn_Agregar.PerformClick()
                                       f.Btn_Transferencia.PerformClick()
                                       f.Txt_NroTransaccion.Text = "00123456"
                                       f.Btn_Agregar.PerformClick()
                                       f.Btn_guardar.PerformClick()
                                   End Sub)
        Opciones(Principal, Keys.F5)
        Dim cobro As String = TablaServidor("RecibosCobroLINE").Select("NFactura = 'FC00000102'")(0)("NroCobro")
        Dim lineas = TablaServidor("CobrosLINE").Select($"NroCobro = '{cobro}'")
        Assert.True(lineas.Length = 2, String.Join("|", Mensajes))
        Assert.Equal({"EFECTIVO", "TRANSFERENCIA"}, lineas.Select(Function(l) UCase(l("TipoCobro"))).OrderBy(Function(t) t))
        Assert.Equal(120D, lineas.Sum(Function(l) CDec(l("MontoUsd"))))
        Assert.Equal(0D, Saldo("FC00000101"))
        Assert.Equal(30D, Saldo("FC00000102"))
        Assert.Contains("ReciboCobro.rpt", Desde(ArchivoReportes, Antes))
    End Sub

    ' Luis owes nothing: collecting asks for an invoice; more than Ana's balance is refused.
    <Fact>
    Public Sub SinDeudaOMasQueElSaldoDanLosMensajesDelPrograma()
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           Buscar(f, Luis)
                                           f.Btn_guardar.PerformClick()
                                           Buscar(f, Ana, "FC00000102")
                                           f.Txt_aCobrarUsd.Text = FormatNumber(CDec(f.Txt_aPagarUSD.Text) + 1, 2)
                                           f.Btn_guardar.PerformClick()
                                           f.Btn_Cancelar.PerformClick()
                                       End Sub)
        Opciones(Principal, Keys.F5)
        Assert.Equal({"Debe seleccionar una factura para procesar el pago", "El monto ingresado es mayor a monto a pagar"}, Mensajes)
    End Sub

    ' Luis owes nothing: a double click on the "Sel" header of his empty list ticks nothing and raises
    ' no error (one raised is recorded among the messages).
    <Fact>
    Public Sub ElDobleClicEnSelSinFacturasNoDaError()
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           Try
                                               Buscar(f, Luis)
                                               Invocar(f.Grd_Facturas, "OnColumnHeaderMouseDoubleClick", New DataGridViewCellMouseEventArgs(f.Grd_Facturas.Columns("Sel").Index, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
                                           Catch ex As Exception
                                               Mensajes.Add(ex.GetBaseException().Message)
                                           Finally
                                               f.Btn_Cancelar.PerformClick()
                                           End Try
                                       End Sub)
        Opciones(Principal, Keys.F5)
        Assert.Empty(Mensajes)
    End Sub

    ' Marta owes 20 USD (730 Bs) and pays 300 Bs in cash: the change button gives nothing back and
    ' the collection is refused as incomplete. 500 Bs more pay it with 70 Bs over, which Frm_Vueltos
    ' offers as change and gives in cash: the invoice is paid and the change recorded.
    <Fact>
    Public Sub UnCobroCortoSeRechazaYUnoDeMasDaElVuelto()
        Dim ofrecido, quedaba As Decimal
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           Buscar(f, Marta, "FC00000104")
                                           f.Btn_guardar.PerformClick()
                                       End Sub)
        PagosFormasTests.VueltoEnEfectivo(Sub(m) ofrecido = m)
        Responder(Of Frm_PagoCred)(Sub(f)
                                       f.Btn_Efectivo.PerformClick()
                                       f.Txt_Monto.Text = FormatNumber(300, 2)
                                       f.Btn_Agregar.PerformClick()
                                       f.Btn_vuelto.PerformClick()
                                       f.Btn_guardar.PerformClick()
                                       If Not f.Visible Then Exit Sub
                                       quedaba = Saldo("FC00000104")
                                       f.Btn_Efectivo.PerformClick()
                                       f.Txt_Monto.Text = FormatNumber(500, 2)
                                       f.Btn_Agregar.PerformClick()
                                       f.Btn_guardar.PerformClick()
                                   End Sub)
        Opciones(Principal, Keys.F5)
        Assert.Equal({"Debe completar el pago"}, Mensajes)
        Assert.Equal(20D, quedaba)
        Assert.Equal(70D, ofrecido)
        Assert.Equal(0D, Saldo("FC00000104"))
        Dim cobro As String = TablaServidor("RecibosCobroLINE").Select("NFactura = 'FC00000104'").Single()("NroCobro")
        Assert.Equal(70D, TablaServidor("CobrosLINE").Select($"NroCobro = '{cobro}'").Sum(Function(l) CDec(l("MontoCambio"))))
    End Sub

    Private Function SaldoAFavor(cliente As String) As Decimal
        Return If(TablaServidor("AnticiposHIST")?.Select($"CodCliente = '{cliente}'").Sum(Function(h) CDec(h("MontoUSD"))), 0D)
    End Function

    ' Frm_CargarAnticipo (F8): the customer found, an advance of that many USD in cash saved.
    Private Sub TomarAnticipo(f As Frm_CargarAnticipo, cliente As String, usd As Decimal)
        Responder(Of Frm_Busqueda)(Sub(b) Elegir(b, "CodCliente", cliente))
        f.Btn_BuscarCliente.PerformClick()
        f.Btn_Efectivo.PerformClick()
        f.Txt_MontoUsd.Text = FormatNumber(usd, 2)
        f.Txt_MontoBs.Text = FormatNumber(usd * 36.5D, 2)
        f.Btn_Agregar.PerformClick()
        f.Btn_Guardar.PerformClick()
    End Sub

    ' Luis leaves 25 USD in advance, its receipt is printed, his statement lists it, and it is
    ' cancelled through the search of advances: his balance in favour goes up and back.
    <Fact>
    Public Sub UnAnticipoSeTomaYSeAnula()
        Dim antes As Decimal = SaldoAFavor(Luis), tomado As Decimal, movimientos As Integer
        Responder(Of Frm_CargarAnticipo)(Sub(f)
                                             TomarAnticipo(f, Luis, 25)
                                             tomado = SaldoAFavor(Luis)
                                             f.Btn_CargaAnticipo.PerformClick()
                                             Elegir(Application.OpenForms.OfType(Of Frm_Busqueda)().Last(), "CodCliente", Luis)
                                             f.Btn_EstadoCuenta.PerformClick()
                                             movimientos = Application.OpenForms.OfType(Of Frm_ListaMovSaldoCliente)().Last().Data_Auditoria.RowCount
                                             f.Btn_Anular.PerformClick()
                                             f.Btn_Salir.PerformClick()
                                         End Sub)
        Opciones(Principal, Keys.F8)
        Assert.Equal({"Anticipo guardado con exito", "Anticipo anulado"}, Mensajes)
        Assert.Equal(antes + 25, tomado)
        Assert.Equal(TablaServidor("AnticiposHIST").Select($"CodCliente = '{Luis}'").Length - 1, movimientos)
        Assert.Equal(antes, SaldoAFavor(Luis))
        Assert.Empty(TablaServidor("AnticiposHDR").Select($"CodCliente = '{Luis}' AND Anulado = 'N'"))
        Assert.Contains("ReciboAnticipo.rpt", Desde(ArchivoReportes, Antes))
    End Sub

    ' Luis found, then a blocked customer's id typed and refused: the advance then taken is still
    ' Luis's, as the screen shows, and nothing goes to the blocked customer.
    <Fact>
    Public Sub ElClienteBloqueadoNoReemplazaAlYaCargado()
        Const Bloqueado As String = "E-81234567"
        Dim antes As Decimal = SaldoAFavor(Luis), antesBloqueado As Decimal = SaldoAFavor(Bloqueado)
        Responder(Of Frm_CargarAnticipo)(Sub(f)
                                             Responder(Of Frm_Busqueda)(Sub(b) Elegir(b, "CodCliente", Luis))
                                             f.Btn_BuscarCliente.PerformClick()
                                             f.Txt_cedula.Text = Bloqueado
                                             Tecla(f.Txt_cedula, Keys.Enter)
                                             f.Btn_Efectivo.PerformClick()
                                             f.Txt_MontoUsd.Text = FormatNumber(10, 2)
                                             f.Txt_MontoBs.Text = FormatNumber(365, 2)
                                             f.Btn_Agregar.PerformClick()
                                             f.Btn_Guardar.PerformClick()
                                             f.Btn_Salir.PerformClick()
                                         End Sub)
        Opciones(Principal, Keys.F8)
        Assert.Equal({"El cliente se encuetra bloqueado, no se permiten Transacciones al cliente seleccionado", "Anticipo guardado con exito"}, Mensajes)
        Assert.Equal(antes + 10, SaldoAFavor(Luis))
        Assert.Equal(antesBloqueado, SaldoAFavor(Bloqueado))
    End Sub

    ' Ana leaves 20 EUR in cash as an advance (notes counted in Frm_EfectivoOM_Anticipo): its line
    ' takes the register's euro cash method and account, not the dollars'.
    <Fact>
    Public Sub UnAnticipoEnEurosTomaElEfectivoEnEuros()
        Responder(Of Frm_EfectivoOM_Anticipo)(Sub(om)
                                                  om.Btn_EuroM.PerformClick()
                                                  om.Txt_Montous.Text = FormatNumber(20, 2)
                                                  Invocar(om, "Txt_Montous_KeyDown", om.Txt_Montous, New KeyEventArgs(Keys.Enter))
                                                  om.Btn_e20.PerformClick()
                                                  om.Btn_Aceptar.PerformClick()
                                              End Sub)
        Responder(Of Frm_EfectivoOMSeriales)(Sub(e)
                                                 e.Txt_serial.Text = "EB20202020"
                                                 e.Btn_Agregar.PerformClick()
                                                 e.Btn_Aceptar.PerformClick()
                                             End Sub)
        Responder(Of Frm_CargarAnticipo)(Sub(f)
                                             Responder(Of Frm_Busqueda)(Sub(b) Elegir(b, "CodCliente", Ana))
                                             f.Btn_BuscarCliente.PerformClick()
                                             f.Btn_EfectivoOM.PerformClick()
                                             f.Btn_Guardar.PerformClick()
                                             f.Btn_Salir.PerformClick()
                                         End Sub)
        Opciones(Principal, Keys.F8)
        Assert.Equal({"Anticipo guardado con exito"}, Mensajes)
        Dim doc As String = TablaServidor("AnticiposHDR").Select($"CodCliente = '{Ana}'").Last()("NroDoc")
        Dim linea As DataRow = TablaServidor("AnticiposLINE").Select($"NroDoc = '{doc}'").Single()
        Assert.Equal({"Efectivo OM", "EUR", "EFEUR", "110103"}, {linea("TipoCobro"), linea("CodMoneda"), linea("CodFPago"), linea("CuentaSAP")}.Select(Function(v) CStr(v)))
    End Sub

    ' Carla leaves 60 USD in advance and later pays her 40 USD invoice with it (Frm_PagoCred's
    ' "Anticipo Cliente", Frm_PagoAnticipoCliente): 20 USD stay in her favour.
    <Fact>
    Public Sub ElAnticipoPagaUnaFacturaPosterior()
        Dim antes As Decimal = SaldoAFavor(Carla)
        Responder(Of Frm_CargarAnticipo)(Sub(f)
                                             TomarAnticipo(f, Carla, 60)
                                             f.Btn_Salir.PerformClick()
                                         End Sub)
        Opciones(Principal, Keys.F8)
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           Buscar(f, Carla, "FC00000103")
                                           f.Btn_guardar.PerformClick()
                                       End Sub)
        Responder(Of Frm_PagoAnticipoCliente)(Sub(a) a.Btn_Aceptar.PerformClick())
        Responder(Of Frm_PagoCred)(Sub(f)
                                       f.Btn_PagoNotaCredito.PerformClick()
                                       f.Btn_guardar.PerformClick()
                                   End Sub)
        Opciones(Principal, Keys.F5)
        Assert.Equal(0D, Saldo("FC00000103"))
        Assert.Equal(antes + 20, SaldoAFavor(Carla))
        Assert.Equal("Anticipo Cliente", TablaServidor("CobrosLINE").Select("NFactura = 'FC00000103'")(0)("TipoCobro"))
    End Sub

    ' Marta's new 10 USD invoice (365 Bs) is collected through the MegaSoft terminal with 10 Bs more:
    ' the 10 Bs charged over it are the change Frm_Vueltos gives back.
    <Fact>
    Public Sub LoQueMegaSoftCobraDeMasEsVuelto()
        Const Doc As String = "FC00000106"
        Dim ofrecido As Decimal
        IniciarPasarelas()
        CambiarServidor(Sub(ds)
                            Dim t As DataTable = ds.Tables("FacturasCredito"), r As DataRow = t.NewRow()
                            r.ItemArray = t.Select("NumDoc = 'FC00000105'")(0).ItemArray
                            r("NumDoc") = Doc : r("NumTicketFiscal") = "00000106" : r("NumRefCredito") = "CR-0106"
                            r("Total") = 365D : r("TotalUSD") = 10D : r("MontoSinAplicarUSD") = 10D
                            t.Rows.Add(r)
                        End Sub)
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           Buscar(f, Marta, Doc)
                                           f.Btn_guardar.PerformClick()
                                       End Sub)
        PagosFormasTests.VueltoEnEfectivo(Sub(m) ofrecido = m)
        Responder(Of Frm_PagoCred)(Sub(f)
                                       f.Btn_MegaSoft.PerformClick()
                                       f.Txt_Monto.Text = FormatNumber(CDec(f.Txt_Restan.Text) + 10, 2)
                                       f.Btn_Agregar.PerformClick()
                                       f.Btn_guardar.PerformClick()
                                   End Sub)
        EVSAZA.Globales.ms.MerchantConectado = True
        Opciones(Principal, Keys.F5)
        EVSAZA.Globales.ms.MerchantConectado = False
        Assert.True(ofrecido = 10D, String.Join("|", Mensajes))
        Assert.Equal(0D, Saldo(Doc))
        Dim cobro As String = TablaServidor("RecibosCobroLINE").Select($"NFactura = '{Doc}'").Single()("NroCobro")
        Assert.Equal(10D, TablaServidor("CobrosLINE").Select($"NroCobro = '{cobro}'").Sum(Function(l) CDec(l("MontoCambio"))))
    End Sub

    ' A new 10 USD invoice of Marta's (a copy of FC00000105) is collected with a new credit note of
    ' hers and cash; the action (if any) runs before the collection is saved.
    Private Sub CobrarConNota(doc As String, nota As String, antesDeGuardar As Action)
        CambiarServidor(Sub(ds)
                            PagosSaldosTests.NotaNueva(ds, nota)("CodCliente") = Marta
                            Dim t As DataTable = ds.Tables("FacturasCredito"), r As DataRow = t.NewRow()
                            r.ItemArray = t.Select("NumDoc = 'FC00000105'")(0).ItemArray
                            r("NumDoc") = doc : r("NumTicketFiscal") = doc.Substring(2) : r("NumRefCredito") = "CR-" & doc.Substring(6) : r("MontoSinAplicarUSD") = 10D
                            t.Rows.Add(r)
                        End Sub)
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = False
        Responder(Of Frm_CobroFactura)(Sub(f)
                                           Buscar(f, Marta, doc)
                                           f.Btn_guardar.PerformClick()
                                       End Sub)
        Responder(Of Frm_PagoCred)(Sub(f)
                                       Responder(Of Frm_Busqueda)(Sub(b) Elegir(b, "NumNota", nota))
                                       f.Btn_PagoNotaCredito.PerformClick()
                                       f.Btn_Agregar.PerformClick()
                                       f.Btn_Efectivo.PerformClick()
                                       f.Btn_Agregar.PerformClick()
                                       antesDeGuardar?.Invoke()
                                       f.Btn_guardar.PerformClick()
                                   End Sub)
        Opciones(Principal, Keys.F5)
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = True
        Assert.Equal(0D, Saldo(doc))
    End Sub

    ' The note applied elsewhere before the collection is saved: the collection is saved and the
    ' cashier is told that the note could not be marked as applied.
    <Fact>
    Public Sub LaNotaDeCreditoQueNoSeMarcaAplicadaEnElCobroSeAvisa()
        CobrarConNota("FC00000107", "NC01-00003102", Sub() CambiarServidor(Sub(ds) ds.Tables("NotaCreditoHDR").Select("NumNota = 'NC01-00003102'")(0)("Aplicado") = True))
        Assert.Contains(Mensajes, Function(m) m.StartsWith("La nota de crédito NC01-00003102 "))
    End Sub

    ' The note that pays the collection is marked applied on the server.
    <Fact>
    Public Sub LaNotaDeCreditoQuePagaUnCobroQuedaAplicada()
        CobrarConNota("FC00000108", "NC01-00003103", Nothing)
        Assert.True(TablaServidor("NotaCreditoHDR").Select("NumNota = 'NC01-00003103'")(0)("Aplicado"), String.Join("|", Mensajes))
    End Sub
End Class
