' Delivery orders, quotes, the invoices made from them and withholding vouchers; the
' import of the ERP's orders and quotes.
Public Class DocumentosTests
    Implements IDisposable
    Private Cultura As Globalization.CultureInfo

    ' The program reads and writes amounts in the store's locale (es-VE), as start.sh runs it; the
    ' other tests get their locale back.
    Public Sub New()
        Limpiar()
        AceptarCajas()
        EnUi(Sub()
                 Cultura = Threading.Thread.CurrentThread.CurrentCulture
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
             End Sub)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        EnUi(Sub() Threading.Thread.CurrentThread.CurrentCulture = Cultura)
    End Sub

    Private Shared Sub Tecla(f As Form, manejador As String, k As Keys, Optional control As Control = Nothing)
        Invocar(f, manejador, If(control, f), New KeyEventArgs(k))
    End Sub

    ' Frm_Opciones as Frm_Main's F7 opens it, with its key pressed (the supervisor authorises it for a
    ' user without the right); the form it opens is answered by accion.
    Private Shared Sub Opcion(Of T As Form)(p As Frm_Main, k As Keys, accion As Action(Of T))
        EnUi(Sub()
                 Olvidar()
                 Responder(Of Frm_Autorizacion)(Sub(a)
                                                    a.Txt_con.Text = "9999"
                                                    a.Btn_Aceptar.PerformClick()
                                                End Sub)
                 Responder(Of Frm_Opciones)(Sub(o) Tecla(o, "Frm_Opciones_KeyDown", k))
                 Responder(Of T)(accion)
                 Tecla(p, "Frm_Main_KeyDown", Keys.F7)
             End Sub)
    End Sub

    ' A document's customer and articles, typed as the cashier types them.
    Private Shared Sub Llenar(f As Form, cedula As String, ParamArray codigos() As String)
        Dim c As TextBox = f.Controls.Find("Txt_cedula", True)(0), b As TextBox = f.Controls.Find("txt_barra", True)(0)
        c.Text = cedula
        Tecla(f, "Txt_cedula_KeyDown", Keys.Enter, c)
        For Each codigo As String In codigos
            b.Text = codigo
            Tecla(f, "txt_barra_KeyDown", Keys.Enter, b)
        Next
    End Sub

    Private Shared Function Impreso(desde As Long) As String
        Dim archivo As String = ArchivoReportes
        Return If(File.Exists(archivo), File.ReadAllText(archivo).Substring(CInt(desde)), "")
    End Function

    Private Shared Function Largo() As Long
        Return Impreso(0).Length
    End Function

    ' The sale paid in cash (F6) and saved, the register printing on "PrinterX" (its branch shows the
    ' invoice report); hands back the saved invoice.
    Private Shared Function Pagar(p As Frm_Main) As DataRow
        Dim numero As String = p.Lbl_NroFactura.Text, modelo As String = ConfigCaja.ModeloImpresora, auto As Boolean = ConfigPOS.ImprimirDocAuto
        EnUi(Sub()
                 ConfigCaja.ModeloImpresora = "PrinterX"
                 ConfigPOS.ImprimirDocAuto = False
                 Responder(Of ReportsLaunch)(Sub(r) r.Close())
                 Responder(Of Frm_Pago)(Sub(f)
                                            f.Btn_Efectivo.PerformClick()
                                            f.Btn_Agregar.PerformClick()
                                            f.Btn_guardar.PerformClick()
                                            If f.Visible Then f.Close()
                                        End Sub)
                 Tecla(p, "Frm_Main_KeyDown", Keys.F6)
                 ConfigCaja.ModeloImpresora = modelo
                 ConfigPOS.ImprimirDocAuto = auto
             End Sub)
        Dim h() As DataRow = TablaServidor("FacturaHDR").Select($"NumFactura = '{numero}'")
        Assert.True(h.Length = 1, String.Join("|", Mensajes))
        Return h(0)
    End Function

    ' A delivery order of two lines is saved with the control number the cashier confirms and printed
    ' on the free-form printer; loaded back (Alt+L) it becomes the sale in Frm_Main, which is paid and
    ' saved as an invoice made from it.
    <Fact>
    Public Sub LaOrdenDeEntregaSeGuardaImprimeYCargaEnLaVenta()
        Dim p As Frm_Main = IniciarCaja()
        Dim impresion As Long = Largo(), numero As String = ""
        Opcion(Of Frm_NotaDeEntrega)(p, Keys.Alt Or Keys.K, Sub(n)
                                                                 numero = n.Lbl_NroEntrega.Text
                                                                 Llenar(n, "20111222", "7591234500011", "7591234500028")
                                                                 Responder(Of Frm_SelcNumCorrelativo)(Sub(s) s.Btn_Aceptar.PerformClick())
                                                                 Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.F2)
                                                                 Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.Escape)
                                                             End Sub)
        Assert.Contains("Orden de Entrega guardada con exito.", Mensajes)
        Dim hdr As DataRow = TablaServidor("OrdenEntregaHDR").Select($"NumFactura = '{numero}'").Single()
        Assert.Equal(2, TablaServidor("OrdenEntregaLINE").Select($"NumFactura = '{numero}'").Length)
        Assert.False(String.IsNullOrEmpty(hdr("NroControl").ToString()))
        Assert.Contains("FormaLibre_NotaEntrega", Impreso(impresion))
        Assert.Contains(hdr("NroControl").ToString(), Impreso(impresion))
        Limpiar()
        AceptarCajas()
        Opcion(Of Frm_CargarNotaDeEntrega)(p, Keys.Alt Or Keys.L, Sub(c)
                                                                       Dim g As DataGridView = c.Controls.Find("Grd_Facturas", True)(0)
                                                                       Dim fila As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("NumFactura").Value = numero)
                                                                       fila.Cells("Checked").Value = True
                                                                       g.CurrentCell = fila.Cells("NumFactura")
                                                                       Tecla(c, "Frm_CargarNotaDeEntrega_KeyDown", Keys.F2)
                                                                       If Not c.IsDisposed Then c.Close()
                                                                   End Sub)
        Dim venta As DataSet = p.DatosFactura
        Assert.True(venta.Tables.Contains("LINE") AndAlso venta.Tables("LINE").Rows.Count = 2, String.Join("|", Mensajes))
        Assert.Equal("NE", venta.Tables("HDR").Rows(0)("DocumentoBase"))
        Assert.Equal(numero, venta.Tables("HDR").Rows(0)("NumDocBase"))
        Dim factura As DataRow = Pagar(p)
        Assert.Equal({"NE", numero}, {factura("DocumentoBase"), factura("NumDocBase")})
        Assert.Equal(2, TablaServidor("FacturaLINE").Select($"NumFactura = '{factura("NumFactura")}'").Length)
        Assert.True(TablaServidor("NotasEntrega").Select($"NumNotaEntrega = '{numero}'").Single()("Facturada"))
    End Sub

    ' A quote of two lines is saved, printed (report Cotizacion) and marked to be sent; reopened, it
    ' takes a third line under its own number; F10 loads it into the sale, which is paid and saved as
    ' an invoice of the quote's lines and totals, and the quote is marked as processed.
    <Fact>
    Public Sub LaCotizacionSeGuardaImprimeEnviaReabreYSeFactura()
        Dim p As Frm_Main = IniciarCaja()
        Dim impresion As Long = Largo(), numero As String = ""
        Opcion(Of Frm_Cotizacion)(p, Keys.F9, Sub(c)
                                                  numero = c.Lbl_Ncotizacion.Text
                                                  Llenar(c, "20111222", "7591234500011", "7591234500035")
                                                  Tecla(c, "Frm_Cotizacion_KeyDown", Keys.F2)
                                                  Responder(Of Frm_Busqueda)(Sub(b)
                                                                                 b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells(0).Value = numero).Cells(0)
                                                                                 b.Btn_Aceptar.PerformClick()
                                                                             End Sub)
                                                  c.Btn_BuscarCotizacion.PerformClick()
                                                  Llenar(c, "20111222", "7591234500042")
                                                  Tecla(c, "Frm_Cotizacion_KeyDown", Keys.F2)
                                                  Tecla(c, "Frm_Cotizacion_KeyDown", Keys.Escape)
                                              End Sub)
        Assert.Equal(2, Mensajes.Where(Function(m) m = "Cotización guardada con exito.").Count())
        Dim hdr As DataRow = TablaServidor("CotizacionHDR").Select($"NumFactura = '{numero}'").Single()
        Assert.Equal(3, TablaServidor("CotizacionLINE").Select($"NumFactura = '{numero}'").Length)
        Assert.False(IsDBNull(hdr("FechaEnvioCorreo")))
        Assert.Equal(2, Split(Impreso(impresion), "Cotizacion.rpt").Length - 1)

        Limpiar()
        AceptarCajas()
        Opcion(Of Frm_CargarCotizacion)(p, Keys.F10, Sub(c)
                                                         c.Grd_Facturas.CurrentCell = c.Grd_Facturas.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("NumFactura").Value = numero).Cells("NumFactura")
                                                         Tecla(c, "Grd_Facturas_KeyDown", Keys.Enter, c.Grd_Facturas)
                                                         If Not c.IsDisposed Then c.Close()
                                                     End Sub)
        Assert.True(p.DatosFactura.Tables("LINE").Rows.Count = 3, String.Join("|", Mensajes))
        Assert.Equal("CT", p.DatosFactura.Tables("HDR").Rows(0)("DocumentoBase"))
        Assert.Equal(numero, p.DatosFactura.Tables("HDR").Rows(0)("NCotizacion"))
        Dim factura As DataRow = Pagar(p), linea As Func(Of DataRow, String) = Function(l) $"{l("CodArticulo")}|{CDec(l("Cantidad")):0.##}|{CDec(l("PrecioUSD")):0.00}|{CDec(l("TotalLineaUSD")):0.00}"
        Assert.Equal(TablaServidor("CotizacionLINE").Select($"NumFactura = '{numero}'", "NumLineas").Select(linea),
                     TablaServidor("FacturaLINE").Select($"NumFactura = '{factura("NumFactura")}'", "NumLineas").Select(linea))
        ' The sale prices bolívars by its own rounding: the totals agree within a cent a line.
        Assert.InRange(CDec(factura("Total")) - CDec(hdr("Total")), -0.03D, 0.03D)
        Assert.True(TablaServidor("CotizacionHDR").Select($"NumFactura = '{numero}'").Single()("Procesada"))
    End Sub

    ' A quote printed as a ticket on the register's VMAX fiscal printer comes out on it, and no
    ' printing error is reported.
    <Fact>
    Public Sub LaCotizacionSeImprimeEnLaImpresoraVMAXSinError()
        Dim p As Frm_Main = IniciarCaja()
        Dim voucher = GetType(ConfiguracionCaja).GetProperty("TipoImpresoraVoucher")
        Dim antes = {ConfigPOS.TipoCotizacion, ConfigCaja.TipoImpresoraVoucher, ConfigCaja.ModeloImpresora, ConfigCaja.PuertoImpresora}
        Try
            ConfigPOS.TipoCotizacion = "T"
            voucher.SetValue(ConfigCaja, "Fiscal")
            ConfigCaja.ModeloImpresora = "VMAX"
            ConfigCaja.PuertoImpresora = RegistroImpresoras & ".puerto"
            File.WriteAllText(ConfigCaja.PuertoImpresora, "")
            Dim log As Long = Entorno.Largo(RegistroImpresoras)
            Opcion(Of Frm_Cotizacion)(p, Keys.F9, Sub(c)
                                                      Llenar(c, "20111222", "7591234500011")
                                                      Tecla(c, "Frm_Cotizacion_KeyDown", Keys.F2)
                                                      Tecla(c, "Frm_Cotizacion_KeyDown", Keys.Escape)
                                                  End Sub)
            Dim impreso As String = Desde(RegistroImpresoras, log)
            Assert.True(impreso.Contains("COTIZACIÓN") AndAlso Not Mensajes.Any(Function(m) m.StartsWith("Error Imprimiendo Cotización")), String.Join("|", Mensajes) & vbLf & impreso)
        Finally
            ConfigPOS.TipoCotizacion = antes(0)
            voucher.SetValue(ConfigCaja, antes(1))
            ConfigCaja.ModeloImpresora = antes(2)
            ConfigCaja.PuertoImpresora = antes(3)
        End Try
    End Sub

    ' A store with price lists, switching them on a change of customer: a quote moved to the wholesale
    ' list (2) before its line was added goes to another customer, who has no list of his own; its line
    ' is repriced on the store's list, which becomes the quote's.
    <Fact>
    Public Sub LaCotizacionPasaALaListaDeLaTiendaConUnClienteSinLista()
        Dim p As Frm_Main = IniciarCaja()
        Dim antes = {GCodListaPrecioActual, GListaPrecioActual}, cambiar As Boolean = ConfigPOS.ActListaPrecioEnCambioCliente, listasTienda As Boolean = ConfigPOS.ListaPrecio.ManejaListasdePrecios
        Dim listas As New List(Of String), precios As New List(Of Decimal)
        Dim cliente As Action(Of Frm_Cotizacion, String) = Sub(c, cedula)
                                                                 c.Txt_cedula.Text = cedula
                                                                 Tecla(c, "Txt_cedula_KeyDown", Keys.Enter, c.Txt_cedula)
                                                                 Invocar(c, "Txt_cedula_Leave", c.Txt_cedula, EventArgs.Empty)
                                                             End Sub
        Dim linea As Action(Of Frm_Cotizacion) = Sub(c)
                                                     Dim l As DataRow = c.DatosCotizacion.Tables("LINE").Rows(0)
                                                     listas.Add(CStr(l("CodigoListaPrecio")) & "/" & GCodListaPrecioActual)
                                                     precios.Add(Math.Round(CDec(l("PrecioUSD")), 2))
                                                 End Sub
        ConfigPOS.ActListaPrecioEnCambioCliente = True
        ConfigPOS.ListaPrecio.ManejaListasdePrecios = True
        Try
            Opcion(Of Frm_Cotizacion)(p, Keys.F9, Sub(c)
                                                      cliente(c, "20111222")
                                                      Responder(Of Frm_Autorizacion)(Sub(a)
                                                                                         a.Txt_con.Text = "9999"
                                                                                         a.Btn_Aceptar.PerformClick()
                                                                                     End Sub)
                                                      Responder(Of Frm_Busqueda)(Sub(b)
                                                                                     b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("CodigoListaPrecio").Value) = "2").Cells(0)
                                                                                     b.Btn_Aceptar.PerformClick()
                                                                                 End Sub)
                                                      c.Btn_CambiarListaPrecios.PerformClick()
                                                      c.txt_barra.Text = "7591234500011"
                                                      Tecla(c, "txt_barra_KeyDown", Keys.Enter, c.txt_barra)
                                                      linea(c)
                                                      cliente(c, "20333444")
                                                      linea(c)
                                                      Tecla(c, "Frm_Cotizacion_KeyDown", Keys.Escape)
                                                  End Sub)
        Finally
            ConfigPOS.ActListaPrecioEnCambioCliente = cambiar
            ConfigPOS.ListaPrecio.ManejaListasdePrecios = listasTienda
            GCodListaPrecioActual = antes(0)
            GListaPrecioActual = antes(1)
        End Try
        Dim tienda As String = ConfigPOS.ListaPrecio.CodListaPrecioSap
        Assert.True(String.Join(" ", listas) = $"2/2 {tienda}/{tienda}", String.Join(" ", listas) & " | " & String.Join("|", Mensajes))
        Assert.Equal({1.1D, 1.2D}, precios.ToArray())
    End Sub

    ' A delivery order or a quote with no article, or with no customer, is refused with the program's
    ' messages; a quote number that doesn't exist selects nothing to load.
    <Fact>
    Public Sub LosDocumentosRechazanLoIncompletoYLaCotizacionInexistente()
        Dim p As Frm_Main = IniciarCaja()
        Dim incompleto As Action(Of Form) = Sub(f)
                                                Tecla(f, f.Name & "_KeyDown", Keys.F2)
                                                Llenar(f, "", "7591234500011")
                                                Tecla(f, f.Name & "_KeyDown", Keys.F2)
                                                Tecla(f, f.Name & "_KeyDown", Keys.Escape)
                                            End Sub
        Opcion(Of Frm_NotaDeEntrega)(p, Keys.Alt Or Keys.K, incompleto)
        Opcion(Of Frm_Cotizacion)(p, Keys.F9, incompleto)
        Opcion(Of Frm_CargarCotizacion)(p, Keys.F10, Sub(c)
                                                         c.txt_filtro.Text = "CT99-99999999"
                                                         Tecla(c, "txt_filtro_KeyDown", Keys.Enter, c.txt_filtro)
                                                         Tecla(c, "Frm_CargarCotizacion_KeyDown", Keys.Escape)
                                                     End Sub)
        Dim vacio As String = "El documento esta incompleto, debe agregar minimo 1 Articulo para continuar", cedula As String = "Debe ingresar una cedula"
        Assert.Equal({vacio, cedula, vacio, cedula, "Seleccione una fila antes de continuar."}, Mensajes.ToArray())
        Assert.Equal(0, p.DatosFactura.Tables("LINE").Rows.Count)
    End Sub

    ' In a store that sells by units of measure, a delivery order's article of a group with a box of 12
    ' asks its unit as it is added (Frm_UndMedAltSelect2); the cashier cancels the choice, and the
    ' article is not added.
    <Fact>
    Public Sub LaOrdenDeEntregaNoAgregaElArticuloSiSeCancelaSuUnidad()
        Dim p As Frm_Main = IniciarCaja()
        Dim lineas As Integer = -1
        ConfigPOS.VentaPorUndMed = True
        ConfigPOS.PreguntarUndMedAgregar = True
        Try
            Opcion(Of Frm_NotaDeEntrega)(p, Keys.Alt Or Keys.K, Sub(n)
                                                                     Responder(Of Frm_UndMedAltSelect2)(Sub(u) u.Btn_Cancelar.PerformClick())
                                                                     Llenar(n, "20111222", "7591234500073")
                                                                     lineas = n.DatosNotaEntrega.Tables("LINE").Rows.Count
                                                                     Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.Escape)
                                                                 End Sub)
        Finally
            ConfigPOS.VentaPorUndMed = False
            ConfigPOS.PreguntarUndMedAgregar = False
        End Try
        Assert.True(lineas = 0, lineas & " | " & String.Join("|", Mensajes))
        Assert.Empty(Mensajes)
    End Sub

    ' A store switching price lists on a change of customer: a delivery order with a line on the
    ' store's list goes to a customer of the wholesale list (2); its line is repriced on that list,
    ' which becomes the order's.
    <Fact>
    Public Sub LaOrdenDeEntregaPasaALaListaDelClienteNuevoConSusLineas()
        Dim p As Frm_Main = IniciarCaja()
        CambiarServidor(Sub(ds)
                            Dim c As DataRow = ds.Tables("Clientes").NewRow()
                            c.ItemArray = ds.Tables("Clientes").Select("CodCliente = 'V-20333444'")(0).ItemArray
                            c("CodCliente") = "V-20666777" : c("RifCliente") = "V-20666777" : c("Rif") = "V-20666777-0" : c("NomCliente") = "Mayorista Uno" : c("ListaPrecio") = "2"
                            ds.Tables("Clientes").Rows.Add(c)
                        End Sub)
        Dim antes = {GCodListaPrecioActual, GListaPrecioActual}, cambiar As Boolean = ConfigPOS.ActListaPrecioEnCambioCliente
        Dim lineas As New List(Of String)
        Dim cliente As Action(Of Frm_NotaDeEntrega, String) = Sub(n, cedula)
                                                                    n.Txt_cedula.Text = cedula
                                                                    Tecla(n, "Txt_cedula_KeyDown", Keys.Enter, n.Txt_cedula)
                                                                    Invocar(n, "Txt_cedula_Leave", n.Txt_cedula, EventArgs.Empty)
                                                                    If n.DatosNotaEntrega.Tables("LINE").Rows.Count = 0 Then Exit Sub
                                                                    Dim l As DataRow = n.DatosNotaEntrega.Tables("LINE").Rows(0)
                                                                    lineas.Add($"{l("CodigoListaPrecio")}/{GCodListaPrecioActual}/{CDec(l("PrecioUSD")):0.00}")
                                                                End Sub
        ConfigPOS.ActListaPrecioEnCambioCliente = True
        Try
            Opcion(Of Frm_NotaDeEntrega)(p, Keys.Alt Or Keys.K, Sub(n)
                                                                     Llenar(n, "20333444", "7591234500011")
                                                                     cliente(n, "20333444")
                                                                     cliente(n, "20666777")
                                                                     Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.Escape)
                                                                 End Sub)
        Finally
            ConfigPOS.ActListaPrecioEnCambioCliente = cambiar
            GCodListaPrecioActual = antes(0) : GListaPrecioActual = antes(1)
        End Try
        Dim tienda As String = ConfigPOS.ListaPrecio.CodListaPrecioSap
        Assert.True(String.Join(" ", lineas) = $"{tienda}/{tienda}/1,20 2/2/1,10", String.Join(" ", lineas) & " | " & String.Join("|", Mensajes))
    End Sub

    ' F7, F4 and the voucher's key (F1 IVA, F2 ISLR, F3 municipal): the invoice is chosen in the search,
    ' the voucher's number typed and accepted; revisar first accepts the empty form, then an empty and a
    ' short number and a wrong amount.
    Private Shared Sub Comprobante(Of T As Form)(p As Frm_Main, k As Keys, numero As String, Optional revisar As Boolean = False)
        Opcion(Of Frm_OpcionesCompRetencion)(p, Keys.F4, Sub(o)
                                                              Responder(Of T)(Sub(f)
                                                                                  Dim monto As Control = f.Controls.Find("Txt_MontoComprobante", True)(0), original As String = ""
                                                                                  Dim aceptar As Action(Of String, String) = Sub(n, m)
                                                                                                                                 f.Controls.Find("Txt_NroComprobante", True)(0).Text = n
                                                                                                                                 monto.Text = If(m, monto.Text)
                                                                                                                                 CType(f.Controls.Find("Btn_Aceptar", True)(0), Button).PerformClick()
                                                                                                                             End Sub
                                                                                  Responder(Of Frm_Busqueda)(Sub(b)
                                                                                                                 b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("NumTicketFiscal").Value = "00000815").Cells("NumTicketFiscal")
                                                                                                                 b.Btn_Aceptar.PerformClick()
                                                                                                             End Sub)
                                                                                  If revisar Then aceptar("", Nothing)
                                                                                  CType(f.Controls.Find("Btn_Busqueda", True)(0), Button).PerformClick()
                                                                                  original = monto.Text
                                                                                  If revisar Then aceptar("", Nothing) : aceptar("2026010000", Nothing) : aceptar(numero, "500,00")
                                                                                  aceptar(numero, original)
                                                                              End Sub)
                                                              Tecla(o, "Frm_Opciones_KeyDown", k)
                                                          End Sub)
    End Sub

    ' Vouchers of IVA, ISLR and municipal withholding are registered against a saved invoice; the
    ' form's own checks refuse a missing invoice, a missing or short number and a wrong amount.
    <Fact>
    Public Sub LosComprobantesDeRetencionSeRegistranContraLaFactura()
        Dim p As Frm_Main = IniciarCaja()
        Comprobante(Of Frm_RegistroCompRetIVA)(p, Keys.F1, "20260100000123", True)
        Assert.Equal({"Debe seleccionar la factura", "Debe ingresar el número de comprobante de retención", "El número de comprobante de retención debe contener 14 digitos",
                      "El monto del comprobante de retención no es valido", "Comprobante de retención cargado satisfactoriamente"}, Mensajes.ToArray())
        Comprobante(Of Frm_RegistroCompRetISLR)(p, Keys.F2, "20260100000124")
        Comprobante(Of Frm_RegistroCompRRMM)(p, Keys.F3, "20260100000125")
        Dim comprobantes As DataTable = TablaServidor("ComprobantesRetencion")
        For Each c In {"IVA|20260100000123|120", "ISLR|20260100000124|20", "RRMM|20260100000125|10"}
            Dim v() As String = c.Split("|"c)
            Assert.Equal(CDec(v(2)), CDec(comprobantes.Select($"Tipo = '{v(0)}' AND NumDoc = 'F01-00000815' AND Comprobante = '{v(1)}'").Single()("Monto")))
        Next
        Assert.Equal("20260100000123", TablaServidor("FacturaHDR").Select("NumFactura = 'F01-00000815'").Single()("Comprobante"))
    End Sub

    ' Each voucher (F1 IVA, F2 ISLR, F3 municipal) accepted with its invoice and a full number but
    ' its amount left empty is refused with the form's own message, and the form stays usable.
    <Fact>
    Public Sub ElComprobanteSinMontoSeRechazaConSuMensaje()
        Dim p As Frm_Main = IniciarCaja()
        SinMonto(Of Frm_RegistroCompRetIVA)(p, Keys.F1)
        SinMonto(Of Frm_RegistroCompRetISLR)(p, Keys.F2)
        SinMonto(Of Frm_RegistroCompRRMM)(p, Keys.F3)
        Dim cero As String = "El monto del comprobante de retención debe ser mayor a cero"
        Assert.Equal({cero, cero, cero}, Mensajes.ToArray())
    End Sub

    Private Shared Sub SinMonto(Of T As Form)(p As Frm_Main, k As Keys)
        Opcion(Of Frm_OpcionesCompRetencion)(p, Keys.F4, Sub(o)
                                                              Responder(Of T)(Sub(f)
                                                                                  f.Controls.Find("Txt_NumFactura", True)(0).Text = "00000815"
                                                                                  f.Controls.Find("Txt_NroComprobante", True)(0).Text = "20260100000126"
                                                                                  f.Controls.Find("Txt_MontoComprobante", True)(0).Text = ""
                                                                                  Try
                                                                                      CType(f.Controls.Find("Btn_Aceptar", True)(0), Button).PerformClick()
                                                                                  Finally
                                                                                      CType(f.Controls.Find("Btn_Cancelar", True)(0), Button).PerformClick()
                                                                                  End Try
                                                                              End Sub)
                                                              Tecla(o, "Frm_Opciones_KeyDown", k)
                                                          End Sub)
    End Sub

    ' The ERP's pending orders and quotes are imported ("Sincronizar Profit" in F5's list) through
    ' Profit 2K8 and 2K12 as parked sales of the register; one is recalled into the sale, paid and
    ' saved, and leaves the parked list. A second
    ' import brings nothing twice, and a document the POS can't price stays pending in the ERP.
    <Fact>
    Public Sub LosPedidosYCotizacionesDelERPQuedanEnEsperaYSeRecuperan()
        Dim p As Frm_Main = IniciarCaja()
        Dim listas As New List(Of String())
        Dim erp = ConfigPOS
        Dim antes = {erp.TipoERP, erp.SubTipoERP, erp.TipoDocSincFrontPROFIT, erp.ERP.UrlERP}
        Try
            For Each version In {"2K8", "2K12", "2K12"}
                Limpiar()
                AceptarCajas()
                Asignar(version)
                EnUi(Sub()
                         Olvidar()
                         Responder(Of Frm_CargarFacturaE)(Sub(f)
                                                              f.RecuperarProfit.PerformClick()
                                                              listas.Add(f.Grd_Facturas.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells("NumFactura").Value)).ToArray())
                                                              If version = "2K12" AndAlso listas.Count = 3 Then
                                                                  f.Grd_Facturas.CurrentCell = f.Grd_Facturas.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("NumFactura").Value = "PD2K8-1001").Cells("NumFactura")
                                                                  Tecla(f, "Grd_Facturas_KeyDown", Keys.Enter, f.Grd_Facturas)
                                                              End If
                                                              If Not f.IsDisposed Then f.Close()
                                                          End Sub)
                         Tecla(p, "Frm_Main_KeyDown", Keys.F5)
                     End Sub)
                Assert.Contains("Sincronización realizada con éxito.", Mensajes)
            Next
        Finally
            erp.TipoERP = antes(0) : erp.SubTipoERP = antes(1) : erp.TipoDocSincFrontPROFIT = antes(2) : erp.ERP.UrlERP = antes(3)
        End Try
        Dim importados = {"PD2K8-1001", "PD2K8-1002", "CT2K8-2001", "PD2K12-3001", "PD2K12-3002", "CT2K12-4001"}
        Assert.Equal(importados.Take(3), listas(0).Intersect(importados))
        Assert.Equal(importados, listas(1).Intersect(importados))
        Assert.Equal(listas(1), listas(2))
        Dim erpDocs As DataTable = TablaServidor("ERPDocumentos")
        Assert.Equal(6, erpDocs.Select("Enviado = true").Length)
        Assert.Equal("1003", erpDocs.Select("Enviado = false").Single()("NumFactura").ToString())
        Assert.Equal(2, p.DatosFactura.Tables("LINE").Rows.Count)
        Assert.Equal("V-20111222", p.DatosFactura.Tables("HDR").Rows(0)("Rif"))
        Dim factura As DataRow = Pagar(p)
        Assert.Equal("V-20111222", factura("Rif"))
        Assert.Equal(2, TablaServidor("FacturaLINE").Select($"NumFactura = '{factura("NumFactura")}'").Length)
        Assert.Empty(TablaServidor("EsperaHDR").Select("NumFactura = 'PD2K8-1001'"))
    End Sub

    ' The store's ERP: Profit of the version, orders and quotes, its service on this machine.
    Private Shared Sub Asignar(version As String)
        ConfigPOS.TipoERP = "PROFIT"
        ConfigPOS.SubTipoERP = version
        ConfigPOS.TipoDocSincFrontPROFIT = "3"
        ConfigPOS.ERP.UrlERP = $"http://localhost:1623/P{version}WS.asmx"
    End Sub

    ' The list's columns as the cashier sees them: shown, read-only, header and format of each.
    Friend Shared Function Columnas(g As DataGridView) As String
        Return String.Join("|", g.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) $"{c.Name}:{c.Visible}:{c.ReadOnly}:{c.HeaderText}:{c.DefaultCellStyle.Format}"))
    End Function

    ' Typing in the filter of the quotes to load keeps the list's columns as the form laid them
    ' out: the register and opening stay hidden, the headers and the total's format stay.
    <Fact>
    Public Sub ElFiltroDeLasCotizacionesConservaLasColumnas()
        Dim p As Frm_Main = IniciarCaja()
        Dim antes As String = "", despues As String = ""
        Opcion(Of Frm_CargarCotizacion)(p, Keys.F10, Sub(c)
                                                         antes = Columnas(c.Grd_Facturas)
                                                         c.txt_filtro.Text = "C"
                                                         despues = Columnas(c.Grd_Facturas)
                                                         Tecla(c, "Frm_CargarCotizacion_KeyDown", Keys.Escape)
                                                     End Sub)
        Assert.Equal(antes, despues)
    End Sub

    ' The same in the list of delivery orders to invoice: only the selection box and the order's
    ' number, date, customer and register are shown, and only the box can be changed.
    <Fact>
    Public Sub ElFiltroDeLasOrdenesDeEntregaConservaLasColumnas()
        Dim p As Frm_Main = IniciarCaja()
        Dim antes As String = "", despues As String = ""
        Opcion(Of Frm_CargarNotaDeEntrega)(p, Keys.Alt Or Keys.L, Sub(c)
                                                                       antes = Columnas(c.Grd_Facturas)
                                                                       c.txt_filtro.Text = "N"
                                                                       despues = Columnas(c.Grd_Facturas)
                                                                       Tecla(c, "Frm_CargarNotaDeEntrega_KeyDown", Keys.Escape)
                                                                   End Sub)
        Assert.Equal(antes, despues)
    End Sub

    ' A quote whose only article (A0008) has been blocked since it was quoted: loaded (F10), the
    ' article is left out with the program's notice, and the quote's customer still comes into the
    ' sale and the list closes.
    <Fact>
    Public Sub LaCotizacionDeUnArticuloBloqueadoCargaSuClienteSinElArticulo()
        Dim p As Frm_Main = IniciarCaja()
        Dim numero As String = "", cerrada As Boolean = False
        Opcion(Of Frm_Cotizacion)(p, Keys.F9, Sub(c)
                                                  numero = c.Lbl_Ncotizacion.Text
                                                  Llenar(c, "20111222", "7591234500011")
                                                  Tecla(c, "Frm_Cotizacion_KeyDown", Keys.F2)
                                                  Tecla(c, "Frm_Cotizacion_KeyDown", Keys.Escape)
                                              End Sub)
        CambiarServidor(Sub(ds)
                            For Each l As DataRow In ds.Tables("CotizacionLINE").Select($"NumFactura = '{numero}'")
                                l("CodArticulo") = "A0008"
                            Next
                        End Sub)
        Limpiar()
        AceptarCajas()
        Try
            Opcion(Of Frm_CargarCotizacion)(p, Keys.F10, Sub(c)
                                                             c.Grd_Facturas.CurrentCell = c.Grd_Facturas.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("NumFactura").Value = numero).Cells("NumFactura")
                                                             Tecla(c, "Grd_Facturas_KeyDown", Keys.Enter, c.Grd_Facturas)
                                                             cerrada = c.IsDisposed
                                                             If Not c.IsDisposed Then c.Close()
                                                         End Sub)
            Assert.Equal({"Se han eliminado artículos bloquedos o inactivos para su venta"}, Mensajes.ToArray())
            Assert.True(cerrada)
            Assert.Equal(0, p.DatosFactura.Tables("LINE").Rows.Count)
            Assert.Equal(TablaServidor("CotizacionHDR").Select($"NumFactura = '{numero}'").Single()("Rif"), p.DatosFactura.Tables("HDR").Rows(0)("Rif"))
        Finally
            ' The cashier drops the empty sale.
            EnUi(Sub() p.Reiniciar())
            DatosDocRecuperado.Clear()
        End Try
    End Sub

    ' Two delivery orders of one customer: the first of A0001 and A0002, the second of A0002 again.
    ' Each line's goods are of lot L-1, taken from bin U-01 (its location rows name the lot too).
    ' Both are loaded into the sale (Alt+L), which is paid; hands back the saved invoice's rows of
    ' the table (LOTES or UBICACIONES) as article|line|lot or bin|quantity.
    Private Shared Function OrdenesDeUnLote(p As Frm_Main, tabla As String, columna As String) As String()
        Dim numeros As New List(Of String)
        For Each codigos As String() In {({"7591234500011", "7591234500028"}), ({"7591234500028"})}
            Opcion(Of Frm_NotaDeEntrega)(p, Keys.Alt Or Keys.K, Sub(n)
                                                                     numeros.Add(n.Lbl_NroEntrega.Text)
                                                                     Llenar(n, "20111222", codigos)
                                                                     Responder(Of Frm_SelcNumCorrelativo)(Sub(s) s.Btn_Aceptar.PerformClick())
                                                                     Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.F2)
                                                                     Tecla(n, "Frm_NotaDeEntrega_KeyDown", Keys.Escape)
                                                                 End Sub)
        Next
        CambiarServidor(Sub(ds)
                            If Not ds.Tables("OrdenEntregaUBICACIONES").Columns.Contains("Lote") Then ds.Tables("OrdenEntregaUBICACIONES").Columns.Add("Lote")
                            For Each l As DataRow In ds.Tables("OrdenEntregaLINE").Select($"NumFactura IN ('{numeros(0)}', '{numeros(1)}')")
                                Dim h As DataRow = ds.Tables("OrdenEntregaHDR").Select($"NumFactura = '{l("NumFactura")}'").Single()
                                For Each t As String In {"LOTES", "UBICACIONES"}
                                    Dim r As DataRow = ds.Tables("OrdenEntrega" & t).NewRow()
                                    r("NumFactura") = h("NumFactura") : r("CodCaja") = h("CodCaja") : r("CodApertura") = h("CodApertura")
                                    r("CodArticulo") = l("CodArticulo") : r("NroLineaFactura") = l("NumLineas") : r("NroLinea") = l("NumLineas")
                                    r("Lote") = "L-1" : r("Cantidad") = l("Cantidad") : r("CantidadXUndMed") = l("Cantidad")
                                    If t = "UBICACIONES" Then r("CodUbicacion") = "U-01"
                                    ds.Tables("OrdenEntrega" & t).Rows.Add(r)
                                Next
                            Next
                        End Sub)
        Limpiar()
        AceptarCajas()
        Opcion(Of Frm_CargarNotaDeEntrega)(p, Keys.Alt Or Keys.L, Sub(c)
                                                                       For Each fila As DataGridViewRow In c.Grd_Facturas.Rows.Cast(Of DataGridViewRow)().Where(Function(r) numeros.Contains(r.Cells("NumFactura").Value))
                                                                           fila.Cells("Checked").Value = True
                                                                           c.Grd_Facturas.CurrentCell = fila.Cells("NumFactura")
                                                                       Next
                                                                       Tecla(c, "Frm_CargarNotaDeEntrega_KeyDown", Keys.F2)
                                                                       If Not c.IsDisposed Then c.Close()
                                                                   End Sub)
        Assert.True(p.DatosFactura.Tables("LINE").Rows.Count = 2, String.Join("|", Mensajes))
        Dim factura As DataRow = Pagar(p)
        Return TablaServidor("Factura" & tabla).Select($"NumFactura = '{factura("NumFactura")}'", "NroLineaFactura").Select(Function(r) $"{r("CodArticulo")}|{r("NroLineaFactura")}|{r(columna)}|{CDec(r("Cantidad")):0.##}").ToArray()
    End Function

    ' Each line of the invoice made from the orders keeps its own row of lot L-1, though the other
    ' article's line has a lot of the same code: A0002's second order adds to A0002's row.
    <Fact>
    Public Sub CadaLineaDeLasOrdenesConservaSuLote()
        Dim p As Frm_Main = IniciarCaja()
        Assert.Equal({"A0001|1|L-1|1", "A0002|2|L-1|2"}, OrdenesDeUnLote(p, "LOTES", "Lote"))
    End Sub

    ' So does each line's location row in bin U-01, though the other line's names the same lot.
    <Fact>
    Public Sub CadaLineaDeLasOrdenesConservaSuUbicacion()
        Dim p As Frm_Main = IniciarCaja()
        Assert.Equal({"A0001|1|U-01|1", "A0002|2|U-01|2"}, OrdenesDeUnLote(p, "UBICACIONES", "CodUbicacion"))
    End Sub
End Class
