' Credit and debit notes: from Frm_Opciones (Frm_Main F7), against the register's invoices.
Public Class NotasTests
    Private Shared Principal As Frm_Main
    Private Shared Fallo As Exception
    Private Shared Abiertas As Frm_Opciones

    Public Sub New()
        Limpiar()
    End Sub

    Private Shared Sub Caja()
        Principal = IniciarCaja()
    End Sub

    ' A key as the form or control receives it; text typed and Enter.
    Private Shared Sub Tecla(c As Control, k As Keys)
        Invocar(c, "OnKeyDown", New KeyEventArgs(k))
    End Sub
    Private Shared Sub Escribir(c As Control, texto As String)
        c.Text = texto
        Tecla(c, Keys.Enter)
    End Sub

    ' An answer for the next modal form of type T; its failure is kept for EnCaja.
    Private Shared Sub Luego(Of T As Form)(accion As Action(Of T))
        Responder(Of T)(Sub(f)
            Try
                accion(f)
            Catch ex As Exception
                If Fallo Is Nothing Then Fallo = ex
            End Try
        End Sub)
    End Sub

    Private Shared Sub Autorizar()
        Responder(Of Frm_Autorizacion)(Sub(a)
            a.Txt_con.Text = "9999"
            a.Btn_Aceptar.PerformClick()
        End Sub)
    End Sub

    ' A job of Frm_Opciones (its key), authorised by the supervisor, done on the note's form T.
    ' Frm_Opciones is closed after it and let go: under Mono a closed dialog keeps its handle
    ' (Created), and Frm_Main's next F7 would only bring it to the front.
    Private Shared Sub Abrir(Of T As Form)(k As Keys, accion As Action(Of T))
        Luego(Of Frm_Opciones)(Sub(o)
            Abiertas = o
            Tecla(o, k)
            o.Close()
        End Sub)
        Autorizar()
        Luego(Of T)(accion)
        Tecla(Principal, Keys.F7)
        Abiertas?.Dispose()
    End Sub

    ' Runs jobs on the UI thread in the store's locale (set before, as the forms' answers keep the
    ' locale they start in), with the register's printer model set to the one given, and puts the
    ' model and locale back afterwards.
    Private Shared Sub EnCaja(modelo As String, accion As Action)
        Dim cultura As Globalization.CultureInfo = Nothing
        EnUi(Sub()
            cultura = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("es-VE")
        End Sub)
        Try
            EnUi(Sub()
                Dim antes As String = Globales.ConfigCaja.ModeloImpresora
                Globales.ConfigCaja.ModeloImpresora = modelo
                Try
                    accion()
                Finally
                    Globales.ConfigCaja.ModeloImpresora = antes
                End Try
            End Sub)
        Finally
            EnUi(Sub() Threading.Thread.CurrentThread.CurrentCulture = cultura)
        End Try
        Dim f As Exception = Fallo
        Fallo = Nothing
        If f IsNot Nothing Then Throw New Exception(f.Message & " | " & String.Join("|", Mensajes), f)
    End Sub

    ' The invoice typed in a credit note's box, picked in Frm_Busqueda (shown modeless), or none
    ' when the search finds nothing.
    Private Shared Sub ElegirFactura(caja As TextBox, numero As String)
        Escribir(caja, numero)
        Elegir(Application.OpenForms.OfType(Of Frm_Busqueda)().Last())
    End Sub
    Private Shared Sub Elegir(b As Frm_Busqueda)
        If b.Grd_Busqueda.RowCount > 0 Then b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows(0).Cells("NomCliente")
        b.Btn_Aceptar.PerformClick()
        If b.Visible Then b.Close()
    End Sub

    ' The same for a debit note, whose Frm_Busqueda is modal.
    Private Shared Sub ElegirFacturaND(nd As Frm_NotaDebito, numero As String)
        Luego(Of Frm_Busqueda)(AddressOf Elegir)
        Escribir(nd.txt_factura, numero)
    End Sub

    ' The number typed in Frm_SelcNumCorrelativo (shown modeless) for a manual note.
    Private Shared Sub Numerar(numero As String)
        Dim f As Frm_SelcNumCorrelativo = Application.OpenForms.OfType(Of Frm_SelcNumCorrelativo)().Last()
        f.txt_filtro.Text = numero
        f.Btn_Aceptar.PerformClick()
    End Sub

    ' A row of a stand-in table, and how many a table holds (0 while it doesn't exist).
    Private Shared Function Fila(tabla As String, filtro As String) As DataRow
        Return TablaServidor(tabla).Select(filtro).FirstOrDefault()
    End Function
    Private Shared Function Cuenta(tabla As String, filtro As String) As Integer
        Dim t As DataTable = TablaServidor(tabla)
        Return If(t Is Nothing, 0, t.Select(filtro).Length)
    End Function
    Private Shared Function Correlativo(columna As String) As String
        Return Fila("CajaCorrelativos", "CodCaja = '01'")(columna)
    End Function
    Friend Shared Function Stock(articulo As String) As Decimal
        Return Fila("Existencias", $"CodArticulo = '{articulo}'")("Existencia")
    End Function

    ' A partial credit note for two of the invoice's lines, one raised to two pieces (a quantity
    ' above what is left is refused in Frm_Monto), the refund declined, printed on the report
    ' printer: the note with its number, the pieces returned to the invoice, its balance, the stock
    ' and the next number are in the stand-in.
    <Fact>
    Public Sub UnaNotaDeCreditoParcialDevuelveLasLineasAlInventario()
        Caja()
        Dim numero As String = Correlativo("NumActualNCPOS")
        Dim antes As Decimal() = {Stock("A0001"), Stock("A0003")}
        Dim impreso As Long = Largo(ArchivoReportes)
        Dim monto As String = ""
        EnCaja("PrinterX", Sub()
            Responder(Of FrmMensaje_AceptarCancelar)(Sub(m) m.Btn_Cancelar.PerformClick())
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 0
                ElegirFactura(nc.txt_factura, "901")
                Escribir(nc.txt_barra, "A0001")
                Escribir(nc.txt_barra, "A0003")
                Autorizar()
                Luego(Of Frm_Monto)(Sub(m)
                    m.txt_filtro.Text = "5"
                    m.Btn_Aceptar.PerformClick()
                    monto = m.Etiqueta.Text
                    m.txt_filtro.Text = "2"
                    m.Btn_Aceptar.PerformClick()
                End Sub)
                nc.grd_articulos.CurrentCell = nc.grd_articulos.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("CodArticulo").Value = "A0001").Cells("Cantidad")
                Tecla(nc.grd_articulos, Keys.Enter)
                Tecla(nc, Keys.F2)
            End Sub)
        End Sub)
        Assert.Equal("No puede devolver una cantidad mayor a la facturada", monto)
        Dim nota As DataRow = Fila("NotaCreditoHDR", $"NumNota = '{numero}'")
        Assert.True(nota IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal("F01-00000901", nota("FacturaAfectada"))
        Assert.Equal(Math.Round(2 * 43.8D * 1.16D + 127.75D * 1.16D, 2), Math.Round(CDec(nota("Total")), 2))
        Assert.Equal(2D, CDec(Fila("NotaCreditoLINE", $"NumNota = '{numero}' AND CodArticulo = 'A0001'")("Cantidad")))
        Assert.Equal(1D, CDec(Fila("NotaCreditoLINE", $"NumNota = '{numero}' AND CodArticulo = 'A0003'")("Cantidad")))
        Assert.NotEqual(numero, Correlativo("NumActualNCPOS"))
        Assert.Equal({antes(0) + 2, antes(1) + 1}, {Stock("A0001"), Stock("A0003")})
        Assert.Equal(2D, CDec(Fila("FacturaLINE", "NumFactura = 'F01-00000901' AND NumLineas = 1")("CantidadPiezasDevueltas")))
        Dim factura As DataRow = Fila("FacturaHDR", "NumFactura = 'F01-00000901'")
        Assert.Equal(CDec(factura("Total")) - CDec(nota("Total")), CDec(factura("SaldoFinancieroDisponible")))
        Dim texto As String = Desde(ArchivoReportes, impreso)
        Assert.Contains("NotaCredito.rpt", texto)
        Assert.Contains(numero, texto)
    End Sub

    ' A total credit note whose money is refunded in cash (VerificarReintegro, Frm_Reintegro),
    ' printed on the register's VMAX fiscal printer: every line goes back, with its lot, the refund
    ' is saved with the note, and the printer's log holds the credit note.
    <Fact>
    Public Sub UnaNotaDeCreditoTotalReintegraElDineroYSeImprimeEnLaFiscal()
        Caja()
        Dim numero As String = Correlativo("NumActualNCPOS")
        Dim impreso As Long = Largo(RegistroImpresoras)
        EnCaja("VMAX", Sub()
            Globales.ConfigCaja.PuertoImpresora = Path.GetTempFileName()
            Luego(Of Frm_Reintegro)(Sub(r)
                r.Btn_Efectivo.PerformClick()
                r.Btn_Agregar.PerformClick()
                r.Btn_Aceptar.PerformClick()
            End Sub)
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 1
                ElegirFactura(nc.txt_factura, "902")
                Tecla(nc, Keys.F2)
            End Sub)
        End Sub)
        Dim nota As DataRow = Fila("NotaCreditoHDR", $"NumNota = '{numero}'")
        Assert.True(nota IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal("TOTAL", nota("TipoNotaCredito"))
        Assert.True(CBool(nota("Devuelto")))
        Assert.Equal(3, Cuenta("NotaCreditoLINE", $"NumNota = '{numero}'"))
        Assert.Equal(0, Cuenta("FacturaLINE", "NumFactura = 'F01-00000902' AND Devolucion = false"))
        Assert.True(CBool(Fila("FacturaLOTES", "NumFactura = 'F01-00000902' AND Lote = 'L-2612'")("Devuelto")))
        Assert.Equal(Math.Round(CDec(nota("Total")), 2), CDec(Fila("ReintegrosHDR", $"NumNotaCredito = '{numero}'")("Monto")))
        Assert.Contains("VMAX", Desde(RegistroImpresoras, impreso))
    End Sub

    ' A credit note printed through the Factory HKA library (ImpresionHKA_DotNET) with an item at
    ' the fiscal printer's reduced rate (PorcImp_R, 8 in the seed): the item goes out on the reduced
    ' rate's tax code (d2), its discount right after it.
    <Fact>
    Public Sub LaNotaDeCreditoEnLaHKAImprimeElArticuloConLaTasaReducida()
        Caja()
        Dim puerto As String = RegistroImpresoras & ".puerto", impreso As Long = Largo(RegistroImpresoras)
        File.WriteAllText(puerto, "")
        Dim datos As New DataSet, hdr As DataTable = datos.Tables.Add(), lin As DataTable = datos.Tables.Add()
        For Each c In {"CodCliente", "NomCliente", "NumFactFiscalAfectada", "SerialImpresoraFiscalAfectada", "NombreVendedorPOS", "NumNota"} : hdr.Columns.Add(c) : Next
        hdr.Columns.Add("FechaFactura", GetType(Date))
        hdr.Rows.Add("V12345678", "Cliente", "00000901", "Z1A0000001", "Cajero", "00000099", Today)
        For Each c In {"CodArticulo", "CodBarra", "Descripcion"} : lin.Columns.Add(c) : Next
        For Each c In {"Cantidad", "Precio", "PorcImpuesto", "MontoDescuento"} : lin.Columns.Add(c, GetType(Decimal)) : Next
        lin.Rows.Add("A0001", "7591234000011", "Harina", 1D, 10D, 16D, 0D)
        lin.Rows.Add("A0009", "7591234000099", "Pan reducido", 2D, 5D, 8D, 1D)
        EnCaja("Factory HKA", Sub()
            EVSAZA.My.MyProject.Forms.Frm_NotaCredito.Txt_IGTF.Text = "0"
            ImpresionHKA_DotNET.AbrirpuertoFHKA(puerto)
            ImpresionHKA_DotNET.ImprimirNotaCreditoFHKA(datos)
            ImpresionHKA_DotNET.CerrarpuertoFHKA()
            EVSAZA.My.MyProject.Forms.Frm_NotaCredito = Nothing
        End Sub)
        Dim comandos As List(Of String) = Desde(RegistroImpresoras, impreso).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(l) l.Split(vbTab(0)).Last()).ToList()
        Dim linea As Integer = comandos.FindIndex(Function(c) c.StartsWith("d2") AndAlso c.EndsWith("Pan reducido"))
        Assert.True(linea > 0 AndAlso comandos(linea + 1).StartsWith("GM-*"), String.Join("|", comandos))
    End Sub

    ' A total credit note on a sale, refunded with a 5 EUR note (Frm_ReintegroEfectivoOM) and the
    ' rest in cash: the euro line holds what the note is worth at the invoice's euro rate, not the
    ' whole refund.
    <Fact>
    Public Sub ElReintegroEnEurosLlevaLoQueValeElBillete()
        Caja()
        Dim numero As String = Correlativo("NumActualNCPOS")
        Dim factura As String = Vender("A0004")
        EnCaja("VMAX", Sub()
            Globales.ConfigCaja.PuertoImpresora = Path.GetTempFileName()
            Luego(Of Frm_ReintegroEfectivoOM)(Sub(om)
                om.Btn_EuroM.PerformClick()
                om.Btn_e5.PerformClick()
                om.Btn_Aceptar.PerformClick()
            End Sub)
            Luego(Of Frm_Reintegro)(Sub(r)
                r.Btn_EfectivoOM.PerformClick()
                r.Btn_Efectivo.PerformClick()
                r.Btn_Agregar.PerformClick()
                r.Btn_Aceptar.PerformClick()
            End Sub)
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 1
                ElegirFactura(nc.txt_factura, factura)
                Tecla(nc, Keys.F2)
            End Sub)
        End Sub)
        Dim reintegro As DataRow = Fila("ReintegrosHDR", $"NumNotaCredito = '{numero}'")
        Assert.True(reintegro IsNot Nothing, String.Join("|", Mensajes))
        Dim euros As DataRow = Fila("ReintegrosLINE", $"NroReintegro = '{reintegro("NroReintegro")}' AND CodMoneda = 'EUR'")
        Assert.True(euros IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal(5D, CDec(euros("MontoOM")))
    End Sub

    ' A partial credit note for one piece of an article its invoice line sold in two lots, the first
    ' with enough left: the FIFO assignment takes the piece from that lot alone and the note is saved.
    <Fact>
    Public Sub UnaNotaDeCreditoParcialTomaElLoteDelPrimeroQueAlcanza()
        Caja()
        AceptarCajas()
        CambiarServidor(Sub(ds)
            ' Invoice 911: 902's header and its line of lots, three pieces in lots of 2 and 1.
            Dim h As DataRow = ds.Tables("FacturaHDR").NewRow(), l As DataRow = ds.Tables("FacturaLINE").NewRow()
            h.ItemArray = ds.Tables("FacturaHDR").Select("NumFactura = 'F01-00000902'")(0).ItemArray
            l.ItemArray = ds.Tables("FacturaLINE").Select("NumFactura = 'F01-00000902' AND NumLineas = 3")(0).ItemArray
            h("NumFactura") = "F01-00000911" : h("NumTicketFiscal") = "00000911"
            l("NumFactura") = "F01-00000911" : l("Cantidad") = 3 : l("CantidadPiezasDevueltas") = 0 : l("Devolucion") = False
            ds.Tables("FacturaHDR").Rows.Add(h)
            ds.Tables("FacturaLINE").Rows.Add(l)
            For Each lote In {"L-2612|2", "L-2701|1"}
                Dim r As DataRow = ds.Tables("FacturaLOTES").NewRow()
                r("NumFactura") = "F01-00000911" : r("CodCaja") = "01" : r("CodArticulo") = "A0003" : r("NroLineaFactura") = 3
                r("Lote") = lote.Split("|"c)(0) : r("Cantidad") = lote.Split("|"c)(1)
                ds.Tables("FacturaLOTES").Rows.Add(r)
            Next
        End Sub)
        Dim numero As String = Correlativo("NumActualNCPOS")
        EnCaja("PrinterX", Sub()
            Responder(Of FrmMensaje_AceptarCancelar)(Sub(m) m.Btn_Cancelar.PerformClick())
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 0
                ElegirFactura(nc.txt_factura, "911")
                Escribir(nc.txt_barra, "A0003")
                Tecla(nc, Keys.F2)
                If nc.Visible Then nc.Close()
            End Sub)
        End Sub)
        Assert.True(Fila("NotaCreditoHDR", $"NumNota = '{numero}'") IsNot Nothing, String.Join("|", Mensajes))
        Dim lotes As DataRow() = TablaServidor("NotaCreditoLOTES").Select($"NumNota = '{numero}'")
        Assert.Equal({"L-2612"}, lotes.Select(Function(r) CStr(r("Lote"))))
        Assert.Equal(1D, CDec(lotes(0)("Cantidad")))
    End Sub

    ' A partial credit note on a credit invoice of which 100 is still unpaid, for more than that
    ' and less than the part paid: the unpaid 100 is cancelled and the rest is the customer's
    ' balance in favour (refund declined).
    <Fact>
    Public Sub UnaNotaDeCreditoParcialSobreUnaFacturaACreditoDejaElExcesoAFavor()
        Caja()
        AceptarCajas()
        CambiarServidor(Sub(ds)
            ' Invoice 912: 901's header on credit with 100 unpaid, and its line of one A0003.
            Dim h As DataRow = ds.Tables("FacturaHDR").NewRow(), l As DataRow = ds.Tables("FacturaLINE").NewRow()
            h.ItemArray = ds.Tables("FacturaHDR").Select("NumFactura = 'F01-00000901'")(0).ItemArray
            l.ItemArray = ds.Tables("FacturaLINE").Select("NumFactura = 'F01-00000901' AND NumLineas = 3")(0).ItemArray
            h("NumFactura") = "F01-00000912" : h("NumTicketFiscal") = "00000912" : h("SaldoFinancieroDisponible") = DBNull.Value
            h("FacturaACredito") = True : h("MontoSinAplicar") = 100D : h("MontoSinAplicarUSD") = 100D / 36.5D
            l("NumFactura") = "F01-00000912" : l("CantidadPiezasDevueltas") = 0 : l("Devolucion") = False
            ds.Tables("FacturaHDR").Rows.Add(h)
            ds.Tables("FacturaLINE").Rows.Add(l)
        End Sub)
        Dim numero As String = Correlativo("NumActualNCPOS")
        EnCaja("PrinterX", Sub()
            Responder(Of FrmMensaje_AceptarCancelar)(Sub(m) m.Btn_Cancelar.PerformClick())
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 0
                ElegirFactura(nc.txt_factura, "912")
                Escribir(nc.txt_barra, "A0003")
                Tecla(nc, Keys.F2)
            End Sub)
        End Sub)
        Dim nota As DataRow = Fila("NotaCreditoHDR", $"NumNota = '{numero}'")
        Assert.True(nota IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal(Math.Round(127.75D * 1.16D - 100D, 2), Math.Round(CDec(nota("MontoAplicable")), 2))
    End Sub

    ' A partial credit note for an article the invoice sold on two lines, the first already
    ' returned in full by an earlier note: the scanned piece goes back on the second line.
    <Fact>
    Public Sub UnaNotaDeCreditoParcialDevuelveLaLineaQueTienePendiente()
        Caja()
        AceptarCajas()
        CambiarServidor(Sub(ds)
            ' Invoice 913: 901's header and two lines of four A0001, the first all returned.
            Dim h As DataRow = ds.Tables("FacturaHDR").NewRow()
            h.ItemArray = ds.Tables("FacturaHDR").Select("NumFactura = 'F01-00000901'")(0).ItemArray
            h("NumFactura") = "F01-00000913" : h("NumTicketFiscal") = "00000913" : h("SaldoFinancieroDisponible") = DBNull.Value
            ds.Tables("FacturaHDR").Rows.Add(h)
            For Each linea In {1, 2}
                Dim l As DataRow = ds.Tables("FacturaLINE").NewRow()
                l.ItemArray = ds.Tables("FacturaLINE").Select("NumFactura = 'F01-00000901' AND NumLineas = 1")(0).ItemArray
                l("NumFactura") = "F01-00000913" : l("NumLineas") = linea
                l("CantidadPiezasDevueltas") = If(linea = 1, 4, 0) : l("Devolucion") = (linea = 1)
                ds.Tables("FacturaLINE").Rows.Add(l)
            Next
        End Sub)
        Dim numero As String = Correlativo("NumActualNCPOS")
        EnCaja("PrinterX", Sub()
            Responder(Of FrmMensaje_AceptarCancelar)(Sub(m) m.Btn_Cancelar.PerformClick())
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 0
                ElegirFactura(nc.txt_factura, "913")
                Escribir(nc.txt_barra, "A0001")
                Tecla(nc, Keys.F2)
                If nc.Visible Then nc.Close()
            End Sub)
        End Sub)
        Assert.True(Fila("NotaCreditoHDR", $"NumNota = '{numero}'") IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal(2, CInt(Fila("NotaCreditoLINE", $"NumNota = '{numero}'")("NumLineaFacturaAfectada")))
        Assert.Equal(1D, CDec(Fila("FacturaLINE", "NumFactura = 'F01-00000913' AND NumLineas = 2")("CantidadPiezasDevueltas")))
    End Sub

    ' A sale of two articles paid in cash through Frm_Pago (Frm_Main F6, F2) and printed on the free
    ' form, saved as the payments job saves it: its invoice number.
    Private Shared Function Vender(Optional articulo As String = "A0002") As String
        Dim numero As String = ""
        EnUi(AddressOf Principal.Reiniciar)
        EnCaja("FormaLibre", Sub()
            Dim auto As Boolean = Globales.ConfigPOS.ImprimirDocAuto
            Globales.ConfigPOS.ImprimirDocAuto = False
            Escribir(Principal.txt_cedula, "12345678")
            Escribir(Principal.txt_barra, articulo)
            Escribir(Principal.txt_barra, "A0001")
            numero = Principal.Lbl_NroFactura.Text
            Responder(Of ReportsLaunch)(Sub(r) r.Close())
            Luego(Of Frm_SelcNumCorrelativo)(Sub(c) c.Btn_Aceptar.PerformClick())
            Luego(Of Frm_SelectorMonedaFormaLibre)(Sub(m)
                m.Cbo_Moneda.SelectedIndex = 1
                m.Btn_Aceptar.PerformClick()
            End Sub)
            Luego(Of Frm_Pago)(Sub(f)
                f.Btn_Efectivo.PerformClick()
                f.Btn_Agregar.PerformClick()
                Tecla(f, Keys.F2)
            End Sub)
            Tecla(Principal, Keys.F6)
            Globales.ConfigPOS.ImprimirDocAuto = auto
        End Sub)
        Return numero
    End Function

    ' A manual credit note (Ctrl+M, F12) on an invoice the payments path saved: the supervisor
    ' authorises it in Frm_Autorizacion, its number is typed in Frm_SelcNumCorrelativo, and it is
    ' saved unprinted under that number; the printer's correlative stays as it was. The sale took
    ' the article off the stock and the note puts it back.
    <Fact>
    Public Sub UnaNotaDeCreditoManualSeGuardaConElNumeroEscrito()
        Caja()
        Dim fiscal As String = Correlativo("NumActualNC")
        Dim antes As Decimal = Stock("A0002")
        Dim factura As String = Vender()
        Assert.Equal(antes - 1, Stock("A0002"))
        EnCaja("FormaLibre", Sub()
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                Tecla(nc, Keys.Control Or Keys.M)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 0
                ElegirFactura(nc.txt_factura, factura)
                Escribir(nc.txt_barra, "A0002")
                Autorizar()
                Responder(Of FrmMensaje_AceptarCancelar)(Sub(m) m.Btn_Cancelar.PerformClick())
                Tecla(nc, Keys.F12)
                Numerar("00004321")
            End Sub)
        End Sub)
        Dim nota As DataRow = Fila("NotaCreditoHDR", "NumTicketFiscal = '00004321'")
        Assert.True(nota IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal("PARCIAL MANUAL", nota("TipoNotaCredito"))
        Assert.Equal(factura, nota("FacturaAfectada"))
        Assert.Equal(fiscal, Correlativo("NumActualNC"))
        Assert.Equal(antes, Stock("A0002"))
    End Sub

    ' A credit note on a delivery note (Ctrl+N, where the store handles non-fiscal documents),
    ' saved with F9 under the non-fiscal series and printed on the register's report.
    <Fact>
    Public Sub UnaNotaDeCreditoDeNotaDeEntregaUsaLaSerieNoFiscal()
        Caja()
        Dim numero As String = Correlativo("NumNotaCreditoNF")
        Dim impreso As Long = Largo(ArchivoReportes)
        EnCaja("FormaLibre", Sub()
            Globales.ConfigPOS.ManejaDocNoFiscal = True
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                Tecla(nc, Keys.Control Or Keys.N)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 0
                ElegirFactura(nc.txt_factura, "903")
                Escribir(nc.txt_barra, "A0001")
                Responder(Of FrmMensaje_AceptarCancelar)(Sub(m) m.Btn_Cancelar.PerformClick())
                Tecla(nc, Keys.F9)
            End Sub)
        End Sub)
        Dim nota As DataRow = Fila("NotaCreditoHDR", $"NumTicketFiscal = '{numero}'")
        Assert.True(nota IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal("F01-00000903", nota("FacturaAfectada"))
        Assert.NotEqual(numero, Correlativo("NumNotaCreditoNF"))
        Assert.Contains(numero, Desde(ArchivoReportes, impreso))
    End Sub

    ' A total credit note on an invoice whose line of an IMEI article holds no IMEI, in a store that
    ' tracks them: saving asks the line's IMEI, and its search looks for the note's article among
    ' what the invoice sold.
    <Fact>
    Public Sub LaBusquedaDelImeiDeUnaNotaDeCreditoEsDeSuArticulo()
        Caja()
        AceptarCajas()
        CambiarServidor(Sub(ds)
            ' Invoice 914: 901's header and its line of A0001 as an IMEI article without its IMEI.
            Dim h As DataRow = ds.Tables("FacturaHDR").NewRow(), l As DataRow = ds.Tables("FacturaLINE").NewRow()
            h.ItemArray = ds.Tables("FacturaHDR").Select("NumFactura = 'F01-00000901'")(0).ItemArray
            l.ItemArray = ds.Tables("FacturaLINE").Select("NumFactura = 'F01-00000901' AND NumLineas = 1")(0).ItemArray
            h("NumFactura") = "F01-00000914" : h("NumTicketFiscal") = "00000914" : h("SaldoFinancieroDisponible") = DBNull.Value
            l("NumFactura") = "F01-00000914" : l("CantidadPiezasDevueltas") = 0 : l("Devolucion") = False : l("ArtIMEI") = True : l("Imei") = ""
            ds.Tables("FacturaHDR").Rows.Add(h)
            ds.Tables("FacturaLINE").Rows.Add(l)
        End Sub)
        Dim buscado As String = "", caso As String = Globales.CasoVentaArticulo
        EnCaja("PrinterX", Sub()
            Globales.ConfigPOS.VentArticIMEI = True
            Try
                Luego(Of Frm_VerificarImei)(Sub(v)
                    Luego(Of Frm_BusquedaSerial)(Sub(b)
                        buscado = $"{b.CodArticulo} {b.NumFactura} {b.ArtIMEI}"
                        b.Close()
                    End Sub)
                    Try
                        v.Btn_SearchImei.PerformClick()
                    Finally
                        v.Btn_Cancelar.PerformClick()
                    End Try
                End Sub)
                Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                    nc.Cbo_TipoNotaCredito.SelectedIndex = 1
                    ElegirFactura(nc.txt_factura, "914")
                    Tecla(nc, Keys.F2)
                    If nc.Visible Then nc.Close()
                End Sub)
            Finally
                ' Frm_Main's parameters, reloaded meanwhile, took the IMEIs into its kind of sale.
                Globales.ConfigPOS.VentArticIMEI = False
                Globales.CasoVentaArticulo = caso
            End Try
        End Sub)
        Assert.Equal("A0001 F01-00000914 True", buscado)
    End Sub

    ' A debit note for two articles charged on an invoice (Frm_Opciones Alt+H), printed on the free
    ' form with its control number: the note with its number and lines, the stock taken out and the
    ' next number are in the stand-in, and the report is printed.
    <Fact>
    Public Sub UnaNotaDeDebitoCargaArticulosALaFacturaYSeImprimeEnFormaLibre()
        Caja()
        Dim numero As String = Correlativo("NumActualNotaDebitoPOS")
        Dim antes As Decimal = Stock("A0004")
        Dim impreso As Long = Largo(ArchivoReportes)
        EnCaja("FormaLibre", Sub()
            Abrir(Of Frm_NotaDebito)(Keys.Alt Or Keys.H, Sub(nd)
                nd.Cbo_TipoNotaDebito.SelectedIndex = 0
                ElegirFacturaND(nd, "901")
                nd.Cbo_MotivosNDebito.SelectedIndex = 0
                Escribir(nd.txt_barra, "A0004")
                Escribir(nd.txt_barra, "A0001")
                Luego(Of Frm_SelcNumCorrelativo)(Sub(c) c.Btn_Aceptar.PerformClick())
                Luego(Of Frm_SelectorMonedaFormaLibre)(Sub(m)
                    m.Cbo_Moneda.SelectedIndex = 1
                    m.Btn_Aceptar.PerformClick()
                End Sub)
                Tecla(nd, Keys.F2)
            End Sub)
        End Sub)
        Dim nota As DataRow = Fila("NotaDebitoHDR", $"NumNota = '{numero}'")
        Assert.True(nota IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal("F01-00000901", nota("NumDocBase"))
        Assert.Equal(2, Cuenta("NotaDebitoLINE", $"NumNota = '{numero}'"))
        Assert.Equal(antes - 1, Stock("A0004"))
        Assert.NotEqual(numero, Correlativo("NumActualNotaDebitoPOS"))
        Dim texto As String = Desde(ArchivoReportes, impreso)
        Assert.Contains("FormaLibre_NotaDebito", texto)
        Assert.Contains(numero, texto)
    End Sub

    ' In a store that sells by units of measure, a debit note charges article A0007 by the box of
    ' 12 and by the unit (Frm_UndMedAltSelect2): its stock is checked on the two lines together,
    ' and each line is saved with its own quantity.
    <Fact>
    Public Sub UnaNotaDeDebitoConUnArticuloEnDosUnidadesGuardaCadaLinea()
        Caja()
        Dim numero As String = Correlativo("NumActualNotaDebitoPOS")
        Dim pos = EVSAZA.Globales.ConfigPOS
        pos.VentaPorUndMed = True
        pos.PreguntarUndMedAgregar = True
        Dim unidad As Action(Of String) = Sub(um) Luego(Of Frm_UndMedAltSelect2)(Sub(u)
                                                                                 u.Cbo_UndMed.SelectedValue = um
                                                                                 u.Btn_Aceptar.PerformClick()
                                                                             End Sub)
        Try
            EnCaja("FormaLibre", Sub()
                Abrir(Of Frm_NotaDebito)(Keys.Alt Or Keys.H, Sub(nd)
                    nd.Cbo_TipoNotaDebito.SelectedIndex = 0
                    ElegirFacturaND(nd, "901")
                    nd.Cbo_MotivosNDebito.SelectedIndex = 0
                    unidad("CJ12")
                    Escribir(nd.txt_barra, "A0007")
                    unidad("UND")
                    Escribir(nd.txt_barra, "A0007")
                    Luego(Of Frm_SelcNumCorrelativo)(Sub(c) c.Btn_Aceptar.PerformClick())
                    Luego(Of Frm_SelectorMonedaFormaLibre)(Sub(m)
                        m.Cbo_Moneda.SelectedIndex = 1
                        m.Btn_Aceptar.PerformClick()
                    End Sub)
                    Tecla(nd, Keys.F2)
                End Sub)
            End Sub)
        Finally
            pos.VentaPorUndMed = False
            pos.PreguntarUndMedAgregar = False
        End Try
        Dim porCaja As DataRow = Fila("NotaDebitoLINE", $"NumNota = '{numero}' AND ArtUMVenta = 'CJ12'")
        Dim porUnidad As DataRow = Fila("NotaDebitoLINE", $"NumNota = '{numero}' AND ArtUMVenta = 'UND'")
        Assert.True(porCaja IsNot Nothing AndAlso porUnidad IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal({1D, 12D, 1D, 1D}, {CDec(porCaja("Cantidad")), CDec(porCaja("TotalCantidadXUndMed")), CDec(porUnidad("Cantidad")), CDec(porUnidad("TotalCantidadXUndMed"))})
    End Sub

    ' A debit note refused on a printer model the code doesn't print it on (VMAX) leaves the
    ' form's save, clear and cancel buttons usable.
    <Fact>
    Public Sub UnaNotaDeDebitoRechazadaPorLaImpresoraDejaLosBotonesActivos()
        Caja()
        Dim botones As Boolean() = {}
        EnCaja("VMAX", Sub()
            Abrir(Of Frm_NotaDebito)(Keys.Alt Or Keys.H, Sub(nd)
                nd.Cbo_TipoNotaDebito.SelectedIndex = 0
                ElegirFacturaND(nd, "901")
                nd.Cbo_MotivosNDebito.SelectedIndex = 0
                Escribir(nd.txt_barra, "A0004")
                Tecla(nd, Keys.F2)
                botones = {nd.Btn_guardar.Enabled, nd.Btn_borrar.Enabled, nd.Btn_Cancelar.Enabled}
                nd.Close()
            End Sub)
        End Sub)
        Assert.Equal({True, True, True}, botones)
    End Sub

    ' A manual debit note (Ctrl+M, F12): authorised by the supervisor, numbered by hand and saved
    ' unprinted under that number.
    <Fact>
    Public Sub UnaNotaDeDebitoManualSeGuardaConElNumeroEscrito()
        Caja()
        EnCaja("FormaLibre", Sub()
            Abrir(Of Frm_NotaDebito)(Keys.Alt Or Keys.H, Sub(nd)
                Tecla(nd, Keys.Control Or Keys.M)
                nd.Cbo_TipoNotaDebito.SelectedIndex = 0
                ElegirFacturaND(nd, "902")
                nd.Cbo_MotivosNDebito.SelectedIndex = 0
                Escribir(nd.txt_barra, "A0002")
                Autorizar()
                Tecla(nd, Keys.F12)
                Numerar("00007654")
            End Sub)
        End Sub)
        Dim nota As DataRow = Fila("NotaDebitoHDR", "NumTicketFiscal = '00007654'")
        Assert.True(nota IsNot Nothing, String.Join("|", Mensajes))
        Assert.Equal("MANUAL", nota("TipoNota"))
        Assert.Equal("F01-00000902", nota("NumDocBase"))
    End Sub

    ' An invoice that doesn't exist leaves the notes without an invoice to add articles to, and a
    ' debit note is refused on a printer model the code refuses (VMAX): the program's messages,
    ' and nothing saved.
    <Fact>
    Public Sub SinFacturaOEnUnaImpresoraQueNoLasEmiteLasNotasNoSeGuardan()
        Caja()
        Dim debito As Integer = Cuenta("NotaDebitoHDR", "")
        EnCaja("VMAX", Sub()
            Abrir(Of Frm_NotaCredito)(Keys.F3, Sub(nc)
                nc.Cbo_TipoNotaCredito.SelectedIndex = 0
                ElegirFactura(nc.txt_factura, "999999")
                Escribir(nc.txt_barra, "A0001")
                nc.Close()
            End Sub)
            Abrir(Of Frm_NotaDebito)(Keys.Alt Or Keys.H, Sub(nd)
                nd.Cbo_TipoNotaDebito.SelectedIndex = 0
                ElegirFacturaND(nd, "999999")
                Escribir(nd.txt_barra, "A0001")
                ElegirFacturaND(nd, "901")
                nd.Cbo_MotivosNDebito.SelectedIndex = 0
                Escribir(nd.txt_barra, "A0004")
                Tecla(nd, Keys.F2)
                nd.Close()
            End Sub)
        End Sub)
        Assert.Equal({"Debe de seleccionar una factura", "Debe de seleccionar una factura", "Esta opción no se encuentra disponible para esta impresora"}, Mensajes.Where(Function(m) Not m.StartsWith("¿")))
        Assert.Equal(debito, Cuenta("NotaDebitoHDR", ""))
    End Sub
End Class
