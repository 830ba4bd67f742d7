' Selling on the main screen: the customer, the articles and their lines, the sale held and
' recalled, and its processing up to the payment, through Frm_Main's own handlers and keys.
Public Class VentasTests
    Private ReadOnly P As Frm_Main

    ' Each test begins at an empty sale of the open register.
    Public Sub New()
        Limpiar()
        P = IniciarCaja()
        EnUi(Sub()
                 Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("es-VE")
                 P.Reiniciar()
             End Sub)
    End Sub

    Private Sub Tecla(k As Keys)
        Invocar(P, "Frm_Main_KeyDown", P, New KeyEventArgs(k))
    End Sub

    Private Sub Cliente(rif As String, Optional prefijo As String = "V")
        P.Cmb_Prefijo.Text = prefijo
        P.txt_cedula.Text = rif
        Invocar(P, "Txt_cedula_KeyDown", P.txt_cedula, New KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub Articulo(codigo As String)
        P.txt_barra.Text = codigo
        Invocar(P, "Txt_barra_KeyDown", P.txt_barra, New KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub Editar(fila As Integer, columna As String)
        P.grd_articulos.CurrentCell = P.grd_articulos.Rows(fila).Cells(columna)
    End Sub

    Private Sub Enter()
        Invocar(P, "Grd_articulos_KeyDown", P.grd_articulos, New KeyEventArgs(Keys.Enter))
    End Sub

    Friend Shared Sub Autorizar(clave As String)
        Responder(Of Frm_Autorizacion)(Sub(a)
                                           a.Txt_con.Text = clave
                                           a.Btn_Aceptar.PerformClick()
                                       End Sub)
    End Sub

    ' Runs the action once the condition holds, as a person waits for a screen to fill.
    Private Shared Sub Cuando(condicion As Func(Of Boolean), accion As Action)
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               If Not condicion() Then Exit Sub
                               t.Dispose()
                               accion()
                           End Sub
        t.Start()
    End Sub

    ' In the search form, once it has loaded, the text is typed and the only row it leaves is taken.
    Private Shared Sub Buscar(texto As String)
        Responder(Of Frm_Busqueda)(Sub(b) Cuando(Function() b.Grd_Busqueda.Rows.Count > 1,
                                                Sub()
                                                    b.txt_filtro.Text = texto
                                                    Cuando(Function() b.Grd_Busqueda.Rows.Count = 1,
                                                           Sub()
                                                               b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                                                               b.Btn_Aceptar.PerformClick()
                                                           End Sub)
                                                End Sub))
    End Sub

    Private ReadOnly Property Lineas As DataRow()
        Get
            Return P.DatosFactura.Tables("LINE").Rows.Cast(Of DataRow)().ToArray()
        End Get
    End Property

    Private Shared Function Monto(texto As String) As Decimal
        Return Decimal.Parse(EVSAZA.Globales.RemCurSymbol(texto), Globalization.CultureInfo.GetCultureInfo("es-VE"))
    End Function

    ' A customer by id, articles by barcode and by code (one on promotion, one exempt); the same
    ' article again adds to its line; another customer, a VAT withholding agent, takes the sale.
    <Fact>
    Public Sub LosArticulosDelClienteSumanSusLineasPromocionesEImpuestos()
        EnUi(Sub()
                 Cliente("12345678")
                 Articulo("7591234500011")
                 Articulo("7591234500011")
                 Articulo("A0006")
                 Articulo("a0002")
             End Sub)
        Assert.Equal("Pedro González", P.txt_nombre.Text)
        Assert.Equal({"A0001:2", "A0006:1", "A0002:1"}, Lineas.Select(Function(l) l("CodArticulo") & ":" & CInt(l("Cantidad"))))
        Assert.Equal({"", "03", ""}, Lineas.Select(Function(l) CStr(l("TienePromocion"))))
        Assert.Equal(10D, CDec(Lineas(1)("PorcDescuento")))
        ' 2 x 1,20 + 16% + (2,00 - 10%) + 16% + 1,10 exempt = 5,97 USD, at 36,50 Bs.
        Assert.Equal(5.97D, Monto(P.Txt_TotalUSD.Text))
        Assert.InRange(Monto(P.txt_total.Text), 217.9D, 218.1D)
        Assert.Equal(0D, Monto(P.txt_retencion.Text))

        EnUi(Sub() Cliente("30987654", "J"))
        Assert.Equal("Distribuidora Los Andes, C.A.", P.txt_nombre.Text)
        Assert.Equal("J-30987654", P.lbl_idcliente.Text)
        ' 75% of the VAT is withheld.
        Assert.InRange(Monto(P.Txt_RetencionUSD.Text), 0.5D, 0.53D)
        Assert.Empty(Mensajes)
    End Sub

    ' A customer born on 29 February, in a year without one: the cola's birthday promotion (a few days
    ' around the birthday, ahead of P001) is passed over without ending the search, and P001's 10% applies.
    <Fact>
    Public Sub UnCumpleanosDe29DeFebreroNoQuitaLaPromocionDelArticulo()
        CambiarServidor(Sub(ds)
                            Dim c As DataRow = ds.Tables("Clientes").NewRow(), pr As DataRow = ds.Tables("Promociones").NewRow(), l As DataRow = ds.Tables("PromocionLINE").NewRow()
                            c.ItemArray = ds.Tables("Clientes").Select("CodCliente = 'V12345678'")(0).ItemArray
                            c("CodCliente") = "V29022000" : c("Rif") = "V-29022000-0" : c("NomCliente") = "Rosa Díaz" : c("FechaNacimiento") = New Date(2000, 2, 29)
                            ds.Tables("Clientes").Rows.Add(c)
                            For Each n In {"IntervaloDiasAntesCumpleano", "IntervaloDiasDespuesCumpleano"}
                                If Not ds.Tables("Promociones").Columns.Contains(n) Then ds.Tables("Promociones").Columns.Add(n, GetType(Integer))
                            Next
                            pr.ItemArray = ds.Tables("Promociones").Select("Codigo = 'P001'")(0).ItemArray
                            pr("CodPromocion") = "P029" : pr("Codigo") = "P029" : pr("PorCumpleano") = True : pr("PeriodoValidesCumpleano") = "I"
                            pr("IntervaloDiasAntesCumpleano") = 3 : pr("IntervaloDiasDespuesCumpleano") = 3
                            ds.Tables("Promociones").Rows.InsertAt(pr, 0)
                            l.ItemArray = ds.Tables("PromocionLINE").Select("CodPromocion = 'P001'")(0).ItemArray
                            l("CodPromocion") = "P029"
                            ds.Tables("PromocionLINE").Rows.Add(l)
                        End Sub)
        Try
            EnUi(Sub()
                     Cliente("29022000")
                     Articulo("A0006")
                 End Sub)
            Assert.Equal("Rosa Díaz", P.txt_nombre.Text)
            Assert.Equal({"A0006:03:10"}, Lineas.Select(Function(l) $"{l("CodArticulo")}:{l("TienePromocion")}:{CDec(l("PorcDescuento")):0.##}"))
        Finally
            CambiarServidor(Sub(ds)
                                For Each r In ds.Tables("Promociones").Select("Codigo = 'P029'").Concat(ds.Tables("PromocionLINE").Select("CodPromocion = 'P029'")).Concat(ds.Tables("Clientes").Select("CodCliente = 'V29022000'")).ToArray()
                                    r.Delete()
                                Next
                            End Sub)
        End Try
    End Sub

    ' A line's quantity through Frm_Monto (the cashier holds the right); deleting a line needs a
    ' supervisor: the cashier's own password is refused with the program's message, the
    ' supervisor's lets it through.
    <Fact>
    Public Sub LaCantidadSeCambiaYLaLineaSeBorraConAutorizacion()
        EnUi(Sub()
                 Cliente("12345678")
                 Articulo("A0001")
                 Articulo("A0003")
                 Editar(0, "Cantidad")
                 Responder(Of Frm_Monto)(Sub(m)
                                             m.txt_filtro.Text = "3"
                                             m.Btn_Aceptar.PerformClick()
                                         End Sub)
                 Enter()
             End Sub)
        Assert.Equal(3D, CDec(Lineas(0)("Cantidad")))
        Assert.Equal(3.6D, Math.Round(CDec(Lineas(0)("TotalLineaUSD")), 2))
        ' (3 x 1,20 + 3,50) + 16% = 8,24 USD.
        Assert.Equal(8.24D, Monto(P.Txt_TotalUSD.Text))

        EnUi(Sub()
                 P.grd_articulos.CurrentCell = P.grd_articulos.Rows(1).Cells("Descripcion")
                 Autorizar("1234")
                 Tecla(Keys.F2)
             End Sub)
        Assert.Equal({"El usuario no posee privilegios para autorizar esta transacción"}, Mensajes)
        Assert.Equal(2, Lineas.Length)
        EnUi(Sub()
                 Autorizar("9999")
                 Tecla(Keys.F2)
             End Sub)
        Assert.Equal({"A0001"}, Lineas.Select(Function(l) CStr(l("CodArticulo"))))
        Assert.Equal(4.18D, Monto(P.Txt_TotalUSD.Text))
    End Sub

    ' F4 holds the sale on the server under the customer's code and clears the screen; F5 brings it
    ' back; F3 on the recalled sale cancels it and deletes it from hold.
    <Fact>
    Public Sub LaVentaSePoneEnEsperaSeRecuperaYSeCancela()
        Dim codigo As String = Nothing
        EnUi(Sub()
                 Cliente("30987654", "J")
                 Articulo("A0004")
                 Articulo("A0002")
                 Responder(Of Frm_SelcNumCorrelativo)(Sub(c)
                                                          codigo = c.txt_filtro.Text
                                                          c.Btn_Aceptar.PerformClick()
                                                      End Sub)
                 Tecla(Keys.F4)
             End Sub)
        Assert.StartsWith("J-30987654-E", codigo)
        Assert.Equal(1, TablaServidor("EsperaHDR").Select($"NumFactura = '{codigo}' AND Rif = 'J-30987654'").Length)
        Assert.Equal(2, TablaServidor("EsperaLINE").Select($"NumFactura = '{codigo}'").Length)
        Assert.Empty(Lineas)
        Assert.Equal("", P.txt_cedula.Text)

        EnUi(Sub()
                 Responder(Of Frm_CargarFacturaE)(Sub(c)
                                                      c.Grd_Facturas.CurrentCell = c.Grd_Facturas.Rows.Cast(Of DataGridViewRow).First(Function(r) codigo.Equals(r.Cells("NumFactura").Value)).Cells("NumFactura")
                                                      c.Btn_guardar.PerformClick()
                                                  End Sub)
                 Tecla(Keys.F5)
             End Sub)
        Assert.Equal({"A0004", "A0002"}, Lineas.Select(Function(l) CStr(l("CodArticulo"))))
        Assert.Equal("Distribuidora Los Andes, C.A.", P.txt_nombre.Text)
        Assert.True(P.Enabled)

        EnUi(Sub() Tecla(Keys.F3))
        Assert.Equal({"Se cancelara el documento actual, ¿Desea continuar?", "¿Desea eliminar la factura en espera?"}, Mensajes)
        Assert.Empty(TablaServidor("EsperaHDR").Select($"NumFactura = '{codigo}'"))
        Assert.Empty(Lineas)
    End Sub

    ' An unknown id offers to create the customer (Frm_Clientes saves it with its fiscal address and
    ' the sale takes it); editing a customer (a seeded one, with no loyalty programme) needs a
    ' supervisor and saves the change.
    <Fact>
    Public Sub ElClienteNuevoSeCreaYSeEdita()
        EnUi(Sub()
                 Responder(Of Frm_Clientes)(Sub(c)
                                                c.Txt_Nombre.Text = "Rosa Díaz"
                                                c.Txt_Direccion.Text = "Calle 10, Barquisimeto"
                                                c.Txt_Telefono.Text = "04125550606"
                                                c.Btn_guardar.PerformClick()
                                            End Sub)
                 Cliente("11222333")
             End Sub)
        Assert.Equal({"El cliente no existe, ¿Desea crearlo?"}, Mensajes)
        Assert.Equal("Rosa Díaz", P.txt_nombre.Text)
        Assert.Equal(1, TablaServidor("Clientes").Select("CodCliente = 'V-11222333' AND Telefono = '04125550606'").Length)
        Assert.Equal(1, TablaServidor("ClienteDirecciones").Select("CodCliente = 'V-11222333' AND CodDireccion = 'FISCAL'").Length)

        EnUi(Sub()
                 Cliente("20111222")
                 Autorizar("9999")
                 Responder(Of Frm_Clientes)(Sub(c)
                                                c.Txt_Telefono.Text = "04125550707"
                                                c.Btn_guardar.PerformClick()
                                            End Sub)
                 Invocar(P, "Label2_Click", P.Label2, EventArgs.Empty)
             End Sub)
        Assert.Equal(1, TablaServidor("Clientes").Select("CodCliente = 'V-20111222' AND Telefono = '04125550707'").Length)
        Assert.Equal("04125550707", P.txt_telefono.Text)
    End Sub

    ' A weighed article takes the weight typed in Frm_Monto, or the one its scale label carries
    ' (20 + code A0005 + 01250 grams + check digit: 1,250 kg).
    <Fact>
    Public Sub ElPesableTomaElPesoEscritoODeSuEtiqueta()
        EnUi(Sub()
                 Cliente("12345678")
                 Responder(Of Frm_Monto)(Sub(m)
                                             m.txt_filtro.Text = "0,75"
                                             m.Btn_Aceptar.PerformClick()
                                         End Sub)
                 Articulo("A0005")
                 Articulo("20A0005012507")
             End Sub)
        Assert.Equal({0.75D, 1.25D}, Lineas.Select(Function(l) CDec(l("Cantidad"))))
        ' 2 kg at 5,00 + 16%.
        Assert.Equal(11.6D, Monto(P.Txt_TotalUSD.Text))
    End Sub

    ' The customer found by name (Ctrl+Shift) and the article by name (Alt+B) in Frm_Busqueda.
    <Fact>
    Public Sub ElClienteYElArticuloSeBuscanPorNombre()
        EnUi(Sub()
                 Buscar("Andes")
                 Tecla(Keys.Control Or Keys.Shift Or Keys.ShiftKey)
                 Buscar("arroz")
                 Tecla(Keys.Alt Or Keys.B)
             End Sub)
        Assert.Equal("J-30987654", P.lbl_idcliente.Text)
        Assert.Equal({"A0002"}, Lineas.Select(Function(l) CStr(l("CodArticulo"))))
        Assert.Empty(Mensajes)
    End Sub

    ' Editing a line by its cells (Enter on the grid): the price, the discount and (in a store that
    ' keeps price lists) the price list, each with a supervisor's authorisation, and the stock.
    <Fact>
    Public Sub LaLineaSeEditaEnPrecioListaDescuentoYMuestraSuExistencia()
        Dim existencia As Object = Nothing
        EVSAZA.Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios = True
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0001")
                     Articulo("A0004")
                     Articulo("A0002")
                     P.DarFormato()
                     Editar(0, "PrecioUSD")
                     Autorizar("9999")
                     Responder(Of Frm_CambioPrecio)(Sub(c)
                                                        c.Txt_PrecioUSD.Focus()
                                                        c.Txt_PrecioUSD.Text = "1,00"
                                                        c.Btn_Aceptar.PerformClick()
                                                    End Sub)
                     Enter()
                     Editar(1, "PorcDescuento")
                     Autorizar("9999")
                     Responder(Of Frm_Opciones_descuento)(Sub(d)
                                                              d.txt_porc.Text = "10"
                                                              d.Btn_guardar.PerformClick()
                                                          End Sub)
                     Enter()
                     Editar(2, "CodigoListaPrecio")
                     Autorizar("9999")
                     Responder(Of Frm_ListaPrecioSelect)(Sub(l)
                                                             l.cmb_ListaPrecio.SelectedIndex = l.cmb_ListaPrecio.FindStringExact("Mayoristas")
                                                             l.Btn_Aceptar.PerformClick()
                                                         End Sub)
                     Enter()
                     Editar(1, "CodArticulo")
                     Responder(Of Frm_InfExitencia)(Sub(i)
                                                        existencia = i.Grd_Existencia.Rows(0).Cells("Existencia").Value
                                                        i.Btn_Cerrar.PerformClick()
                                                    End Sub)
                     Enter()
                 End Sub)
        Finally
            EVSAZA.Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios = False
        End Try
        Assert.Equal({"1:1,00:0:1", "1:4,80:10:1", "2:1,00:0:1"}, Lineas.Select(Function(l) $"{l("CodigoListaPrecio")}:{CDec(l("PrecioUsd")).ToString("N2", Globalization.CultureInfo.GetCultureInfo("es-VE"))}:{CDec(l("PorcDescuento"))}:{CDec(l("Cantidad"))}"))
        Assert.Equal(NotasTests.Stock("A0004"), CDec(existencia))
        ' 1,00 + 16% + (4,80 - 10%) + 16% + 1,00 exempt.
        Assert.Equal(7.17D, Monto(P.Txt_TotalUSD.Text))
        Assert.Empty(Mensajes)
    End Sub

    ' In a store that asks the reason of a price change, Frm_Motivo offers the active reasons and
    ' the one chosen goes with the change to the audit.
    <Fact>
    Public Sub ElCambioDePrecioLlevaSuMotivo()
        Dim motivos As New List(Of String)
        EVSAZA.Globales.ConfigPOS.ManejaMotivosCambioPrecio = True
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0003")
                     Editar(0, "PrecioUSD")
                     Autorizar("9999")
                     Responder(Of Frm_Motivo)(Sub(m)
                                                  motivos.AddRange(m.Cbo_Motivo.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("NombreMotivo"))))
                                                  m.Cbo_Motivo.SelectedIndex = m.Cbo_Motivo.FindStringExact("Precio de la competencia")
                                                  m.Btn_Aceptar.PerformClick()
                                              End Sub)
                     Responder(Of Frm_CambioPrecio)(Sub(c)
                                                        c.Txt_PrecioUSD.Focus()
                                                        c.Txt_PrecioUSD.Text = "3,00"
                                                        c.Btn_Aceptar.PerformClick()
                                                    End Sub)
                     Enter()
                 End Sub)
        Finally
            EVSAZA.Globales.ConfigPOS.ManejaMotivosCambioPrecio = False
        End Try
        Assert.Equal({"Error de etiquetado", "Mercancía con defecto", "Precio de la competencia"}, motivos)
        Assert.Equal(3D, Math.Round(CDec(Lineas(0)("PrecioUsd")), 2))
        Assert.Single(TablaServidor("Auditoria").Select("TipoAccion = 'Cambio Precio' AND Accion LIKE '%A0003%' AND Accion LIKE '%Motivo: Precio de la competencia%'"))
        Assert.Empty(Mensajes)
    End Sub

    ' In a store that sells by units of measure, an article of a group with a box of 12 asks its
    ' unit as it is added (Frm_UndMedAltSelect2); the line's unit is changed again from its cell
    ' (Frm_UndMedAltSelect, with a supervisor), its factor and price following the unit.
    <Fact>
    Public Sub LaLineaSeVendeEnOtraUnidadDeMedida()
        Dim pos = EVSAZA.Globales.ConfigPOS
        pos.VentaPorUndMed = True
        pos.PreguntarUndMedAgregar = True
        Dim linea As Func(Of String) = Function() $"{Lineas(0)("ArtUMVenta")}:{CDec(Lineas(0)("ArtFactorUM"))}:{CDec(Lineas(0)("TotalCantidadXUndMed"))}:{CDec(Lineas(0)("PrecioUsd")).ToString("N2", Globalization.CultureInfo.GetCultureInfo("es-VE"))}"
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Responder(Of Frm_UndMedAltSelect2)(Sub(u)
                                                            u.Cbo_UndMed.SelectedValue = "CJ12"
                                                            u.Btn_Aceptar.PerformClick()
                                                        End Sub)
                     Articulo("A0007")
                 End Sub)
            Assert.Equal("CJ12:12:12:18,00", linea())
            ' A box of 12 at 1,50 + 16%.
            Assert.Equal(20.88D, Monto(P.Txt_TotalUSD.Text))
            Assert.True(P.Enabled)

            EnUi(Sub()
                     P.DarFormato()
                     Editar(0, "ArtUMVenta")
                     Autorizar("9999")
                     Responder(Of Frm_UndMedAltSelect)(Sub(u)
                                                           u.Cbo_UndMed.SelectedValue = "UND"
                                                           u.Btn_Aceptar.PerformClick()
                                                       End Sub)
                     Enter()
                 End Sub)
        Finally
            pos.VentaPorUndMed = False
            pos.PreguntarUndMedAgregar = False
        End Try
        Assert.Equal("UND:1:1:1,50", linea())
        Assert.Equal(1.74D, Monto(P.Txt_TotalUSD.Text))
        Assert.Empty(Mensajes)
    End Sub

    ' The same store: the cashier cancels the unit asked as the article is added, and the sale takes
    ' no line.
    <Fact>
    Public Sub ElArticuloNoSeAgregaSiSeCancelaSuUnidadDeMedida()
        Dim pos = EVSAZA.Globales.ConfigPOS
        pos.VentaPorUndMed = True
        pos.PreguntarUndMedAgregar = True
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Responder(Of Frm_UndMedAltSelect2)(Sub(u) u.Btn_Cancelar.PerformClick())
                     Articulo("A0007")
                 End Sub)
        Finally
            pos.VentaPorUndMed = False
            pos.PreguntarUndMedAgregar = False
        End Try
        Assert.Empty(Lineas)
        Assert.True(P.Enabled)
        Assert.Empty(Mensajes)
    End Sub

    ' A store that asks who collects the sale: the second salesperson is chosen and the supervisor
    ' authorizes, and the payment names that salesperson.
    <Fact>
    Public Sub ElVendedorDeCobroElegidoLlegaAlPago()
        Dim vendedor As String = Nothing
        EVSAZA.Globales.ConfigPOS.ManejaVendedorCobro = True
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0001")
                     Responder(Of Frm_Vendedores)(Sub(v) CType(v.Controls.Find("Btn_1", True)(0), Object).PerformClick())
                     Autorizar("9999")
                     Responder(Of Frm_Pago)(Sub(f)
                                                vendedor = f.Txt_NomVendedorCobro.Text
                                                f.Close()
                                            End Sub)
                     Tecla(Keys.F6)
                 End Sub)
        Finally
            EVSAZA.Globales.ConfigPOS.ManejaVendedorCobro = False
        End Try
        Assert.Equal("José Rodríguez", vendedor)
    End Sub

    ' The same store: a box is taken for the first A0007; for the second the cashier closes the unit
    ' asked (Alt+F4) without choosing, and the sale keeps its one line.
    <Fact>
    Public Sub LaUnidadCerradaSinElegirNoRepiteLaAnterior()
        Dim pos = EVSAZA.Globales.ConfigPOS
        pos.VentaPorUndMed = True
        pos.PreguntarUndMedAgregar = True
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Responder(Of Frm_UndMedAltSelect2)(Sub(u)
                                                            u.Cbo_UndMed.SelectedValue = "CJ12"
                                                            u.Btn_Aceptar.PerformClick()
                                                        End Sub)
                     Articulo("A0007")
                     Responder(Of Frm_UndMedAltSelect2)(Sub(u) u.Close())
                     Articulo("A0007")
                 End Sub)
        Finally
            pos.VentaPorUndMed = False
            pos.PreguntarUndMedAgregar = False
        End Try
        Assert.Single(Lineas)
        Assert.Equal(1D, CDec(Lineas(0)("Cantidad")))
        Assert.Empty(Mensajes)
    End Sub

    ' In a store with an alternate rate (here 40,00), Label21 applies it with the supervisor's
    ' authorisation and reprices the sale in Bs.
    <Fact>
    Public Sub LaTasaAlternaSeAplicaConAutorizacion()
        Dim tasas = EVSAZA.Globales.ConfigPOS.TasaCambio
        Dim alterna As Decimal = tasas.TasaUsd_Alt
        tasas.ManejaTasaAlterna = True
        tasas.TasaUsd_Alt = 40D
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0003")
                     Autorizar("9999")
                     Invocar(P, "Label21_Click", P.Label21, EventArgs.Empty)
                 End Sub)
            Assert.True(P.Chk_TasaAlt.Checked)
            ' 3,50 + 16% at 40,00 Bs.
            Assert.Equal(162.4D, Monto(P.txt_total.Text))
            Assert.Equal(4.06D, Monto(P.Txt_TotalUSD.Text))
            Assert.Empty(Mensajes)
        Finally
            EnUi(Sub() P.Chk_TasaAlt.Checked = False)
            tasas.ManejaTasaAlterna = False
            tasas.TasaUsd_Alt = alterna
            tasas.TasaUsd = tasas.TasaUsdResp
        End Try
    End Sub

    ' The same alternate rate on a box of 12 (A0007, in a store that sells by units of measure)
    ' reprices the box from its unit price, not twelve times over.
    <Fact>
    Public Sub LaTasaAlternaRepreciaLaCajaDesdeSuPrecioPorUnidad()
        Dim pos = EVSAZA.Globales.ConfigPOS, tasas = pos.TasaCambio
        Dim alterna As Decimal = tasas.TasaUsd_Alt
        pos.VentaPorUndMed = True
        pos.PreguntarUndMedAgregar = True
        tasas.ManejaTasaAlterna = True
        tasas.TasaUsd_Alt = 40D
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Responder(Of Frm_UndMedAltSelect2)(Sub(u)
                                                            u.Cbo_UndMed.SelectedValue = "CJ12"
                                                            u.Btn_Aceptar.PerformClick()
                                                        End Sub)
                     Articulo("A0007")
                     Autorizar("9999")
                     Invocar(P, "Label21_Click", P.Label21, EventArgs.Empty)
                 End Sub)
            ' A box of 12 at 1,50 + 16% at 40,00 Bs.
            Assert.Equal(20.88D, Monto(P.Txt_TotalUSD.Text))
            Assert.Equal(835.2D, Monto(P.txt_total.Text))
            Assert.Empty(Mensajes)
        Finally
            EnUi(Sub() P.Chk_TasaAlt.Checked = False)
            pos.VentaPorUndMed = False
            pos.PreguntarUndMedAgregar = False
            tasas.ManejaTasaAlterna = False
            tasas.TasaUsd_Alt = alterna
            tasas.TasaUsd = tasas.TasaUsdResp
        End Try
    End Sub

    ' On the sale's second page (F12), the seller changed through its search (Alt+V) and the
    ' warehouse through its combo with a supervisor's authorisation; the manual and contingency
    ' modes, which exclude each other.
    <Fact>
    Public Sub ElVendedorElAlmacenYLaModalidadDeLaVentaSeCambian()
        EnUi(Sub()
                 Cliente("12345678")
                 Tecla(Keys.F12)
                 Buscar("josé")
                 Tecla(Keys.Alt Or Keys.V)
                 Autorizar("9999")
                 Invocar(P, "Cmb_Alm_Click", P.Cmb_Alm, EventArgs.Empty)
                 P.Cmb_Alm.SelectedValue = "02"
                 Articulo("A0001")
                 Tecla(Keys.Control Or Keys.M)
                 Tecla(Keys.Control Or Keys.Alt Or Keys.C)
             End Sub)
        Assert.Equal({"V02", "José Rodríguez"}, {P.Txt_Vendedor.Tag, P.Txt_Vendedor.Text})
        Assert.Equal({"02:V02"}, Lineas.Select(Function(l) $"{l("CodigoAlmacen")}:{l("CodVendedorPOS")}"))
        Assert.Equal("MANUAL", P.TipoFacturacion)
        Assert.Equal({"¿Desea autorizar la emisión de una factura manual?", "No se puede activar la modalidad de contigencia,modalidad de factura manual activa"}, Mensajes)

        Limpiar()
        EnUi(Sub()
                 Tecla(Keys.Control Or Keys.M)
                 Autorizar("9999")
                 Tecla(Keys.Control Or Keys.Alt Or Keys.C)
                 P.Cmb_Alm.SelectedValue = "01"
                 Tecla(Keys.F11)
             End Sub)
        Assert.Equal({"¿Desea desactivar emisión de una factura manual?"}, Mensajes)
        Assert.True(P.chk_factcont.Checked)
        Assert.Equal("CONTINGENCIA", P.TipoFacturacion)
        ' Contingency lasts over sales until its box is cleared.
        EnUi(Sub() P.chk_factcont.Checked = False)
        Assert.Equal("", P.TipoFacturacion)
    End Sub

    ' A back posting date through Frm_FechaContabilizacion with a supervisor: a rate below the one
    ' in force on that date is refused; a higher one needs another authorisation and reprices the
    ' sale, which can then no longer be held.
    <Fact>
    Public Sub LaFechaDeContabilizacionCambiaLaTasaDeLaVenta()
        Dim tasas = EVSAZA.Globales.ConfigPOS.TasaCambio
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0003")
                     For Each tasa As String In {"30,00", "40,00"}
                         Autorizar("9999")
                         Responder(Of Frm_FechaContabilizacion)(Sub(f)
                                                                    f.DT_FechaContailizacion.Value = Today.AddDays(-1)
                                                                    f.Txt_TasaUSD.Text = tasa
                                                                    f.Btn_Aceptar.PerformClick()
                                                                    If f.Visible Then f.Btn_Cancelar.PerformClick()
                                                                End Sub)
                         Autorizar("9999")
                         Invocar(P, "Label12_Click", P.Label12, EventArgs.Empty)
                     Next
                 End Sub)
        Finally
            tasas.TasaUsd = tasas.TasaUsdResp
        End Try
        Assert.Equal({"La tasa de cambio(USD) ingresada es menor a la tasa registrada en el sistema para la fecha seleccionada."}, Mensajes)
        Assert.Equal(Today.AddDays(-1).ToString("d", Globalization.CultureInfo.GetCultureInfo("es-VE")), P.lblfecha.Text)
        ' 3,50 + 16% at 40,00 Bs.
        Assert.Equal(162.4D, Monto(P.txt_total.Text))
        Assert.False(P.btn_VentaenEspera.Enabled)
    End Sub

    ' A discount on the whole sale from the options (F7, F2) with a supervisor, and the breakdowns
    ' of its discounts, taxes and VAT withholding (the customer withholds 75%).
    <Fact>
    Public Sub ElDescuentoDeLaVentaYSusDesgloses()
        Dim desglose As New List(Of String)
        EnUi(Sub()
                 Cliente("30987654", "J")
                 Articulo("A0001")
                 Articulo("A0004")
                 Responder(Of Frm_Opciones)(Sub(o)
                                                Autorizar("9999")
                                                Responder(Of Frm_Opciones_descuento)(Sub(d)
                                                                                         d.btn_descuentototal.PerformClick()
                                                                                         d.txt_porc.Text = "5"
                                                                                         d.Btn_guardar.PerformClick()
                                                                                     End Sub)
                                                Invocar(o, "Frm_Opciones_KeyDown", o, New KeyEventArgs(Keys.F2))
                                                o.Close()
                                            End Sub)
                 Tecla(Keys.F7)
                 Responder(Of Frm_InfoDescuento)(Sub(f)
                                                     desglose.Add(f.Lbl_TotalDscto.Text)
                                                     f.Close()
                                                 End Sub)
                 Responder(Of Frm_InfoImpuestos)(Sub(f)
                                                     desglose.Add(f.Lbl_BaseGravableUsd.Text & " " & f.Lbl_IvaGravableUsd.Text)
                                                     f.Close()
                                                 End Sub)
                 Responder(Of Frm_InfoRetenciones)(Sub(f)
                                                       desglose.Add(f.Lbl_RetencionIVAUsd.Text)
                                                       f.Close()
                                                   End Sub)
                 For Each etiqueta As Control In {P.Label8, P.Label9, P.Label20}
                     Invocar(P, etiqueta.Name & "_Click", etiqueta, EventArgs.Empty)
                 Next
             End Sub)
        Assert.Equal({5D, 5D}, Lineas.Select(Function(l) CDec(l("PorcDescuento"))))
        ' 6,00 less 5% is 5,70; its VAT 0,91, of which 75% is withheld.
        Assert.Equal({"$0.30", "$5.70 $0.91", "$0.68"}, desglose)
        Assert.Empty(Mensajes)
    End Sub

    ' Ctrl+P lists the promotions in force, of which only a combo can be taken; an earlier invoice
    ' is copied into the sale (Label17, with a supervisor) with its customer and lines at today's
    ' prices.
    <Fact>
    Public Sub LasPromocionesSeListanYLaFacturaAnteriorSeCopia()
        Dim promociones As New List(Of String)
        EnUi(Sub()
                 Responder(Of Frm_Busqueda)(Sub(b) Cuando(Function() b.Grd_Busqueda.Rows.Count > 0,
                                                         Sub()
                                                             promociones.AddRange(b.Grd_Busqueda.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells("Codigo").Value}:{r.Cells("Tipo").Value}"))
                                                             b.Grd_Busqueda.CurrentCell = b.Grd_Busqueda.Rows(0).Cells("Nombre")
                                                             b.Btn_Aceptar.PerformClick()
                                                             b.btn_salir.PerformClick()
                                                         End Sub))
                 Tecla(Keys.Control Or Keys.P)
                 Autorizar("9999")
                 Responder(Of Frm_CopiarFactura)(Sub(c)
                                                     c.Dt_Desde.Value = New Date(2025, 6, 1)
                                                     c.Btn_Buscar.PerformClick()
                                                     c.Grd_Facturas.CurrentCell = c.Grd_Facturas.Rows.Cast(Of DataGridViewRow).First(Function(r) "A01-00000090".Equals(r.Cells("NumFactura").Value)).Cells("NumFactura")
                                                     c.Btn_Copiar.PerformClick()
                                                 End Sub)
                 Invocar(P, "Label17_Click", P.Label17, EventArgs.Empty)
             End Sub)
        Assert.Equal({"P001:PROMOCION"}, promociones)
        Assert.Equal({"Solo puedes seleccionar combos por esta opción."}, Mensajes)
        Assert.Equal("Pedro González", P.txt_nombre.Text)
        Assert.Equal({"A0001:2", "A0003:1"}, Lineas.Select(Function(l) l("CodArticulo") & ":" & CInt(l("Cantidad"))))
        ' (2 x 1,20 + 3,50) + 16%.
        Assert.Equal(6.84D, Monto(P.Txt_TotalUSD.Text))
    End Sub

    ' With the register's RFID reader (the GReader stand-in on its port, reading the tags of its tag
    ' file; a tag holds its article's barcode and a 0), F10 adds the tagged articles, under the
    ' program's splash; a tag read again is not added twice.
    <Fact>
    Public Sub LasEtiquetasRFIDAgreganSusArticulos()
        Dim puerto As String = Path.Combine(DatosServidor, "lector-rfid")
        File.WriteAllText(puerto, "")
        Dim etiquetas As String = CStr(Type.GetType("GDotnet.Reader.Api.DAL.GClient, GReaderApi").GetField("Archivo", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing))
        File.WriteAllLines(etiquetas, {"759123450001100000000000;E2801170000002000000A001;;", "759123450004200000000000;E2801170000002000000A002;;"})
        Dim pos = EVSAZA.Globales.ConfigPOS, lector = EVSAZA.Globales.ConfigCaja.RFID
        pos.RFID = True
        lector.TipoConexionRFID = "0"
        lector.PuertoRFID = puerto
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Tecla(Keys.F10)
                     Tecla(Keys.F10)
                 End Sub)
        Finally
            pos.RFID = False
        End Try
        Assert.Equal({"A0001:1", "A0004:1"}, Lineas.Select(Function(l) l("CodArticulo") & ":" & CInt(l("Cantidad"))))
        Assert.Empty(Mensajes)
    End Sub

    ' In a store with price lists and sales to third parties: the sale's price list changed with
    ' Ctrl+L (supervisor) reprices the lines, and the customer's other address (Lbl_Nombre) becomes
    ' the delivery address.
    <Fact>
    Public Sub LaListaDeLaVentaYLaDireccionDeDespachoSeEligen()
        Dim pos = EVSAZA.Globales.ConfigPOS
        pos.ListaPrecio.ManejaListasdePrecios = True
        pos.DocATerceros = True
        Try
            EnUi(Sub()
                     ' The button such a store shows from the start.
                     P.Btn_CambiarListaPrecios.Visible = True
                     P.Btn_CambiarListaPrecios.Enabled = True
                     Cliente("30987654", "J")
                     Articulo("A0001")
                     Articulo("A0006")
                     Tecla(Keys.F12)
                     Autorizar("9999")
                     Buscar("mayor")
                     Tecla(Keys.Control Or Keys.L)
                     Buscar("almacen")
                     Invocar(P, "Lbl_Nombre_Click", P.Lbl_Nombre, EventArgs.Empty)
                     Tecla(Keys.F11)
                     P.Btn_CambiarListaPrecios.Visible = False
                     P.Btn_CambiarListaPrecios.Enabled = False
                 End Sub)
        Finally
            pos.ListaPrecio.ManejaListasdePrecios = False
            pos.DocATerceros = False
        End Try
        Assert.Equal({"¿Desea actualizar los precios de los artículos ya agregados?"}, Mensajes)
        Assert.Equal({"A0001:2:1,10", "A0006:2:1,80"}, Lineas.Select(Function(l) $"{l("CodArticulo")}:{l("CodigoListaPrecio")}:{CDec(l("PrecioUsd")).ToString("N2", Globalization.CultureInfo.GetCultureInfo("es-VE"))}"))
        Dim h As DataRow = P.DatosFactura.Tables("HDR").Rows(0)
        Assert.Equal({"ALMACEN2", "Zona industrial, El Vigía"}, {h("CodDireccion"), h("DireccionDespacho")})
    End Sub

    ' The same article on two lines (one from each warehouse): the sale's price list changed with
    ' Ctrl+L reprices both lines, and the total follows.
    <Fact>
    Public Sub LaListaDeLaVentaRepreciaCadaLineaDelMismoArticulo()
        EVSAZA.Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios = True
        Try
            EnUi(Sub()
                     P.Btn_CambiarListaPrecios.Visible = True
                     P.Btn_CambiarListaPrecios.Enabled = True
                     Cliente("12345678")
                     Articulo("A0001")
                     Autorizar("9999")
                     Invocar(P, "Cmb_Alm_Click", P.Cmb_Alm, EventArgs.Empty)
                     P.Cmb_Alm.SelectedValue = "02"
                     Articulo("A0001")
                     Tecla(Keys.F12)
                     Autorizar("9999")
                     Buscar("mayor")
                     Tecla(Keys.Control Or Keys.L)
                     P.Cmb_Alm.SelectedValue = "01"
                     P.Btn_CambiarListaPrecios.Visible = False
                     P.Btn_CambiarListaPrecios.Enabled = False
                 End Sub)
        Finally
            EVSAZA.Globales.ConfigPOS.ListaPrecio.ManejaListasdePrecios = False
        End Try
        Assert.Equal({"¿Desea actualizar los precios de los artículos ya agregados?"}, Mensajes)
        Assert.Equal({"A0001:01:2:1,10", "A0001:02:2:1,10"}, Lineas.Select(Function(l) $"{l("CodArticulo")}:{l("CodigoAlmacen")}:{l("CodigoListaPrecio")}:{CDec(l("PrecioUsd")).ToString("N2", Globalization.CultureInfo.GetCultureInfo("es-VE"))}"))
        ' 2 x 1,10 + 16%.
        Assert.Equal(2.55D, Monto(P.Txt_TotalUSD.Text))
    End Sub

    ' In a store where the customer's e-mail is mandatory, F6 for a customer with none is refused
    ' with the program's message, and the screen's keys (KeyPreview) work again afterwards.
    <Fact>
    Public Sub SinElCorreoObligatorioLaVentaNoSeProcesaYLasTeclasSiguen()
        EVSAZA.Globales.ConfigPOS.EmailObligatorio = True
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0001")
                     Tecla(Keys.F6)
                 End Sub)
        Finally
            EVSAZA.Globales.ConfigPOS.EmailObligatorio = False
        End Try
        Assert.Equal({"El cliente no posee un correo electronico registrado"}, Mensajes)
        Assert.True(P.KeyPreview)
    End Sub

    ' F6 checks the sale and opens Frm_Pago with its totals in Bs and USD.
    <Fact>
    Public Sub ProcesarAbreElPagoConLosTotalesDeLaVenta()
        Dim aPagar As String = Nothing, usd As String = Nothing
        EnUi(Sub()
                 Cliente("12345678")
                 Articulo("A0003")
                 Articulo("A0002")
                 Responder(Of Frm_Pago)(Sub(f)
                                            aPagar = f.Txt_aPagar.Text
                                            usd = f.Txt_Usd.Text
                                            f.Close()
                                        End Sub)
                 Tecla(Keys.F6)
             End Sub)
        Assert.Equal(EVSAZA.Globales.RemCurSymbol(P.txt_total.Text), aPagar)
        ' 3,50 + 16% + 1,10 exempt.
        Assert.Equal(5.16D, Monto(usd))
    End Sub

    ' The program's messages: unknown, blocked and unsold codes, an empty password or quantity, a
    ' wrong password, a blocked customer, and a document left without its customer.
    <Fact>
    Public Sub LasFaltasDanLosMensajesDelPrograma()
        EnUi(Sub()
                 Cliente("81234567", "E")
                 Cliente("12345678")
                 Articulo("7590000000000")
                 Articulo("A0008")
                 Articulo("A0001")
                 P.grd_articulos.CurrentCell = P.grd_articulos.Rows(0).Cells("Cantidad")
                 Responder(Of Frm_Monto)(Sub(m)
                                             m.txt_filtro.Text = ""
                                             m.Btn_Aceptar.PerformClick()
                                             Mensajes.Add(m.Etiqueta.Text)
                                             m.Btn_Cancelar.PerformClick()
                                         End Sub)
                 Invocar(P, "Grd_articulos_KeyDown", P.grd_articulos, New KeyEventArgs(Keys.Enter))
                 Responder(Of Frm_Autorizacion)(Sub(a)
                                                    a.Btn_Aceptar.PerformClick()
                                                    a.Btn_Cancelar.PerformClick()
                                                End Sub)
                 Tecla(Keys.F2)
                 Autorizar("0000")
                 Tecla(Keys.F2)
                 P.txt_cedula.Text = ""
                 Tecla(Keys.F4)
             End Sub)
        Assert.Equal({"El cliente se encuetra bloqueado, no se permiten ventas al cliente seleccionado",
                      "El producto seleccionado no existe, por favor verifique",
                      "El artículo se encuentra bloquedo",
                      "Debe ingresar la cantidad",
                      "Debe introducir la contraseña",
                      "Usuario incorrecto",
                      "El documento esta incompleto, debe seleccionar el Cliente"}, Mensajes)
        Assert.Equal(1, Lineas.Length)
    End Sub

    ' A weighed article on a promotion by price list (type 06, from 0,25 kg): at F6 its line is put
    ' back at the promotion's list with the weight it had.
    <Fact>
    Public Sub ElPesableEnPromocionTipo06VuelveConSuPeso()
        CambiarServidor(Sub(ds)
                            Dim pr As DataRow = ds.Tables("Promociones").NewRow(), g As DataRow = ds.Tables("GruposPromocion").NewRow(), a As DataRow = ds.Tables("GrupoPromocionArticulos").NewRow()
                            If Not ds.Tables("Promociones").Columns.Contains("CodigoListaPrecio") Then ds.Tables("Promociones").Columns.Add("CodigoListaPrecio", GetType(String))
                            If Not ds.Tables("Promociones").Columns.Contains("CantidadListaPrecio") Then ds.Tables("Promociones").Columns.Add("CantidadListaPrecio", GetType(Decimal))
                            pr.ItemArray = ds.Tables("Promociones").Select("Codigo = 'P001'")(0).ItemArray
                            pr("CodPromocion") = "P006" : pr("Codigo") = "P006" : pr("CodTipoPromo") = "06" : pr("CodGrupoPromo") = "G006"
                            pr("CodigoListaPrecio") = "1" : pr("CantidadListaPrecio") = 0.25D
                            ds.Tables("Promociones").Rows.Add(pr)
                            g.ItemArray = ds.Tables("GruposPromocion").Select("CodGrupoPromo = 'G001'")(0).ItemArray
                            g("CodGrupoPromo") = "G006"
                            ds.Tables("GruposPromocion").Rows.Add(g)
                            a("CodGrupoPromo") = "G006" : a("CodArticulo") = "A0005" : a("Excluido") = False
                            ds.Tables("GrupoPromocionArticulos").Rows.Add(a)
                        End Sub)
        Dim lineasAlPagar As String() = Nothing, usd As String = Nothing
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Responder(Of Frm_Monto)(Sub(m)
                                                 m.txt_filtro.Text = "0,4"
                                                 m.Btn_Aceptar.PerformClick()
                                             End Sub)
                     Articulo("A0005")
                     Responder(Of Frm_Pago)(Sub(f)
                                                lineasAlPagar = Lineas.Select(Function(l) $"{l("CodArticulo")}:{l("TienePromocion")}:{CDec(l("Cantidad")).ToString("0.###", Globalization.CultureInfo.GetCultureInfo("es-VE"))}").ToArray()
                                                usd = f.Txt_Usd.Text
                                                f.Close()
                                            End Sub)
                     Tecla(Keys.F6)
                 End Sub)
            Assert.Equal({"A0005:06:0,4"}, lineasAlPagar)
            ' 0,4 kg at 5,00 + 16%.
            Assert.Equal(2.32D, Monto(usd))
        Finally
            CambiarServidor(Sub(ds)
                                For Each r In ds.Tables("Promociones").Select("Codigo = 'P006'").Concat(ds.Tables("GruposPromocion").Select("CodGrupoPromo = 'G006'")).Concat(ds.Tables("GrupoPromocionArticulos").Select("CodGrupoPromo = 'G006'")).ToArray()
                                    r.Delete()
                                Next
                            End Sub)
        End Try
    End Sub

    ' An accumulated buy-n promotion (type 04, P004) of 10% from CantidadVenta units of the articles given.
    Private Shared Sub Promocion04(cantidadVenta As Decimal, ParamArray articulos As String())
        CambiarServidor(Sub(ds)
                            Dim pr As DataRow = ds.Tables("Promociones").NewRow(), g As DataRow = ds.Tables("GruposPromocion").NewRow(), l As DataRow = ds.Tables("PromocionLINE").NewRow()
                            If Not ds.Tables("Promociones").Columns.Contains("TipoCondAplicar") Then ds.Tables("Promociones").Columns.Add("TipoCondAplicar", GetType(String))
                            If Not ds.Tables("PromocionLINE").Columns.Contains("CantidadVenta") Then ds.Tables("PromocionLINE").Columns.Add("CantidadVenta", GetType(Decimal))
                            pr.ItemArray = ds.Tables("Promociones").Select("Codigo = 'P001'")(0).ItemArray
                            pr("CodPromocion") = "P004" : pr("Codigo") = "P004" : pr("CodTipoPromo") = "04" : pr("CodGrupoPromo") = "G004" : pr("TipoCondAplicar") = "A"
                            ds.Tables("Promociones").Rows.Add(pr)
                            g.ItemArray = ds.Tables("GruposPromocion").Select("CodGrupoPromo = 'G001'")(0).ItemArray
                            g("CodGrupoPromo") = "G004"
                            ds.Tables("GruposPromocion").Rows.Add(g)
                            For Each art In articulos
                                ds.Tables("GrupoPromocionArticulos").Rows.Add(ds.Tables("GrupoPromocionArticulos").NewRow())
                                Dim a As DataRow = ds.Tables("GrupoPromocionArticulos").Rows(ds.Tables("GrupoPromocionArticulos").Rows.Count - 1)
                                a("CodGrupoPromo") = "G004" : a("CodArticulo") = art : a("Excluido") = False
                            Next
                            l("CodPromocion") = "P004" : l("CodArticulo") = articulos(0) : l("PorcDescuento") = 10 : l("CantidadVenta") = cantidadVenta
                            ds.Tables("PromocionLINE").Rows.Add(l)
                        End Sub)
    End Sub

    Private Shared Sub QuitarPromocion04()
        CambiarServidor(Sub(ds)
                            For Each r In ds.Tables("Promociones").Select("Codigo = 'P004'").Concat(ds.Tables("PromocionLINE").Select("CodPromocion = 'P004'")).Concat(ds.Tables("GruposPromocion").Select("CodGrupoPromo = 'G004'")).Concat(ds.Tables("GrupoPromocionArticulos").Select("CodGrupoPromo = 'G004'")).ToArray()
                                r.Delete()
                            Next
                        End Sub)
    End Sub

    ' A line of an accumulated buy-n promotion (type 04) is deleted after the promotion has left the
    ' server: the promotion's recalculation fails, and the cashier is told so.
    <Fact>
    Public Sub LaLineaDeUnaPromocionQueYaNoEstaSeBorraConAviso()
        Promocion04(2, "A0003")
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0003")
                 End Sub)
            Assert.Equal({"A0003:04:P004"}, Lineas.Select(Function(l) $"{l("CodArticulo")}:{l("TienePromocion")}:{l("CodPromocion")}"))
            CambiarServidor(Sub(ds) ds.Tables("Promociones").Select("Codigo = 'P004'")(0).Delete())
            EnUi(Sub()
                     AceptarCajas()
                     Autorizar("9999")
                     Tecla(Keys.F2)
                 End Sub)
            Assert.Empty(Lineas)
            Assert.Equal({"Error al recalcular promoción"}, Mensajes.Select(Function(m) m.Split(":"c)(0)))
        Finally
            QuitarPromocion04()
        End Try
    End Sub

    ' Three units of a type 04 promotion reach its tier of 3 and all take its 10%; once the last
    ' article's line is deleted, the two units left reach no tier and lose the discount.
    <Fact>
    Public Sub AlBorrarUnaLineaLaPromocionQueYaNoLlegaASuEscalaQuitaElDescuento()
        Promocion04(3, "A0003", "A0004")
        Try
            EnUi(Sub()
                     Cliente("12345678")
                     Articulo("A0003")
                     Articulo("A0003")
                     Articulo("A0004")
                 End Sub)
            Assert.Equal({"A0003:2:10", "A0004:1:10"}, Lineas.Select(Function(l) $"{l("CodArticulo")}:{CDec(l("Cantidad")):0}:{CDec(l("PorcDescuento")):0}"))
            EnUi(Sub()
                     Autorizar("9999")
                     Tecla(Keys.F2)
                 End Sub)
            Assert.Equal({"A0003:2:0:0"}, Lineas.Select(Function(l) $"{l("CodArticulo")}:{CDec(l("Cantidad")):0}:{CDec(l("PorcDescuento")):0}:{CDec(l("MontoDescuento")):0.##}"))
        Finally
            QuitarPromocion04()
        End Try
    End Sub

    ' Typing in the filter of the sales on hold (F5) keeps the list's columns as the form laid them
    ' out: the register, opening and permanent flag stay hidden, the headers and the total's format stay.
    <Fact>
    Public Sub ElFiltroDeLasVentasEnEsperaConservaLasColumnas()
        Dim antes As String = "", despues As String = ""
        EnUi(Sub()
                 Responder(Of Frm_CargarFacturaE)(Sub(c)
                                                      antes = DocumentosTests.Columnas(c.Grd_Facturas)
                                                      c.txt_filtro.Text = "J"
                                                      despues = DocumentosTests.Columnas(c.Grd_Facturas)
                                                      c.Close()
                                                  End Sub)
                 Tecla(Keys.F5)
             End Sub)
        Assert.Equal(antes, despues)
    End Sub
End Class
