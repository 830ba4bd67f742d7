' Collecting credit invoices and customers' advances, from Frm_Opciones (Frm_Main F7) (issue 15).
Public Class CobrosTests
    Private Const Ana As String = "V-20111222", Luis As String = "V-20333444"
    Private ReadOnly Impresion As String = Path.Combine(Path.GetTempPath(), "evsaza-cobros-" & Process.GetCurrentProcess().Id & ".txt")
    Private ReadOnly Principal As Frm_Main

    ' The program reads and writes amounts in the store's locale (es-VE); the store works with credit
    ' invoices and balances in favour.
    Public Sub New()
        Limpiar()
        EnUi(Sub() Threading.Thread.CurrentThread.CurrentCulture = Globalization.CultureInfo.GetCultureInfo("es-VE"))
        Principal = IniciarCaja()
        Limpiar()
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaFacturacionACredito = True
        EVSAZA.Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = True
        Environment.SetEnvironmentVariable("EVSAZA_PRINT_FILE", Impresion)
        File.Delete(Impresion)
    End Sub

    ' Frm_Main F7 opens the options, and the key opens the job.
    Private Sub Opciones(k As Keys)
        Responder(Of Frm_Opciones)(Sub(f) Tecla(f, k))
        EnUi(Sub() Tecla(Principal, Keys.F7))
    End Sub

    Private Sub Tecla(c As Control, k As Keys)
        Invocar(c, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ' The search form's row whose column holds the value, accepted.
    Private Sub Elegir(b As Frm_Busqueda, columna As String, valor As String)
        b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(columna).Value) = valor).Cells(columna)
        b.Btn_Aceptar.PerformClick()
    End Sub

    ' The customer found through the search, and its documents ticked as a click on "Sel" does.
    Private Sub Buscar(f As Frm_CobroFactura, cliente As String, ParamArray docs() As String)
        Responder(Of Frm_Busqueda)(Sub(b) Elegir(b, "CodCliente", cliente))
        f.Btn_Buscar.PerformClick()
        For Each r As DataGridViewRow In f.Grd_Facturas.Rows
            If Not docs.Contains(CStr(r.Cells("NumDoc").Value)) Then Continue For
            r.Cells("Sel").Value = True
            Invocar(f, "SeleccionarLinea", f.Grd_Facturas, New DataGridViewCellEventArgs(r.Cells("Sel").ColumnIndex, r.Index))
        Next
    End Sub

    Private Function Saldo(doc As String) As Decimal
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
        Opciones(Keys.F5)
        Dim cobro As String = TablaServidor("RecibosCobroLINE").Select("NFactura = 'FC00000102'")(0)("NroCobro")
        Dim lineas = TablaServidor("CobrosLINE").Select($"NroCobro = '{cobro}'")
        Assert.True(lineas.Length = 2, String.Join("|", Mensajes))
        Assert.Equal({"EFECTIVO", "TRANSFERENCIA"}, lineas.Select(Function(l) UCase(l("TipoCobro"))).OrderBy(Function(t) t))
        Assert.Equal(120D, lineas.Sum(Function(l) CDec(l("MontoUsd"))))
        Assert.Equal(0D, Saldo("FC00000101"))
        Assert.Equal(30D, Saldo("FC00000102"))
        Assert.Contains("ReciboCobro.rpt", File.ReadAllText(Impresion))
    End Sub
End Class
