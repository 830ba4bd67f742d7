' Handles repricing of invoice lines when a price list changes or the alternate USD rate is
' toggled, and puts warehouse, seller, courier, alternate-rate and manual-invoice changes behind
' permission checks. Invoice lines live in the shared DatosFactura dataset, linked to SERIAL,
' LOTES and UBICACIONES rows through NroLineaFactura. Repricing writes bolívar and USD prices into
' LINE rows and then calls SumaFactura. A denied Ws.HasAccessFRONT check opens the shared
' Frm_Autorizacion dialog, whose outcome comes back in the Autorizado flag.
' ConfigPOS.TasaCambio.TasaUsd is the rate every price computation here reads, so it must be set
' before AplicarCambioTasaAlt runs.
Imports EVSAZA.Almacen


Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

#Region "Declaracion Variables"
#End Region

#Region "ACTUALIZAR PRECIOS POR CLIENTE"
    ''' <summary>
    ''' Reprices the invoice lines of one article under a new price list, then takes lines whose
    ''' TienePromocion is '05' out of the invoice and adds them back through BuscarProducto, so
    ''' promotions are evaluated again with the new list.
    ''' </summary>
    Public Sub ActualizarPreciosPorArticuloLista(ByVal codigo As String, ByVal ListaPrecio As String)
        Dim Articulo As DataSet

        ' The service must return at least one row, because Rows(0) is read with no check and an
        ' empty table throws here.
        Articulo = Ws.GetArticuloConsultaPrecioByListaPrecio(codigo, ListaPrecio)
        Dim CodigoArt As String = Articulo.Tables(0).Rows(0)("CodArticulo")
        Dim PrecioVentaBs As Decimal = CDec(Articulo.Tables(0).Rows(0)("Precio"))
        Dim PrecioVentaUsd As Decimal = CDec(Articulo.Tables(0).Rows(0)("PrecioUSD"))
        ' Validamos que el la lista de precio tenga precio, para poder realizar el cambio 
        If PrecioVentaUsd = 0 Then
            ' A zero USD price leaves the invoice untouched, including the promotion lines handled
            ' below.
            Exit Sub
        End If
        Dim ListaPrecioActual As String
        Dim DatosPromo As DataRow()

        ' Select returns a snapshot array, so rows can be removed from LINE inside the loop below
        ' without breaking the enumeration.
        DatosPromo = DatosFactura.Tables("LINE").Select("TienePromocion='05'")

        'datos de linea para buscar el serial
        Dim NumLines As Integer
        Dim ValidarSerial As DataRow()
        Dim ValidarLotes As DataRow()
        Dim ValidarUbicaciones As DataRow()

        ' Holds what is needed to add each removed promotion line back after its LINE row is gone,
        ' with the new list code stamped on every row.
        Dim DatosProductos As New DataSet

        DatosProductos.Tables.Add("Table")
        DatosProductos.Tables("Table").Columns.Add("CodArticulo", GetType(String))
        DatosProductos.Tables("Table").Columns.Add("Cantidad", GetType(Decimal))
        DatosProductos.Tables("Table").Columns.Add("CodigoListaPrecio", GetType(String))
        DatosProductos.Tables("Table").Columns.Add("CodigoAlmacen", GetType(String))
        DatosProductos.Tables("Table").Columns.Add("ArtUMVenta", GetType(String))
        DatosProductos.Tables("Table").Columns.Add("ArtMedible", GetType(Boolean))

        'LLENANDO DATASET CON ARTICULOS QUE TIENEN PROMOCION
        For Each RowLine As DataRow In DatosPromo
            DatosProductos.Tables(0).Rows.Add(RowLine("CodArticulo"), RowLine("Cantidad"), ListaPrecio, RowLine("CodigoAlmacen"), RowLine("ArtUMVenta"), RowLine("ArtMedible"))

            ' NumLineas ties the line to its SERIAL, LOTES and UBICACIONES rows, which are removed
            ' first so that no child rows point at a deleted line.
            NumLines = RowLine("NumLineas")
            ValidarSerial = DatosFactura.Tables("SERIAL").Select(String.Format("NroLineaFactura = {0} ", NumLines))

            For Each Rowserial As DataRow In ValidarSerial
                'Elimina serial cargado previamente de la base de datos
                DatosFactura.Tables("SERIAL").Rows.Remove(Rowserial)
            Next

            ValidarLotes = DatosFactura.Tables("LOTES").Select(String.Format("NroLineaFactura = {0} ", NumLines))

            For Each RowLote As DataRow In ValidarLotes
                'Elimina Lotes cargados previamente de la base de datos
                DatosFactura.Tables("LOTES").Rows.Remove(RowLote)
            Next

            ValidarUbicaciones = DatosFactura.Tables("UBICACIONES").Select(String.Format("NroLineaFactura = {0} ", NumLines))

            For Each RowUbi As DataRow In ValidarUbicaciones
                'Elimina ubicacion cargada previamente de la base de datos
                DatosFactura.Tables("UBICACIONES").Rows.Remove(RowUbi)
            Next
            'Elimina Articulo de la linea previamente de la base de datos
            DatosFactura.Tables("LINE").Rows.Remove(RowLine)
        Next
        For x As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
            ' Only lines of the queried article that are not part of a combo (empty CodCombo) are
            ' repriced. Other articles keep their prices.
            Dim datosrowsLines As DataRow() = DatosFactura.Tables("LINE").Select(String.Format("CodArticulo = '{0}' and CodCombo = ''", CodigoArt))
            For Each RowLine As DataRow In datosrowsLines
                Dim precio As Decimal = 0
                Dim precioSiva As Decimal = 0
                Dim PrecioUntSivaUSD As Decimal = 0
                Dim PorcDesc As Decimal = 0
                Dim MontoDesc As Decimal = 0
                precio = RowLine("Precio")
                RowLine("CodigoListaPrecio") = ListaPrecio
                ' With a fixed price the bolívar price drives the values. For example, Precio 100,
                ' 16% tax and rate 40 give precioSiva 116, PrecioUntSivaUSD 2.90, PrecioVentaUsd
                ' 2.50 and PrecioVentaBs 100.
                If Articulo.Tables(0).Rows(0).Item("PrecioFijo") Then
                    PrecioVentaBs = Articulo.Tables(0).Rows(0).Item("Precio")
                    PrecioVentaUsd = FormatNumber(PrecioVentaBs / ConfigPOS.TasaCambio.TasaUsd, 2)
                    precioSiva = PrecioVentaBs + (PrecioVentaBs * (RowLine("PorcImpuesto") / 100))
                    PrecioUntSivaUSD = (PrecioVentaBs + (PrecioVentaBs * (RowLine("PorcImpuesto") / 100))) / ConfigPOS.TasaCambio.TasaUsd
                    If IsRedondearMonto(precioSiva) Then
                        precioSiva = Picardecimales(precioSiva, 2)

                        ' When IsRedondearMonto holds, the taxed bolívar price is passed through
                        ' Picardecimales to 2 places and raised by one cent.
                        precioSiva = precioSiva + 0.01D
                    End If

                    PrecioUntSivaUSD = Picardecimales(PrecioUntSivaUSD, 2)

                    ' The net prices are recovered from the taxed ones, so the net and taxed pairs
                    ' stay consistent after rounding.
                    PrecioVentaUsd = PrecioUntSivaUSD / (1 + (RowLine("PorcImpuesto") / 100))
                    PrecioVentaBs = precioSiva / (1 + (RowLine("PorcImpuesto") / 100))

                Else
                    ' Otherwise the USD price drives the values. For example, PrecioUsd 2.00, 16%
                    ' tax and rate 40 give PrecioUntSivaUSD 2.32, precioSiva 92.80, PrecioVentaUsd
                    ' 2.00 and PrecioVentaBs 80.00.
                    PrecioVentaUsd = Articulo.Tables(0).Rows(0).Item("PrecioUsd")
                    PrecioVentaBs = FormatNumber(Articulo.Tables(0).Rows(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                    PrecioUntSivaUSD = PrecioVentaUsd + (PrecioVentaUsd * (RowLine("PorcImpuesto") / 100))
                    precioSiva = PrecioUntSivaUSD * ConfigPOS.TasaCambio.TasaUsd
                    PrecioVentaUsd = PrecioUntSivaUSD / (1 + (RowLine("PorcImpuesto") / 100))
                    PrecioVentaBs = PrecioVentaUsd * ConfigPOS.TasaCambio.TasaUsd
                End If

                ' The list price is always taken from the article's USD price, whether or not the
                ' price is fixed.
                RowLine("PrecioDeListaUsd") = Articulo.Tables(0).Rows(0).Item("PrecioUsd")
                RowLine("PrecioDeLista") = FormatNumber(Articulo.Tables(0).Rows(0).Item("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)

                ' Line prices are per sale unit, so they are scaled by ArtFactorUM. With factor 6
                ' the 80.00 above becomes Precio 480.00. The _UM fields below keep the unscaled
                ' value.
                RowLine("Precio") = PrecioVentaBs * RowLine("ArtFactorUM")
                RowLine("PrecioUSD") = PrecioVentaUsd * RowLine("ArtFactorUM")
                RowLine("PrecioUnt") = precioSiva * RowLine("ArtFactorUM")
                RowLine("PrecioUntUSD") = PrecioUntSivaUSD * RowLine("ArtFactorUM")


                RowLine("Precio_UM") = PrecioVentaBs
                RowLine("PrecioUsd_UM") = PrecioVentaUsd
                RowLine("PrecioUnt_UM") = precioSiva
                RowLine("PrecioUntUSD_UM") = PrecioUntSivaUSD
                'Si tiene promocion se debe validar 
                If RowLine("TienePromocion") <> "" Then
                    ' Runs after the new prices are written, so the promotion check gets the
                    ' updated row along with the article data and this form.
                    Dim clase As New Promociones
                    clase.ValidarPromoPorCambioListaPrecio(RowLine, Articulo, Me)
                End If

                ' MontoDesc stays 0 unless the line has a discount, and the tax below is computed
                ' on the total net of it. For example, Precio 80, Cantidad 3 and 10% give
                ' MontoDesc 24.00 and DescuentoUSD 0.60 at rate 40.
                If RowLine("PorcDescuento") > 0 Then
                    PorcDesc = CDec(RowLine("PorcDescuento"))
                    MontoDesc = FormatNumber(RowLine("Precio") * RowLine("Cantidad") * (CDec(RowLine("PorcDescuento")) / 100), 2)
                    RowLine("MontoDescuento") = MontoDesc
                    RowLine("DescuentoUSD") = MontoDesc / ConfigPOS.TasaCambio.TasaUsd
                End If
                If RowLine("PorcImpuesto") > 0 Then
                    ' Continuing the example, TotalLinea is 240 and MontoImpuesto is (240 - 24) *
                    ' 16 / 100 = 34.56.
                    RowLine("TotalLinea") = RowLine("Precio") * RowLine("Cantidad")
                    RowLine("MontoImpuesto") = ((RowLine("TotalLinea") - MontoDesc) * RowLine("PorcImpuesto")) / 100
                Else
                    ' Tax-free lines set Exento and TotalLinea from the unscaled PrecioVentaBs and
                    ' do not assign MontoImpuesto.
                    RowLine("Exento") = PrecioVentaBs * RowLine("Cantidad")
                    RowLine("TotalLinea") = PrecioVentaBs * RowLine("Cantidad")
                End If
            Next
            ' A single pass reprices every matching line.
            Exit For
        Next

        ' The current list is saved here and restored after the loop, because each call to
        ' BuscarProducto reads GCodListaPrecioActual.
        ListaPrecioActual = GCodListaPrecioActual

        'Insertando los articulos para recalcular promociones si aplica
        GRecalculoPromo = True

        For Each Rowart As Object In DatosProductos.Tables(0).Rows
            Dim linecount As Decimal = 1

            ' A measurable article is added back once with its quantity passed as Peso. Any other
            ' article is added once per unit, so Cantidad 3 means three BuscarProducto calls.
            If Rowart.Item("ArtMedible") = True Then
                linecount = 1
                Peso = Rowart.Item("Cantidad")
                MontoPeso = True
            Else
                linecount = Rowart.Item("Cantidad")
                Peso = 0
                MontoPeso = False
            End If

            GCodListaPrecioActual = Rowart.Item("CodigoListaPrecio")

            ' Convert.ToInt32 rounds, so a fractional count on an article that is not measurable
            ' changes the number of calls.
            For i As Integer = 0 To Convert.ToInt32(linecount - 1)

                Dim CodigoArticulo As String = Rowart.item("CodArticulo")
                Dim cod_combo As String = Rowart.item("ArtUMVenta")
                Dim bolvalveces As Boolean = False
                BuscarProducto(CodigoArticulo, cod_combo, bolvalveces, 0, False, "", "", -1)

            Next
        Next
        GRecalculoPromo = False


        GCodListaPrecioActual = ListaPrecioActual
        ' Peso and MontoPeso are shared with BuscarProducto, and they are reset so later scans do
        ' not inherit the last weight.
        Peso = 0
        MontoPeso = False

        ' Totals are recomputed only once, after every line has been repriced and added back.
        SumaFactura()
    End Sub

#End Region

    ''' <summary>
    ''' The permission check applies only when SolicitarContraseña is set. On successful
    ''' authorization the list is opened in code, and Autorizado is cleared so it cannot carry over
    ''' to another request.
    ''' </summary>
    Private Sub Cmb_Alm_Click(sender As Object, e As EventArgs) Handles Cmb_Alm.Click
        Dim permiso As Boolean
        If SolicitarContraseña Then
            permiso = Ws.HasAccessFRONT(Usuario, "FRONT_CambioAlmacen")
            If Not permiso Then
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True
                    If Autorizado Then
                        Autorizado = False
                        Me.Cmb_Alm.DroppedDown = True
                    End If
                Else
                    Frm_Autorizacion.Caso = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR ALMACEN"
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.TopMost = True
                End If

            End If
        End If
    End Sub

    Private Sub Cmb_Alm_selectedindexchange(sender As Object, e As EventArgs) Handles Cmb_Alm.SelectedIndexChanged
        Dim i As Int32
        i = Cmb_Alm.SelectedIndex

        ' The bounds check skips index -1 (no selection). The combo items must follow the row
        ' order of CajaAlmacen, because the index is used directly as a row number.
        If (i >= 0 AndAlso i < CajaAlmacen.Tables(0).Rows.Count) Then
            Almacen.CargarAlmacen(CajaAlmacen.Tables(0).Rows(i)("CodigoAlmacen"))
        End If

    End Sub
    Private Sub Label18_Click(sender As Object, e As EventArgs) Handles Label18.Click
        CambioVendedor()
    End Sub

    ''' <summary>
    ''' Without permission the action needs authorization. If the authorization form is already
    ''' open, the request is abandoned.
    ''' </summary>
    Private Sub CambioVendedor()
        Dim permiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarVendedor")
        If Not permiso Then
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CAMBIAR VENDEDOR"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR VENDEDOR"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
                If Not Autorizado Then Exit Sub
            Else
                Frm_Autorizacion.BringToFront()
                Exit Sub
            End If
        End If
        ' The button is enabled only long enough for PerformClick to raise Click, because a
        ' disabled button ignores it. It stays disabled so this path is the only way in.
        Btn_BuscarVendedor.Enabled = True
        Btn_BuscarVendedor.PerformClick()
        Btn_BuscarVendedor.Enabled = False
    End Sub
    Private Sub Btn_BuscarVendedor_Click(sender As Object, e As EventArgs) Handles Btn_BuscarVendedor.Click
        'Establecer la ubicacion del frm
        Dim FrmBuscar As New Frm_Busqueda
        FrmBuscar.StartPosition = FormStartPosition.CenterScreen
        ' Caso tells Frm_Busqueda which search to run, and ShowDialog blocks until the search
        ' closes.
        FrmBuscar.Caso = "BUSCAR_VENDEDOR_FACTURA"
        FrmBuscar.Text = "Buscar Vendedor"
        FrmBuscar.Lbl_Buscar.Text = "Id.Vendedor/Nombre"
        FrmBuscar.TopMost = True
        FrmBuscar.txt_filtro.Focus()
        FrmBuscar.ShowDialog()
    End Sub
    Private Sub Txt_Vendedor_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Vendedor.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Handled stops Enter from going any further, and focus moves to the barcode field for
            ' the next scan.
            e.Handled = True
            txt_barra.Focus()
        End If
    End Sub
    Private Sub Lbl_Repartidor_Click(sender As Object, e As EventArgs) Handles Lbl_Repartidor.Click
        CambioRepartidor()
    End Sub

    ''' <summary>
    ''' Follows the same authorization and enable-click-disable pattern as CambioVendedor, for the
    ''' courier.
    ''' </summary>
    Private Sub CambioRepartidor()
        Dim permiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarRepartidor")
        If Not permiso Then
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CAMBIAR REPARTIDOR"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR REPARTIDOR"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
                If Not Autorizado Then Exit Sub
            Else
                Frm_Autorizacion.BringToFront()
                Exit Sub
            End If
        End If
        Btn_BuscarRepartidor.Enabled = True
        Btn_BuscarRepartidor.PerformClick()
        Btn_BuscarRepartidor.Enabled = False
    End Sub

    Private Sub Btn_BuscarRepartidor_Click(sender As Object, e As EventArgs) Handles Btn_BuscarRepartidor.Click
        'Establecer la ubicacion del frm
        Dim FrmBuscar As New Frm_Busqueda
        FrmBuscar.StartPosition = FormStartPosition.CenterScreen
        FrmBuscar.Caso = "BUSCAR_REPARTIDOR_FACTURA"
        FrmBuscar.Text = "Buscar Repartidor"
        FrmBuscar.Lbl_Buscar.Text = "Id.Repartidor/Nombre"
        FrmBuscar.TopMost = True
        FrmBuscar.txt_filtro.Focus()
        FrmBuscar.ShowDialog()
    End Sub

    Private Sub Label21_Click(sender As Object, e As EventArgs) Handles Label21.Click
        ' Only switches the rate on. Switching it off is done through the checkbox. The checked
        ' state after ActivarTasaAlt shows whether authorization succeeded, and it selects the
        ' alternate rate or the saved TasaUsdResp.
        If ConfigPOS.TasaCambio.ManejaTasaAlterna Then
            If Chk_TasaAlt.Checked = False Then
                ActivarTasaAlt()
                If Chk_TasaAlt.Checked = True Then
                    ConfigPOS.TasaCambio.TasaUsd = ConfigPOS.TasaCambio.TasaUsd_Alt
                Else
                    ConfigPOS.TasaCambio.TasaUsd = ConfigPOS.TasaCambio.TasaUsdResp
                End If
                AplicarCambioTasaAlt()
            End If
        End If

    End Sub

    Private Sub Chk_TasaAlt_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TasaAlt.CheckedChanged
        ' Also runs when ActivarTasaAlt checks the box, but only unchecking acts: it hides the
        ' box, restores the saved rate and reprices every line.
        If Chk_TasaAlt.Checked = False Then
            Chk_TasaAlt.Visible = False
            ConfigPOS.TasaCambio.TasaUsd = ConfigPOS.TasaCambio.TasaUsdResp
            AplicarCambioTasaAlt()
        End If
    End Sub
    Public Sub ActivarTasaAlt()
        Dim permiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Tasa_alterna")

        If Not permiso Then
            ' Autorizado is cleared first so that a stale True cannot pass the check below. When
            ' the form is already open it is only brought forward, so Autorizado is still False
            ' and the method exits.
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "TasaAlterna"
                Frm_Autorizacion.lbl_Permiso.Text = "ACTIVAR TASA ALTERNA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "TasaAlterna"
                Frm_Autorizacion.lbl_Permiso.Text = "ACTIVAR TASA ALTERNA"
                Frm_Autorizacion.TopMost = True
            End If
            If Not Autorizado Then Exit Sub
            Autorizado = False
        Else
            ' A user with permission authorizes themself but must still confirm. A result of 1
            ' means Aceptar.
            NombreAutorizado = Usuario
            If FrmMensaje_AceptarCancelar.Show("¿Desea autorizar el uso de la tasa alterna?", "Información del Sistema", "Aceptar", "Cancelar") <> 1 Then
                Exit Sub
            End If
        End If

        ' Checking the box is how the result gets back to Label21_Click.
        Chk_TasaAlt.Visible = True
        Chk_TasaAlt.Checked = True
    End Sub
    ''' <summary>
    ''' Reprices every line from its stored per-unit PrecioUsd_UM at the current rate. USD values
    ''' stay the same and bolívar values follow the rate. For example, 2.50 with 16% tax at 45 gives
    ''' PrecioUnt 130.50 and Precio 112.50.
    ''' </summary>
    Public Sub AplicarCambioTasaAlt()

        Dim PrecioUnt As Decimal = 0
        Dim Precio As Decimal = 0
        Dim PrecioUNtUsd As Decimal = 0
        Dim PrecioUsd As Decimal = 0

        For i = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
            ' Each line records the rates in force when it was last repriced.
            DatosFactura.Tables("LINE").Rows(i)("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            DatosFactura.Tables("LINE").Rows(i)("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            DatosFactura.Tables("LINE").Rows(i)("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

            PrecioUnt = 0
            Precio = 0
            PrecioUNtUsd = 0
            PrecioUsd = 0

            PrecioUsd = DatosFactura.Tables("LINE").Rows(i).Item("PrecioUsd_UM")
            Precio = FormatNumber(DatosFactura.Tables("LINE").Rows(i).Item("precioUSD") * ConfigPOS.TasaCambio.TasaUsd, 2)
            PrecioUNtUsd = PrecioUsd + (PrecioUsd * (DatosFactura.Tables("LINE").Rows(i).Item("PorcImpuesto") / 100))

            PrecioUnt = PrecioUNtUsd * ConfigPOS.TasaCambio.TasaUsd

            ' Taking the tax back off the taxed USD price returns the per-unit PrecioUsd_UM, and
            ' the bolívar net price is derived from it at the current rate.
            PrecioUsd = PrecioUNtUsd / (1 + (DatosFactura.Tables("LINE").Rows(i).Item("PorcImpuesto") / 100))
            Precio = PrecioUsd * ConfigPOS.TasaCambio.TasaUsd

            ' Each line is stamped with the invoice number currently shown on the form.
            DatosFactura.Tables("LINE").Rows(i)("NumFactura") = Lbl_NroFactura.Text

            DatosFactura.Tables("LINE").Rows(i)("Precio") = Precio * DatosFactura.Tables("LINE").Rows(i)("ArtFactorUM")
            ' The discount is rounded per unit before it is multiplied by Cantidad. For example,
            ' Precio 112.50 at 10% gives 11.25 per unit, so 22.50 for two units.
            ' ActualizarPreciosPorArticuloLista instead rounds the line total.
            DatosFactura.Tables("LINE").Rows(i)("MontoDescuento") = (FormatNumber(CDec(DatosFactura.Tables("LINE").Rows(i)("Precio")) * (CDec(DatosFactura.Tables("LINE").Rows(i)("PorcDescuento")) / 100), 2)) * DatosFactura.Tables("LINE").Rows(i)("Cantidad")
            DatosFactura.Tables("LINE").Rows(i)("precioUnt") = PrecioUnt * DatosFactura.Tables("LINE").Rows(i)("ArtFactorUM")
            DatosFactura.Tables("LINE").Rows(i)("precioUntUSD") = PrecioUNtUsd * DatosFactura.Tables("LINE").Rows(i)("ArtFactorUM")
            DatosFactura.Tables("LINE").Rows(i)("Precio_UM") = Precio
            DatosFactura.Tables("LINE").Rows(i)("PrecioUnt_UM") = PrecioUnt
        Next
        SumaFactura()
    End Sub

    Private Sub Label26_Click(sender As Object, e As EventArgs) Handles Label26.Click
        ActivarFacturaManual()
    End Sub

    Private Sub Chk_FactManual_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_FactManual.CheckedChanged
        If Chk_FactManual.Checked = False Then
            Chk_FactManual.Visible = False
            TipoFacturacion = ""
        End If
    End Sub

    Public Sub ActivarFacturaManual()

        ' Manual invoicing cannot be combined with contingency mode or delivery-note mode.
        If chk_factcont.Checked Then
            FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de factura manual,modalidad de contigencia activa", "Información del Sistema")
            Exit Sub
        End If
        If Chk_NotaEntrega.Checked Then
            FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de factura manual,modalidad de nota de entrega activa", "Información del Sistema")
            Exit Sub
        End If
        ' Each direction of the toggle asks for its own confirmation, and cancelling leaves the
        ' state unchanged.
        If Chk_FactManual.Checked = False Then
            If FrmMensaje_AceptarCancelar.Show("¿Desea autorizar la emisión de una factura manual?", "Información del Sistema", "Aceptar", "Cancelar") <> 1 Then
                Exit Sub
            End If
        End If
        If Chk_FactManual.Checked = True Then
            If FrmMensaje_AceptarCancelar.Show("¿Desea desactivar emisión de una factura manual?", "Información del Sistema", "Aceptar", "Cancelar") <> 1 Then
                Exit Sub
            End If
        End If
        ' TipoFacturacion follows the checkbox, set to "MANUAL" when checked and empty when not.
        ' The CheckedChanged handler clears it as well when the box is unchecked.
        If Chk_FactManual.Checked = True Then
            Chk_FactManual.Visible = False
            Chk_FactManual.Checked = False
            TipoFacturacion = ""
        Else
            Chk_FactManual.Visible = True
            Chk_FactManual.Checked = True
            TipoFacturacion = "MANUAL"
        End If

    End Sub

    Private Sub Chk_factcont_CheckedChanged(sender As Object, e As EventArgs) Handles chk_factcont.CheckedChanged
        ' Unchecking contingency mode hides its checkbox and clears TipoFacturacion, just as
        ' unchecking manual mode does.
        If chk_factcont.Checked = False Then
            chk_factcont.Visible = False
            chk_factcont.Checked = False
            TipoFacturacion = ""
        End If
    End Sub
End Class
