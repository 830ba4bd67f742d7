' Reprints of documents made in the same run: an invoice sold and paid in Frm_Pago and a
' delivery order saved from the options, reprinted from Frm_Opciones F7 (Frm_Reimprimir) on a fiscal
' printer and the report printers, and a collection receipt (Alt+E); the printer log and the report
' print file show them again.
Public Class ReimpresionTests
    Implements IDisposable
    Private ReadOnly P As Frm_Main, Antes As Boolean = ConfigPOS.BusquedaEspecificaReimpresion

    Public Sub New()
        Limpiar()
        IniciarImpresoras()
        P = IniciarCaja()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
    End Sub

    ' The settings the options were given are put back, and the register's printer model.
    Public Sub Dispose() Implements IDisposable.Dispose
        ConfigPOS.BusquedaEspecificaReimpresion = Antes
        Modelo("FormaLibre")
    End Sub

    ' The register's printer model, as Frm_Main.Correlativo sets it.
    Private Shared Sub Modelo(nombre As String)
        ConfigCaja.ModeloImpresora = nombre
        ConfigCaja.PuertoImpresora = "COM1"
    End Sub

    ' A key of Frm_Opciones (Frm_Main F7, built afresh), the supervisor authorising it; the form it
    ' opens is answered by the action.
    Private Sub Opcion(Of T As Form)(tecla As Keys, accion As Action(Of T))
        Responder(Of Frm_Autorizacion)(Sub(a)
                                           a.Txt_con.Text = "9999"
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
        Responder(Of T)(accion)
        Responder(Of Frm_Opciones)(Sub(o)
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(tecla))
                                       Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.Escape))
                                   End Sub)
        ' The list of documents, not the search by number (a sale loads the store's settings again).
        ConfigPOS.BusquedaEspecificaReimpresion = False
        EnUi(Sub()
                 EVSAZA.My.MyProject.Forms.Frm_Opciones = Nothing
                 Invocar(P, "Frm_Main_KeyDown", P, New KeyEventArgs(Keys.F7))
             End Sub)
    End Sub

    ' The document of a kind that the filter (fiscal number or RIF) finds first, reprinted (F7 in the options).
    Private Sub Reimprimir(tipo As String, filtro As String)
        Opcion(Of Frm_Reimprimir)(Keys.F7, Sub(r)
                                               r.Cbo_TipoDoc.SelectedValue = tipo
                                               r.Txt_Filtro.Text = filtro
                                               r.Btn_Reimprimir.PerformClick()
                                               If Not r.IsDisposed Then r.Btn_Cancelar.PerformClick()
                                           End Sub)
    End Sub

    ' The printout holds each text (amounts in either decimal mark).
    Private Shared Sub Tiene(salida As String, ParamArray textos() As String)
        For Each t In textos
            Assert.True(salida.Replace(",", ".").Contains(t.Replace(",", ".")), t & " / " & String.Join("|", Mensajes) & vbLf & salida)
        Next
    End Sub

    ' A sale of flour paid in cash and saved with F2 (Frm_Main F6) on a fiscal printer, and a delivery
    ' order of two articles (options Alt+K): the fiscal printer's copy and the reports of the reprints
    ' hold their own lines and totals.
    <Fact>
    Public Sub LosDocumentosHechosSeReimprimenConSusLineasYTotales()
        Modelo("Desarrollos PNP")
        Dim numero = P.Lbl_NroFactura.Text
        EnUi(Sub()
                 P.txt_cedula.Text = "12345678"
                 Invocar(P, "Txt_cedula_KeyDown", P.txt_cedula, New KeyEventArgs(Keys.Enter))
                 P.txt_barra.Text = "7591234500011"
                 Invocar(P, "Txt_barra_KeyDown", P.txt_barra, New KeyEventArgs(Keys.Enter))
                 Responder(Of Frm_Pago)(Sub(f)
                                            f.Btn_Efectivo.PerformClick()
                                            f.Btn_Agregar.PerformClick()
                                            Invocar(f, "Frm_Pago_KeyDown", f, New KeyEventArgs(Keys.F2))
                                            If Not f.IsDisposed AndAlso f.Visible Then f.Btn_Cancelar.PerformClick()
                                        End Sub)
                 Invocar(P, "Frm_Main_KeyDown", P, New KeyEventArgs(Keys.F6))
             End Sub)
        Dim hdr = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'").Single()
        Dim fiscal = CStr(hdr("NumTicketFiscal")), total = CDec(hdr("Total")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)

        Dim entregada = "", log = Largo(RegistroImpresoras), rep = Largo(ArchivoReportes)
        Modelo("Desarrollos PNP") ' as the store's settings loaded after the sale put it back
        Reimprimir("FACT", fiscal)
        Modelo("PrinterX")
        Reimprimir("FACT", fiscal)
        Dim copias = {Desde(RegistroImpresoras, log), Desde(ArchivoReportes, rep)}
        Modelo("FormaLibre")
        Opcion(Of Frm_NotaDeEntrega)(Keys.Alt Or Keys.K, Sub(n)
                                                              entregada = n.Lbl_NroEntrega.Text
                                                              n.Txt_cedula.Text = "20111222"
                                                              Invocar(n, "Txt_cedula_KeyDown", n.Txt_cedula, New KeyEventArgs(Keys.Enter))
                                                              For Each b In {"7591234500011", "7591234500028"}
                                                                  n.txt_barra.Text = b
                                                                  Invocar(n, "txt_barra_KeyDown", n.txt_barra, New KeyEventArgs(Keys.Enter))
                                                              Next
                                                              Responder(Of Frm_SelcNumCorrelativo)(Sub(s) s.Btn_Aceptar.PerformClick())
                                                              Invocar(n, "Frm_NotaDeEntrega_KeyDown", n, New KeyEventArgs(Keys.F2))
                                                              Invocar(n, "Frm_NotaDeEntrega_KeyDown", n, New KeyEventArgs(Keys.Escape))
                                                          End Sub)
        Dim ne = TablaServidor("OrdenEntregaHDR").Select($"NumFactura = '{entregada}'").Single()
        Dim repEntrega = Largo(ArchivoReportes)
        Reimprimir("NE", CStr(ne("NumTicketFiscal")))

        Dim totalNE = CDec(ne("Total")).ToString("0.00", Globalization.CultureInfo.InvariantCulture)
        Tiene(copias(0), "PNP" & vbTab & "copia", "Harina de ma", "Nro Doc POS: " & numero, "Efectivo: " & total)
        Tiene(copias(1), "Factura.rpt", "Documento = COPIA", numero, "Harina de ma", total)
        Tiene(Desde(ArchivoReportes, repEntrega), "FormaLibre_NotaEntrega", "Documento = COPIA", entregada, "Harina de ma", "Arroz blanco", totalNE)
    End Sub

    ' A credit invoice collected in cash (options F5: Frm_CobroFactura, Frm_PagoCred) and the receipt
    ' reprinted (options Alt+E): the report holds the receipt, the invoice it paid and the amount.
    <Fact>
    Public Sub ElReciboDeUnCobroSeReimprime()
        Opcion(Of Frm_CobroFactura)(Keys.F5, Sub(f)
                                                 Responder(Of Frm_Busqueda)(Sub(b)
                                                                                b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("CodCliente").Value) = "V-20777888").Cells("CodCliente")
                                                                                b.Btn_Aceptar.PerformClick()
                                                                            End Sub)
                                                 Responder(Of Frm_PagoCred)(Sub(c)
                                                                                c.Btn_Efectivo.PerformClick()
                                                                                c.Btn_Agregar.PerformClick()
                                                                                c.Btn_guardar.PerformClick()
                                                                            End Sub)
                                                 f.Btn_Buscar.PerformClick()
                                                 Dim d = f.Grd_Facturas.Rows.Cast(Of DataGridViewRow)().First(Function(x) CStr(x.Cells("NumDoc").Value) = "FC00000170")
                                                 d.Cells("Sel").Value = True
                                                 Invocar(f, "SeleccionarLinea", f.Grd_Facturas, New DataGridViewCellEventArgs(d.Cells("Sel").ColumnIndex, d.Index))
                                                 f.Btn_guardar.PerformClick()
                                             End Sub)
        Dim recibo = TablaServidor("RecibosCobroLINE").Select("NFactura = 'FC00000170'").Single()("NroRecibo").ToString()
        Dim antes = Largo(ArchivoReportes)
        Opcion(Of Frm_ReimprimirReciboCobro)(Keys.Alt Or Keys.E, Sub(r)
                                                                     r.txt_filtro.Text = recibo
                                                                     r.Btn_guardar.PerformClick()
                                                                     If Not r.IsDisposed Then r.Btn_Cancelar.PerformClick()
                                                                 End Sub)
        Tiene(Desde(ArchivoReportes, antes), "ReciboCobro.rpt", recibo, "FC00000170", "40.00")
    End Sub
End Class
