' Sets up the columns of the Grd_Busqueda search grid for whichever lookup the form is serving,
' chosen by the string held in Caso. DarFormato is one Select Case in which each branch sets
' header text, which columns show, their left-to-right order, their number or date formats, their
' alignment and their sizing. Several branches also read shared settings from Globales.ConfigPOS:
' the reservation, serial and IMEI flags, the additional fields, the system culture and the number
' of quantity decimals. The grid must already hold its columns before the method runs, since it
' only edits columns it finds by name and never adds any.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports BarcodeStandard
Imports SkiaSharp
Imports EVSAZA.RetFiscales.Interfaces.Modelos
Imports EVSAZA.ConsultaServidor.Respuestas.Cliente

Partial Public Class Frm_Busqueda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the layout for the current Caso to columns the grid already has, so it must run
    ''' after the data source has produced them. Settings stay on the column objects, and running it
    ''' again over the same columns gives the same result. If Caso matches no branch, every column
    ''' keeps exactly the state the binding gave it. Most branches look up columns without checking
    ''' that they exist, so the bound source for that Caso has to carry every column name the branch
    ''' uses.
    ''' </summary>
    Private Sub DarFormato()

        ' Each branch sets only the properties it names. Anything it leaves untouched (visibility,
        ' header text, width, order) keeps the value the column already had, so branches without a
        ' hide-all loop show every field the source returns.
        Select Case Caso
            ' Nothing is hidden here, so every field the source returns stays visible. Code, name
            ' and rate all use Fill and share the spare width. Tasa shows two decimals with group
            ' separators, so 12 displays as 12.00.
            Case "RETENCIONES"
                Grd_Busqueda.Columns("Codigo").HeaderText = "Código"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Tasa").HeaderText = "Tasa"
                Grd_Busqueda.Columns("Tasa").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("Codigo").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Tasa").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Only the name column fills. The code column keeps its own width, and any other
            ' fields from the source stay visible because nothing is hidden.
            Case "LISTAPRECIOS"
                Grd_Busqueda.Columns("CodigoListaPrecio").HeaderText = "Código"
                Grd_Busqueda.Columns("NombreListaPrecio").HeaderText = "Descripción"
                Grd_Busqueda.Columns("NombreListaPrecio").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Hide-then-show: every column is hidden first, and then only Codigo and Nombre are
            ' shown again, however many fields the source returns. The later lookups are not
            ' checked with Contains, so both columns must exist.
            Case "TIPO_CLIENTE"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("Codigo").Visible = True
                Grd_Busqueda.Columns("Nombre").Visible = True

                Grd_Busqueda.Columns("Codigo").HeaderText = "Código"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Descripción"
                ' Setting DisplayIndex moves a column to that slot and shifts the rest. Assigning
                ' 0 and then 1 leaves Codigo first and Nombre second. Hidden columns still hold
                ' slots but are not drawn.
                Grd_Busqueda.Columns("Codigo").DisplayIndex = 0
                Grd_Busqueda.Columns("Nombre").DisplayIndex = 1
                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Whitelists the seller code and name and lets the name fill the row. The invoice and
            ' debit-note seller lookups further down build the same layout over the same two
            ' columns.
            Case "BUSCAR_VENDEDOR_CLIENTE"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next

                Grd_Busqueda.Columns("CodigoVendedor").Visible = True
                Grd_Busqueda.Columns("NombreVendedor").Visible = True

                Grd_Busqueda.Columns("CodigoVendedor").HeaderText = "Cód. de Vendedor"
                Grd_Busqueda.Columns("NombreVendedor").HeaderText = "Nombre Vendedor"
                Grd_Busqueda.Columns("NombreVendedor").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Shows four columns from the client's address list. Nombre and Direccion both use
            ' Fill, so they split the leftover width by fill weight, while the code and Rif
            ' columns keep their own widths.
            Case "LISTA_DIRECCIONES_CLIENTE"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("CodDireccion").Visible = True
                Grd_Busqueda.Columns("Rif").Visible = True
                Grd_Busqueda.Columns("Nombre").Visible = True
                Grd_Busqueda.Columns("Direccion").Visible = True

                Grd_Busqueda.Columns("CodDireccion").HeaderText = "Código"
                Grd_Busqueda.Columns("Rif").HeaderText = "Rif/Cedula"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Nombre"
                Grd_Busqueda.Columns("Direccion").HeaderText = "Direccion"


                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Direccion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Each step is checked with Contains, so this layout accepts a client source that
            ' lacks any of these columns and simply skips it. CodCliente is hidden and RifCliente
            ' is labelled "Cédula", so the identifier the user sees comes from the Rif column.
            ' There is no hide-all loop, so columns not named here keep their visibility.
            Case "BUSCARCLIENTEFRONT"

                If Grd_Busqueda.Columns.Contains("RifCliente") Then Grd_Busqueda.Columns("RifCliente").HeaderText = "Cédula"
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                If Grd_Busqueda.Columns.Contains("FechaUltimaTrans") Then Grd_Busqueda.Columns("FechaUltimaTrans").Visible = False
                If Grd_Busqueda.Columns.Contains("CodCliente") Then Grd_Busqueda.Columns("CodCliente").Visible = False
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same header text and fill as LISTAPRECIOS, over CodigoListaPrecio and
            ' NombreListaPrecio.
            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_FACT"
                Grd_Busqueda.Columns("CodigoListaPrecio").HeaderText = "Código"
                Grd_Busqueda.Columns("NombreListaPrecio").HeaderText = "Descripción"
                Grd_Busqueda.Columns("NombreListaPrecio").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same seller layout as BUSCAR_VENDEDOR_CLIENTE: hide all, show code and name, relabel
            ' them, and let the name fill.
            Case "BUSCAR_VENDEDOR_FACTURA"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next

                Grd_Busqueda.Columns("CodigoVendedor").Visible = True
                Grd_Busqueda.Columns("NombreVendedor").Visible = True

                Grd_Busqueda.Columns("CodigoVendedor").HeaderText = "Cód. de Vendedor"
                Grd_Busqueda.Columns("NombreVendedor").HeaderText = "Nombre Vendedor"
                Grd_Busqueda.Columns("NombreVendedor").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' The delivery-person lookup reads the generic Codigo and Nombre columns; only the
            ' header wording marks them as delivery-person fields.
            Case "BUSCAR_REPARTIDOR_FACTURA"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next

                Grd_Busqueda.Columns("Codigo").Visible = True
                Grd_Busqueda.Columns("Nombre").Visible = True

                Grd_Busqueda.Columns("Codigo").HeaderText = "Cód. de Repartidor"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Nombre Repartidor"
                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Shows only the sales channel's code and description. The description fills the spare
            ' width; the code keeps its width.
            Case "BUSCAR_CANAL_VENTAS_FACTURA"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next

                Grd_Busqueda.Columns("Codigo").Visible = True
                Grd_Busqueda.Columns("Descripcion").Visible = True

                Grd_Busqueda.Columns("Codigo").HeaderText = "Cód.Canal"
                Grd_Busqueda.Columns("Descripcion").HeaderText = "Canal de Venta"
                Grd_Busqueda.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same shape as the sales-channel lookup, over Codigo and Descripcion, with headers
            ' for the shipping method.
            Case "BUSCAR_MEDIO_DE_ENVIO_FACTURA"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next

                Grd_Busqueda.Columns("Codigo").Visible = True
                Grd_Busqueda.Columns("Descripcion").Visible = True

                Grd_Busqueda.Columns("Codigo").HeaderText = "Cód. Medio de Envio"
                Grd_Busqueda.Columns("Descripcion").HeaderText = "Medio de Envio"
                Grd_Busqueda.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' All nine product lookups share this one layout. Every column access is checked with
            ' Contains, so the same code works with sources that carry different sets of product
            ' fields; a column that is missing is skipped rather than addressed.
            Case "BUSCARPRODUCTO",
            "BUSCARPRODUCTOCONSULTA",
            "BUSCARPRODUCTOCOTIZACION",
            "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA",
            "BUSCAR_PRODUCTO_NOTA_DEBITO",
            "BUSCAR_PRODUCTO_FILTRO_DINAMICO_MAIN",
            "BUSCAR_PRODUCTO_FILTRO_DINAMICO_COTIZACION",
            "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA",
            "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"

                ' Hide everything first so only the whitelisted product fields and the active
                ' additional fields below appear.
                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                If Grd_Busqueda.Columns.Contains("CodBarra") Then Grd_Busqueda.Columns("CodBarra").Visible = True
                If Grd_Busqueda.Columns.Contains("NomArticulo") Then Grd_Busqueda.Columns("NomArticulo").Visible = True
                If Grd_Busqueda.Columns.Contains("Precio") Then Grd_Busqueda.Columns("Precio").Visible = True
                If Grd_Busqueda.Columns.Contains("PrecioUsd") Then Grd_Busqueda.Columns("PrecioUsd").Visible = True
                If Grd_Busqueda.Columns.Contains("PMVP") Then Grd_Busqueda.Columns("PMVP").Visible = True
                If Grd_Busqueda.Columns.Contains("PMVPUsd") Then Grd_Busqueda.Columns("PMVPUsd").Visible = True
                If Grd_Busqueda.Columns.Contains("CodArticulo") Then Grd_Busqueda.Columns("CodArticulo").Visible = True
                If Grd_Busqueda.Columns.Contains("Existencia") Then Grd_Busqueda.Columns("Existencia").Visible = True
                ' The reserved and available stock columns are shown only when ReservarMercancia()
                ' returns true. Otherwise they stay hidden from the loop above, but they still get
                ' headers, positions and formats further down.
                If Globales.ConfigPOS.ReservarMercancia() Then
                    If Grd_Busqueda.Columns.Contains("Exist_Reservado") Then Grd_Busqueda.Columns("Exist_Reservado").Visible = True
                    If Grd_Busqueda.Columns.Contains("Exist_Disponible") Then Grd_Busqueda.Columns("Exist_Disponible").Visible = True
                End If
                If Grd_Busqueda.Columns.Contains("NomGrpArticulo") Then Grd_Busqueda.Columns("NomGrpArticulo").Visible = True
                If Grd_Busqueda.Columns.Contains("Marca") Then Grd_Busqueda.Columns("Marca").Visible = True

                ' Collects the CodigoCampo of each additional field that is both Activo and
                ' VisibleFront. An empty CamposAdicionales gives an empty list, and the loop below
                ' then changes nothing.
                Dim FiltroActivos = (
                        From c In Globales.ConfigPOS.CamposAdicionales
                        Where c.Activo = True AndAlso c.VisibleFront = True
                        Select c.CodigoCampo
                    ).ToList()

                ' For each collected code that the grid actually has, the configuration entry is
                ' looked up again by code. The column is shown, and it is renamed when
                ' NombrePersonalizado is neither Nothing nor empty; otherwise it keeps its current
                ' header. If two entries share a CodigoCampo, FirstOrDefault returns the first one
                ' in the list, so that entry's name is used whether or not it is the active one.
                For Each NombreCAmpo In FiltroActivos
                    If Grd_Busqueda.Columns.Contains(NombreCAmpo) Then

                        Dim Campos As ConfiguracionPOS.ConfigCamposAdicionales = Globales.ConfigPOS.CamposAdicionales.FirstOrDefault(Function(c) c.CodigoCampo = NombreCAmpo)

                        If Campos IsNot Nothing Then
                            Grd_Busqueda.Columns(Campos.CodigoCampo).Visible = True
                            If Not String.IsNullOrEmpty(Campos.NombrePersonalizado) Then
                                Grd_Busqueda.Columns(Campos.CodigoCampo).HeaderText = Campos.NombrePersonalizado
                            End If
                        End If
                    End If
                Next

                ' Standard headers are set after the additional-field loop. If an additional
                ' field's code equals one of these column names, it ends up with the standard
                ' header: a field coded Existencia with custom name Stock would show "Existencia".
                ' Marca gets no header here, so it keeps whatever the loop or the binding gave it.
                If Grd_Busqueda.Columns.Contains("CodBarra") Then Grd_Busqueda.Columns("CodBarra").HeaderText = "Código Barra"
                If Grd_Busqueda.Columns.Contains("NomArticulo") Then Grd_Busqueda.Columns("NomArticulo").HeaderText = "Descripción"
                If Grd_Busqueda.Columns.Contains("Precio") Then Grd_Busqueda.Columns("Precio").HeaderText = "Precio"
                If Grd_Busqueda.Columns.Contains("PrecioUsd") Then Grd_Busqueda.Columns("PrecioUsd").HeaderText = "Precio Usd"
                If Grd_Busqueda.Columns.Contains("PMVP") Then Grd_Busqueda.Columns("PMVP").HeaderText = "PMVP"
                If Grd_Busqueda.Columns.Contains("PMVPUsd") Then Grd_Busqueda.Columns("PMVPUsd").HeaderText = "PMVP Usd"
                If Grd_Busqueda.Columns.Contains("Existencia") Then Grd_Busqueda.Columns("Existencia").HeaderText = "Existencia"
                If Grd_Busqueda.Columns.Contains("Exist_Reservado") Then Grd_Busqueda.Columns("Exist_Reservado").HeaderText = "Exist. Reservada"
                If Grd_Busqueda.Columns.Contains("Exist_Disponible") Then Grd_Busqueda.Columns("Exist_Disponible").HeaderText = "Exist. Disponible"
                If Grd_Busqueda.Columns.Contains("CodArticulo") Then Grd_Busqueda.Columns("CodArticulo").HeaderText = "Articulo"
                If Grd_Busqueda.Columns.Contains("NomGrpArticulo") Then Grd_Busqueda.Columns("NomGrpArticulo").HeaderText = "Grp. Artículo"
                If Grd_Busqueda.Columns.Contains("NombreAlmacen") Then Grd_Busqueda.Columns("NombreAlmacen").HeaderText = "Almacen"

                ' Slots 0 to 12 are assigned in ascending order. Each assignment moves its column
                ' and shifts the others, so the columns present end up left to right in this
                ' order, with additional-field columns and any others after them.
                If Grd_Busqueda.Columns.Contains("CodArticulo") Then Grd_Busqueda.Columns("CodArticulo").DisplayIndex = 0
                If Grd_Busqueda.Columns.Contains("CodBarra") Then Grd_Busqueda.Columns("CodBarra").DisplayIndex = 1
                If Grd_Busqueda.Columns.Contains("NomArticulo") Then Grd_Busqueda.Columns("NomArticulo").DisplayIndex = 2
                If Grd_Busqueda.Columns.Contains("Precio") Then Grd_Busqueda.Columns("Precio").DisplayIndex = 3
                If Grd_Busqueda.Columns.Contains("PMVP") Then Grd_Busqueda.Columns("PMVP").DisplayIndex = 4
                If Grd_Busqueda.Columns.Contains("PrecioUsd") Then Grd_Busqueda.Columns("PrecioUsd").DisplayIndex = 5
                If Grd_Busqueda.Columns.Contains("PMVPUsd") Then Grd_Busqueda.Columns("PMVPUsd").DisplayIndex = 6
                If Grd_Busqueda.Columns.Contains("Existencia") Then Grd_Busqueda.Columns("Existencia").DisplayIndex = 7
                If Grd_Busqueda.Columns.Contains("Exist_Reservado") Then Grd_Busqueda.Columns("Exist_Reservado").DisplayIndex = 8
                If Grd_Busqueda.Columns.Contains("Exist_Disponible") Then Grd_Busqueda.Columns("Exist_Disponible").DisplayIndex = 9
                If Grd_Busqueda.Columns.Contains("NomGrpArticulo") Then Grd_Busqueda.Columns("NomGrpArticulo").DisplayIndex = 10
                If Grd_Busqueda.Columns.Contains("Marca") Then Grd_Busqueda.Columns("Marca").DisplayIndex = 11
                If Grd_Busqueda.Columns.Contains("NombreAlmacen") Then Grd_Busqueda.Columns("NombreAlmacen").DisplayIndex = 12

                ' Local prices default to N2 in the grid's culture, with grouping and two
                ' decimals, so 1234.5 shows as 1,234.50 under en-US separators.
                If Grd_Busqueda.Columns.Contains("Precio") Then Grd_Busqueda.Columns("Precio").DefaultCellStyle.Format = "N2"
                If Grd_Busqueda.Columns.Contains("PMVP") Then Grd_Busqueda.Columns("PMVP").DefaultCellStyle.Format = "N2"
                ' UCase on both sides makes the culture check ignore case, so "ES-VE" also
                ' matches. When it matches, Precio and PMVP take Globales.VenezuelaFormat as
                ' provider, and C2 replaces the N2 set just above, so the symbol and separators
                ' come from that provider. For any other culture the two columns stay plain N2.
                If UCase(Globales.ConfigPOS.InfoCulturalSistema) = UCase("es-VE") Then
                    If Grd_Busqueda.Columns.Contains("Precio") Then Grd_Busqueda.Columns("Precio").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                    If Grd_Busqueda.Columns.Contains("PMVP") Then Grd_Busqueda.Columns("PMVP").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                    If Grd_Busqueda.Columns.Contains("Precio") Then Grd_Busqueda.Columns("Precio").DefaultCellStyle.Format = "C2"
                    If Grd_Busqueda.Columns.Contains("PMVP") Then Grd_Busqueda.Columns("PMVP").DefaultCellStyle.Format = "C2"
                End If

                ' Dollar columns always use the en-US culture, whatever InfoCulturalSistema says,
                ' so C2 renders 1234.5 as $1,234.50. The provider is set before the format.
                If Grd_Busqueda.Columns.Contains("PrecioUSD") Then Grd_Busqueda.Columns("PrecioUSD").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
                If Grd_Busqueda.Columns.Contains("PMVPUsd") Then Grd_Busqueda.Columns("PMVPUsd").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
                If Grd_Busqueda.Columns.Contains("PrecioUSD") Then Grd_Busqueda.Columns("PrecioUSD").DefaultCellStyle.Format = "C2"
                If Grd_Busqueda.Columns.Contains("PMVPUsd") Then Grd_Busqueda.Columns("PMVPUsd").DefaultCellStyle.Format = "C2"

                ' Stock here uses a fixed two decimals. The lot-return and location lookups below
                ' instead take the decimal count from NumDecimalesCantidad.
                If Grd_Busqueda.Columns.Contains("Existencia") Then Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Format = "N2"

                If Grd_Busqueda.Columns.Contains("Exist_Reservado") Then Grd_Busqueda.Columns("Exist_Reservado").DefaultCellStyle.Format = "N2"
                If Grd_Busqueda.Columns.Contains("Exist_Disponible") Then Grd_Busqueda.Columns("Exist_Disponible").DefaultCellStyle.Format = "N2"
                ' Gives the description a fixed 350-pixel width. Each price and stock column is
                ' right-aligned so digits line up by place value.
                If Grd_Busqueda.Columns.Contains("NomArticulo") Then Grd_Busqueda.Columns("NomArticulo").Width = 350
                If Grd_Busqueda.Columns.Contains("Precio") Then Grd_Busqueda.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If Grd_Busqueda.Columns.Contains("PMVP") Then Grd_Busqueda.Columns("PMVP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If Grd_Busqueda.Columns.Contains("PrecioUsd") Then Grd_Busqueda.Columns("PrecioUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If Grd_Busqueda.Columns.Contains("PMVPUsd") Then Grd_Busqueda.Columns("PMVPUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If Grd_Busqueda.Columns.Contains("Existencia") Then Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If Grd_Busqueda.Columns.Contains("Exist_Reservado") Then Grd_Busqueda.Columns("Exist_Reservado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                If Grd_Busqueda.Columns.Contains("Exist_Disponible") Then Grd_Busqueda.Columns("Exist_Disponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Product lookup by serial. Unlike the general product layout, none of these lookups
            ' is checked with Contains, so the source must carry every column named below,
            ' including Serial, Imei, NombreAlmacen and Marca, even when some of them end up
            ' hidden.
            Case "BUSCARPRODUCTO_PORSERIAL"

                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("CodBarra").Visible = True
                Grd_Busqueda.Columns("NomArticulo").Visible = True
                Grd_Busqueda.Columns("Precio").Visible = True
                Grd_Busqueda.Columns("PrecioUsd").Visible = True
                Grd_Busqueda.Columns("CodArticulo").Visible = True
                Grd_Busqueda.Columns("Existencia").Visible = True
                ' Serial and Imei visibility are copied straight from the ConfigPOS flags, so each
                ' column shows only while its kind of tracking is switched on.
                Grd_Busqueda.Columns("Serial").Visible = Globales.ConfigPOS.VentArticSerializado
                Grd_Busqueda.Columns("Imei").Visible = Globales.ConfigPOS.VentArticIMEI
                Grd_Busqueda.Columns("NomGrpArticulo").Visible = True
                Grd_Busqueda.Columns("Marca").Visible = True


                ' NombreAlmacen gets a header here and slot 10 below, but it is never made
                ' visible, so it stays hidden from the loop above.
                Grd_Busqueda.Columns("CodBarra").HeaderText = "Código Barra"
                Grd_Busqueda.Columns("NomArticulo").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Precio").HeaderText = "Precio"
                Grd_Busqueda.Columns("PrecioUsd").HeaderText = "Precio Usd"
                Grd_Busqueda.Columns("Existencia").HeaderText = "Existencia"
                Grd_Busqueda.Columns("CodArticulo").HeaderText = "Articulo"
                Grd_Busqueda.Columns("NomGrpArticulo").HeaderText = "Grp. Artículo"
                Grd_Busqueda.Columns("NombreAlmacen").HeaderText = "Almacen"
                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("Imei").HeaderText = "IMEI"

                ' Ascending slot assignment gives the order article code, barcode, description,
                ' local price, dollar price, stock, serial, IMEI, group, brand, warehouse. Hidden
                ' entries keep their slot without being drawn.
                Grd_Busqueda.Columns("CodArticulo").DisplayIndex = 0
                Grd_Busqueda.Columns("CodBarra").DisplayIndex = 1
                Grd_Busqueda.Columns("NomArticulo").DisplayIndex = 2
                Grd_Busqueda.Columns("Precio").DisplayIndex = 3
                Grd_Busqueda.Columns("PrecioUsd").DisplayIndex = 4
                Grd_Busqueda.Columns("Existencia").DisplayIndex = 5
                Grd_Busqueda.Columns("Serial").DisplayIndex = 6
                Grd_Busqueda.Columns("Imei").DisplayIndex = 7
                Grd_Busqueda.Columns("NomGrpArticulo").DisplayIndex = 8
                Grd_Busqueda.Columns("Marca").DisplayIndex = 9
                Grd_Busqueda.Columns("NombreAlmacen").DisplayIndex = 10

                ' Same culture rule as the general product layout, but for Precio only: N2 by
                ' default, and C2 with Globales.VenezuelaFormat when the system culture is es-VE
                ' in any letter case.
                Grd_Busqueda.Columns("Precio").DefaultCellStyle.Format = "N2"
                If UCase(Globales.ConfigPOS.InfoCulturalSistema) = UCase("es-VE") Then
                    Grd_Busqueda.Columns("Precio").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                    Grd_Busqueda.Columns("Precio").DefaultCellStyle.Format = "C2"
                End If

                ' The dollar price is always shown as en-US currency, and stock as N2.
                Grd_Busqueda.Columns("PrecioUSD").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
                Grd_Busqueda.Columns("PrecioUSD").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Format = "N2"

                Grd_Busqueda.Columns("NomArticulo").Width = 350
                Grd_Busqueda.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("PrecioUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The combo and promotion lists for invoice, quote and delivery note share one layout.
            ' Nothing is hidden, so every source field shows, and only Nombre fills the spare
            ' width.
            Case "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_FACTURA", "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_COTIZACION", "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_NOTA_DE_ENTREGA"

                Grd_Busqueda.Columns("Codigo").HeaderText = "Codigo"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Tipo").HeaderText = "Tipo"
                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Invoice lookup for credit notes. NumFactura and NumTicketFiscal are both labelled
            ' "N° Factura", but NumFactura is hidden, so the grid shows one invoice-number column,
            ' the fiscal ticket number, moved to the front. CodCaja, CodApertura, Entregado and
            ' SinSerializar are hidden from view but remain in the bound rows.
            Case "BUSCARFACTURANC"
                Grd_Busqueda.Columns("NumFactura").HeaderText = "N° Factura"
                Grd_Busqueda.Columns("CodCliente").HeaderText = "Cédula"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"
                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Factura"

                Grd_Busqueda.Columns("CodCaja").Visible = False
                Grd_Busqueda.Columns("CodApertura").Visible = False
                Grd_Busqueda.Columns("NumFactura").Visible = False
                Grd_Busqueda.Columns("Entregado").Visible = False
                Grd_Busqueda.Columns("SinSerializar").Visible = False

                ' Total uses N2 in the grid's culture with no currency symbol, so 980 shows as
                ' 980.00.
                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "N2"

                ' The visible columns set to Fill split the spare width by their fill weights;
                ' hidden columns are not drawn and take no width.
                Grd_Busqueda.Columns("NumFactura").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("CodCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NumTicketFiscal").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                Grd_Busqueda.Columns("NumTicketFiscal").DisplayIndex = 0

            ' Products of an invoice chosen for a credit note, using hide-all and then a
            ' whitelist. The columns are addressed without Contains, so the source must always
            ' supply Serial, IMEI, ArtUMVenta and CodCombo, even when the configuration keeps them
            ' hidden.
            Case "BUSCARPRODUCTONC"

                Dim I As Integer
                For I = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next
                Grd_Busqueda.Columns("CodBarra").Visible = True
                Grd_Busqueda.Columns("Descripcion").Visible = True
                Grd_Busqueda.Columns("Precio").Visible = True
                Grd_Busqueda.Columns("CodArticulo").Visible = True
                Grd_Busqueda.Columns("Cantidad").Visible = True
                Grd_Busqueda.Columns("CantidadPiezasDevueltas").Visible = True
                Grd_Busqueda.Columns("CantidadRestantes").Visible = True

                ' Serial and IMEI appear only when their sales flags are on; otherwise they stay
                ' hidden from the loop. The unit-of-measure column shows when either
                ' VentaPorUndMed or UmVentaVisibleFront is true; Or evaluates both sides. CodCombo
                ' is shown in every case.
                If Globales.ConfigPOS.VentArticSerializado = True Then Grd_Busqueda.Columns("Serial").Visible = True
                If Globales.ConfigPOS.VentArticIMEI = True Then Grd_Busqueda.Columns("IMEI").Visible = True
                If Globales.ConfigPOS.VentaPorUndMed = True Or Globales.ConfigPOS.Interfaces.UmVentaVisibleFront = True Then Grd_Busqueda.Columns("ArtUMVenta").Visible = True
                Grd_Busqueda.Columns("CodCombo").Visible = True

                Grd_Busqueda.Columns("CodBarra").HeaderText = "Código Barra"
                Grd_Busqueda.Columns("Descripcion").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Precio").HeaderText = "Precio"
                Grd_Busqueda.Columns("CodArticulo").HeaderText = "Cód. Artículo"
                Grd_Busqueda.Columns("Cantidad").HeaderText = "Cantidad Fact."
                Grd_Busqueda.Columns("CantidadPiezasDevueltas").HeaderText = "Cantidad Devuelta"
                Grd_Busqueda.Columns("CantidadRestantes").HeaderText = "Cantidad Rest."

                Grd_Busqueda.Columns("Serial").HeaderText = "Serial"
                Grd_Busqueda.Columns("IMEI").HeaderText = "IMEI"
                Grd_Busqueda.Columns("CodCombo").HeaderText = "Codigo Combo"
                Grd_Busqueda.Columns("ArtUMVenta").HeaderText = "Und. Medida"

                ' Slots 0 to 7 set the main order: code, barcode, description, price, unit, then
                ' invoiced, returned and remaining quantities. Serial, IMEI and CodCombo are not
                ' given a slot here.
                Grd_Busqueda.Columns("CodArticulo").DisplayIndex = 0
                Grd_Busqueda.Columns("CodBarra").DisplayIndex = 1
                Grd_Busqueda.Columns("Descripcion").DisplayIndex = 2
                Grd_Busqueda.Columns("Precio").DisplayIndex = 3
                Grd_Busqueda.Columns("ArtUMVenta").DisplayIndex = 4
                Grd_Busqueda.Columns("Cantidad").DisplayIndex = 5
                Grd_Busqueda.Columns("CantidadPiezasDevueltas").DisplayIndex = 6
                Grd_Busqueda.Columns("CantidadRestantes").DisplayIndex = 7

                ' The quantity formats are built from NumDecimalesCantidad. With 3 the pattern is
                ' N3, so 2.5 units show as 2.500; with 0 it is N0 and shows whole numbers. Price
                ' stays at N2.
                Grd_Busqueda.Columns("Precio").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("Cantidad").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"
                Grd_Busqueda.Columns("CantidadPiezasDevueltas").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"
                Grd_Busqueda.Columns("CantidadRestantes").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"

                Grd_Busqueda.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("CantidadPiezasDevueltas").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("CantidadRestantes").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


            ' Financial credit and debit note concepts are picked from product-shaped rows.
            ' CodBarra gets a header and slot 1 but is never made visible, so after the hide-all
            ' loop the visible order is code, description, Precio, PrecioUsd.
            Case "BUSCAR_CONCEPTO_NOTA_CREDITO_FINANCIERA",
                 "BUSCAR_CONCEPTO_NOTA_DEBITO_FINANCIERA"

                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("CodArticulo").Visible = True
                Grd_Busqueda.Columns("NomArticulo").Visible = True
                Grd_Busqueda.Columns("Precio").Visible = True
                Grd_Busqueda.Columns("PrecioUsd").Visible = True

                Grd_Busqueda.Columns("CodArticulo").HeaderText = "Cod. Articulo"
                Grd_Busqueda.Columns("CodBarra").HeaderText = "Código Barra"
                Grd_Busqueda.Columns("NomArticulo").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Precio").HeaderText = "Precio"
                Grd_Busqueda.Columns("PrecioUsd").HeaderText = "Precio Usd"

                Grd_Busqueda.Columns("CodArticulo").DisplayIndex = 0
                Grd_Busqueda.Columns("CodBarra").DisplayIndex = 1
                Grd_Busqueda.Columns("NomArticulo").DisplayIndex = 2
                Grd_Busqueda.Columns("Precio").DisplayIndex = 3
                Grd_Busqueda.Columns("PrecioUsd").DisplayIndex = 4

                ' Same culture rule as the product lookups: Precio is N2, switched to C2 with
                ' Globales.VenezuelaFormat only when the configured culture is es-VE.
                Grd_Busqueda.Columns("Precio").DefaultCellStyle.Format = "N2"
                If UCase(Globales.ConfigPOS.InfoCulturalSistema) = UCase("es-VE") Then
                    Grd_Busqueda.Columns("Precio").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                    Grd_Busqueda.Columns("Precio").DefaultCellStyle.Format = "C2"
                End If

                ' The dollar price is always en-US currency, independent of the system culture.
                Grd_Busqueda.Columns("PrecioUSD").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
                Grd_Busqueda.Columns("PrecioUSD").DefaultCellStyle.Format = "C2"

                ' Description fills the row; both price columns are right-aligned.
                Grd_Busqueda.Columns("NomArticulo").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Precio").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("PrecioUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ' Invoice lookup for debit notes. It has the same headers, fill and front position for
            ' NumTicketFiscal as BUSCARFACTURANC, but it hides only CodCaja, CodApertura and
            ' NumFactura, and it formats Total with a custom pattern.
            Case "BUSCARFACTURA_NOTADEBITO"
                Grd_Busqueda.Columns("NumFactura").HeaderText = "N° Factura"
                Grd_Busqueda.Columns("CodCliente").HeaderText = "Cédula"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"
                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Factura"

                Grd_Busqueda.Columns("CodCaja").Visible = False
                Grd_Busqueda.Columns("CodApertura").Visible = False
                Grd_Busqueda.Columns("NumFactura").Visible = False

                ' This pattern groups thousands and always shows two decimals, using the grid
                ' culture's separators. Under en-US, 1234567.891 becomes 1,234,567.89, and 0.5
                ' becomes 0.50 because of the 0 before the point.
                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "##,###,###,##0.00"

                Grd_Busqueda.Columns("NumFactura").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("CodCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NumTicketFiscal").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

                Grd_Busqueda.Columns("NumTicketFiscal").DisplayIndex = 0

            ' Same price-list layout as LISTAPRECIOS, over the same two columns.
            Case "CAMBIAR_LISTAPRECIOS_ACTUAL_NOTA_DEBITO"
                Grd_Busqueda.Columns("CodigoListaPrecio").HeaderText = "Código"
                Grd_Busqueda.Columns("NombreListaPrecio").HeaderText = "Descripción"
                Grd_Busqueda.Columns("NombreListaPrecio").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same seller layout as the client and invoice seller lookups.
            Case "BUSCAR_VENDEDOR_NOTA_DEBITO"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next
                Grd_Busqueda.Columns("CodigoVendedor").Visible = True
                Grd_Busqueda.Columns("NombreVendedor").Visible = True
                Grd_Busqueda.Columns("CodigoVendedor").HeaderText = "Cód. de Vendedor"
                Grd_Busqueda.Columns("NombreVendedor").HeaderText = "Nombre Vendedor"
                Grd_Busqueda.Columns("NombreVendedor").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Credit-note lookup with a whitelist. NumNota receives a header and Fill but is never
            ' shown, so the note number the user sees is NumTicketFiscal, which is moved to slot
            ' 0. The invoice affected, the dollar amount and IGTF appear beside the local Total,
            ' and all three amounts use N2.
            Case "BUSCARNC"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next

                Grd_Busqueda.Columns("NumTicketFiscal").Visible = True
                Grd_Busqueda.Columns("FechaNota").Visible = True
                Grd_Busqueda.Columns("CodCliente").Visible = True
                Grd_Busqueda.Columns("NomCliente").Visible = True
                Grd_Busqueda.Columns("Total").Visible = True
                Grd_Busqueda.Columns("NumFactFiscalAfectada").Visible = True
                Grd_Busqueda.Columns("MontoAplicableUSD").Visible = True
                Grd_Busqueda.Columns("MontoIGTF").Visible = True

                Grd_Busqueda.Columns("NumNota").HeaderText = "N° Nota"
                Grd_Busqueda.Columns("FechaNota").HeaderText = "Fecha"
                Grd_Busqueda.Columns("CodCliente").HeaderText = "Cédula"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"
                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Nota"
                Grd_Busqueda.Columns("NumFactFiscalAfectada").HeaderText = "Nº Factura"
                Grd_Busqueda.Columns("MontoAplicableUSD").HeaderText = "Total USD"
                Grd_Busqueda.Columns("MontoIGTF").HeaderText = "IGTF"

                Grd_Busqueda.Columns("NumTicketFiscal").DisplayIndex = 0

                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("MontoIGTF").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("MontoAplicableUSD").DefaultCellStyle.Format = "N2"

                Grd_Busqueda.Columns("NumNota").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("FechaNota").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("CodCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NumTicketFiscal").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("MontoAplicableUSD").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("MontoIGTF").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill


            ' Credit-note lookup without a hide-all loop. Only CodCaja, NumNota and CodApertura
            ' are hidden, so any other field the source returns stays on screen, with its own
            ' header unless it is renamed below.
            Case "BUSCARNCCREDITO"
                Grd_Busqueda.Columns("CodCaja").Visible = False
                Grd_Busqueda.Columns("NumNota").Visible = False
                Grd_Busqueda.Columns("CodApertura").Visible = False
                Grd_Busqueda.Columns("NumNota").HeaderText = "N° Nota"
                Grd_Busqueda.Columns("FechaNota").HeaderText = "Fecha"
                Grd_Busqueda.Columns("CodCliente").HeaderText = "Cédula"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"
                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Nota"

                ' The fiscal note number is moved to the first slot, and Total uses N2 in the grid
                ' culture.
                Grd_Busqueda.Columns("NumTicketFiscal").DisplayIndex = 0

                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "N2"

                Grd_Busqueda.Columns("NumNota").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("FechaNota").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("CodCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Total").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NumTicketFiscal").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Wallet lookup. SaldoUsd gets a header, N2 and Fill, but it is never made visible, so
            ' after the hide-all loop only the wallet code, currency and wallet group are shown.
            Case "BUSCAR_WALLET"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next
                Grd_Busqueda.Columns("CodWallet").Visible = True
                Grd_Busqueda.Columns("Moneda").Visible = True
                Grd_Busqueda.Columns("NomGrpWallet").Visible = True
                Grd_Busqueda.Columns("CodWallet").HeaderText = "Cod.Wallet"
                Grd_Busqueda.Columns("Moneda").HeaderText = "Moneda"
                Grd_Busqueda.Columns("NomGrpWallet").HeaderText = "Grp.Wallet"
                Grd_Busqueda.Columns("SaldoUsd").HeaderText = "Saldo Usd"
                Grd_Busqueda.Columns("SaldoUsd").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("CodWallet").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Moneda").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NomGrpWallet").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("SaldoUsd").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same checked client layout as BUSCARCLIENTEFRONT; each column is touched only if the
            ' source has it.
            Case "BUSCARCLIENTE"

                If Grd_Busqueda.Columns.Contains("RifCliente") Then Grd_Busqueda.Columns("RifCliente").HeaderText = "Cédula"
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                If Grd_Busqueda.Columns.Contains("FechaUltimaTrans") Then Grd_Busqueda.Columns("FechaUltimaTrans").Visible = False
                If Grd_Busqueda.Columns.Contains("CodCliente") Then Grd_Busqueda.Columns("CodCliente").Visible = False
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Advance-payment document lookup. The four shown columns are not checked, so the
            ' source must contain NroDoc, NomCliente, CodCliente and Telefono. Here CodCliente
            ' itself is visible and labelled "Cedula", whereas in the client lookups that label
            ' goes on RifCliente and CodCliente is hidden.
            Case "BUSCAR_CARGA_ANTICIPO"
                Dim c As Integer
                For c = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(c).Visible = False
                Next
                Grd_Busqueda.Columns("NroDoc").Visible = True
                Grd_Busqueda.Columns("NomCliente").Visible = True
                Grd_Busqueda.Columns("CodCliente").Visible = True
                Grd_Busqueda.Columns("Telefono").Visible = True

                Grd_Busqueda.Columns("NroDoc").HeaderText = "N° Documento"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre Cliente"
                Grd_Busqueda.Columns("CodCliente").HeaderText = "Cedula"
                Grd_Busqueda.Columns("Telefono").HeaderText = "Telefono"

                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same checked client layout as BUSCARCLIENTE, used when picking the client for an
            ' advance payment.
            Case "BUSCAR_CLIENTE_CARGA_ANTICIPO"
                If Grd_Busqueda.Columns.Contains("RifCliente") Then Grd_Busqueda.Columns("RifCliente").HeaderText = "Cédula"
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                If Grd_Busqueda.Columns.Contains("FechaUltimaTrans") Then Grd_Busqueda.Columns("FechaUltimaTrans").Visible = False
                If Grd_Busqueda.Columns.Contains("CodCliente") Then Grd_Busqueda.Columns("CodCliente").Visible = False
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Vault pass lookup. There is no hide-all step, so only the three internal columns
            ' named here are hidden. The short columns use AllCells, sizing to their widest cell
            ' including the header. The money columns get fixed pixel widths, and Comentario fills
            ' whatever remains.
            Case "BUSCARPASESBOVEDA"

                Grd_Busqueda.Columns("CodApertura").Visible = False
                Grd_Busqueda.Columns("CodCaja").Visible = False
                Grd_Busqueda.Columns("AprobadoPor").Visible = False
                Grd_Busqueda.Columns("NroPase").HeaderText = "NroPase"
                Grd_Busqueda.Columns("Usuario").HeaderText = "Cajero"
                Grd_Busqueda.Columns("NroPase").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Grd_Busqueda.Columns("NomCaja").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Grd_Busqueda.Columns("Fecha").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Grd_Busqueda.Columns("Usuario").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                Grd_Busqueda.Columns("RecibidoPor").Width = 80
                Grd_Busqueda.Columns("Dolares").Width = 80
                Grd_Busqueda.Columns("Euros").Width = 80
                Grd_Busqueda.Columns("Pesos").Width = 90
                Grd_Busqueda.Columns("Bolivares").Width = 90
                Grd_Busqueda.Columns("Comentario").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Status").Width = 70

                ' Fecha uses the short date pattern "d" of the grid culture, so no time part is
                ' shown. The four currency amounts use N2 without symbols, for example 50 as
                ' 50.00.
                Grd_Busqueda.Columns("Fecha").DefaultCellStyle.Format = "d"
                Grd_Busqueda.Columns("Dolares").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("Euros").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("Pesos").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("Bolivares").DefaultCellStyle.Format = "N2"

                ' The slots are assigned from 0 to 10 in order. Comentario is placed last even
                ' though it is the column that fills the spare width.
                Grd_Busqueda.Columns("NroPase").DisplayIndex = 0
                Grd_Busqueda.Columns("NomCaja").DisplayIndex = 1
                Grd_Busqueda.Columns("Fecha").DisplayIndex = 2
                Grd_Busqueda.Columns("Usuario").DisplayIndex = 3
                Grd_Busqueda.Columns("RecibidoPor").DisplayIndex = 4
                Grd_Busqueda.Columns("Dolares").DisplayIndex = 5
                Grd_Busqueda.Columns("Euros").DisplayIndex = 6
                Grd_Busqueda.Columns("Pesos").DisplayIndex = 7
                Grd_Busqueda.Columns("Bolivares").DisplayIndex = 8
                Grd_Busqueda.Columns("Status").DisplayIndex = 9
                Grd_Busqueda.Columns("Comentario").DisplayIndex = 10

                Grd_Busqueda.Columns("RecibidoPor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Comentario").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The operational till list is relabelled, and the description fills the row; nothing
            ' is hidden.
            Case "CAJAOPERATIVA"
                Grd_Busqueda.Columns("Id_CajaOperativa").HeaderText = "Id. Caja"
                Grd_Busqueda.Columns("Descripcion").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Expense lookup showing code, comment and dollar amount. MontoUsd takes
            ' Globales.USAFormat as provider with C2, so its symbol and separators come from that
            ' object rather than from the system culture.
            Case "BUSCAR_EGRESO"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("CodEgreso").Visible = True
                Grd_Busqueda.Columns("Comentario").Visible = True
                Grd_Busqueda.Columns("MontoUsd").Visible = True

                Grd_Busqueda.Columns("CodEgreso").HeaderText = "Egreso"
                Grd_Busqueda.Columns("Comentario").HeaderText = "Descripción"
                Grd_Busqueda.Columns("MontoUsd").HeaderText = "Monto Usd"

                Grd_Busqueda.Columns("MontoUsd").DefaultCellStyle.FormatProvider = Globales.USAFormat
                Grd_Busqueda.Columns("MontoUsd").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Comentario").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Document reprint lookup. Comentario gets a header but stays hidden from the loop.
            ' Total is always formatted with Globales.VenezuelaFormat here, with no check of the
            ' configured culture, unlike the product price columns.
            Case "BUSCAR_DOC_REIMPRESION"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("NumTicketFiscal").Visible = True
                Grd_Busqueda.Columns("Rif").Visible = True
                Grd_Busqueda.Columns("NomCliente").Visible = True
                Grd_Busqueda.Columns("Total").Visible = True
                Grd_Busqueda.Columns("Nomcaja").Visible = True
                Grd_Busqueda.Columns("Fecha").Visible = True
                Grd_Busqueda.Columns("TipoDoc").Visible = True

                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Documento"
                Grd_Busqueda.Columns("Rif").HeaderText = "Rif"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre/Razon Social"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"
                Grd_Busqueda.Columns("Nomcaja").HeaderText = "Caja"
                Grd_Busqueda.Columns("Fecha").HeaderText = "Fecha Doc."
                Grd_Busqueda.Columns("Comentario").HeaderText = "Comentario"
                Grd_Busqueda.Columns("TipoDoc").HeaderText = "Tipo Doc."

                Grd_Busqueda.Columns("Total").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("Fecha").DefaultCellStyle.Format = "d"
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Same checked client layout again, used to pick the client whose collection receipts
            ' are reprinted.
            Case "BUSCARCLIENTE_REIMPRESION_RECIBOCOBRO"
                If Grd_Busqueda.Columns.Contains("RifCliente") Then Grd_Busqueda.Columns("RifCliente").HeaderText = "Cédula"
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").HeaderText = "Nombre"
                If Grd_Busqueda.Columns.Contains("FechaUltimaTrans") Then Grd_Busqueda.Columns("FechaUltimaTrans").Visible = False
                If Grd_Busqueda.Columns.Contains("CodCliente") Then Grd_Busqueda.Columns("CodCliente").Visible = False
                If Grd_Busqueda.Columns.Contains("NomCliente") Then Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            ' Lot lookup for sales and debit notes. The reservation columns follow
            ' ReservarMercancia(); the Else branch sets them hidden explicitly, matching the state
            ' the loop left. Because these lookups are not checked with Contains, the source must
            ' contain both reservation columns even when the flag is off.
            Case "BUSCARLOTES", "BUSCARLOTES_NOTA_DEBITO"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next
                Grd_Busqueda.Columns("Lote").Visible = True
                Grd_Busqueda.Columns("FechaExpiracion").Visible = True
                Grd_Busqueda.Columns("Existencia").Visible = True

                If Globales.ConfigPOS.ReservarMercancia() Then
                    Grd_Busqueda.Columns("Exist_Reservado").Visible = True
                    Grd_Busqueda.Columns("Exist_Disponible").Visible = True
                Else
                    Grd_Busqueda.Columns("Exist_Reservado").Visible = False
                    Grd_Busqueda.Columns("Exist_Disponible").Visible = False
                End If

                Grd_Busqueda.Columns("Lote").HeaderText = "Lote"
                Grd_Busqueda.Columns("FechaExpiracion").HeaderText = "Fecha Expiración"
                Grd_Busqueda.Columns("Existencia").HeaderText = "Existencia"
                Grd_Busqueda.Columns("Exist_Reservado").HeaderText = "Exist. Reservada"
                Grd_Busqueda.Columns("Exist_Disponible").HeaderText = "Exist. Disponible"

                ' Lot and expiry date share the spare width. The three stock columns are fixed at
                ' 100 pixels and right-aligned, so the numbers line up.
                Grd_Busqueda.Columns("Lote").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("FechaExpiracion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Existencia").Width = 100
                Grd_Busqueda.Columns("Exist_Reservado").Width = 100
                Grd_Busqueda.Columns("Exist_Disponible").Width = 100
                Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Exist_Reservado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Exist_Disponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' The expiry date uses the short date pattern of the grid culture, and the stock
                ' figures use two decimals regardless of NumDecimalesCantidad.
                Grd_Busqueda.Columns("FechaExpiracion").DefaultCellStyle.Format = "d"
                Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("Exist_Reservado").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("Exist_Disponible").DefaultCellStyle.Format = "N2"

            ' Lots of an invoice line being returned. Only Lote and Cantidad are shown;
            ' CantidadDevuelta and CantidadDisponible are labelled, sized and formatted, but they
            ' stay hidden from the loop. The quantity format follows NumDecimalesCantidad, so with
            ' 2, a quantity of 10 shows as 10.00.
            Case "BUSCARLOTESNC"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next
                Grd_Busqueda.Columns("Lote").Visible = True
                Grd_Busqueda.Columns("Cantidad").Visible = True
                Grd_Busqueda.Columns("Lote").HeaderText = "Lote"
                Grd_Busqueda.Columns("Cantidad").HeaderText = "Cantidad"
                Grd_Busqueda.Columns("CantidadDevuelta").HeaderText = "Cantidad Devuelta"
                Grd_Busqueda.Columns("CantidadDisponible").HeaderText = "Cantidad Rest."
                Grd_Busqueda.Columns("Lote").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Cantidad").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("CantidadDevuelta").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("CantidadDisponible").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("CantidadDevuelta").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("CantidadDisponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Cantidad").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"
                Grd_Busqueda.Columns("CantidadDevuelta").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"
                Grd_Busqueda.Columns("CantidadDisponible").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"

            ' Location lookup with stock per location. Reservation columns are shown only when
            ' ReservarMercancia() is true; otherwise they remain hidden from the loop, with
            ' headers and formats still set.
            Case "BUSCAR_UBICACIONES"
                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("CodUbicacion").Visible = True
                Grd_Busqueda.Columns("NomUbicacion").Visible = True
                Grd_Busqueda.Columns("Existencia").Visible = True
                If Globales.ConfigPOS.ReservarMercancia() Then
                    Grd_Busqueda.Columns("Exist_Reservado").Visible = True
                    Grd_Busqueda.Columns("Exist_Disponible").Visible = True
                End If

                Grd_Busqueda.Columns("CodUbicacion").HeaderText = "Cód. Ubicación"
                Grd_Busqueda.Columns("NomUbicacion").HeaderText = "Ubicación"
                Grd_Busqueda.Columns("Existencia").HeaderText = "Existencia"
                Grd_Busqueda.Columns("Exist_Reservado").HeaderText = "Exist. Reservada"
                Grd_Busqueda.Columns("Exist_Disponible").HeaderText = "Exist. Disponible"

                Grd_Busqueda.Columns("NomUbicacion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                Grd_Busqueda.Columns("NomUbicacion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                ' Stock uses NumDecimalesCantidad for its decimals, for example N0 with 0 so 7
                ' shows as 7. All three stock columns are right-aligned.
                Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"
                Grd_Busqueda.Columns("Exist_Reservado").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"
                Grd_Busqueda.Columns("Exist_Disponible").DefaultCellStyle.Format = $"N{Globales.ConfigPOS.Interfaces.NumDecimalesCantidad}"
                Grd_Busqueda.Columns("Existencia").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Exist_Reservado").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Exist_Disponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Document lookup for IVA retention. TipoDoc is shown but keeps its original header.
            ' Total uses "C" with no precision, so the number of decimals comes from the currency
            ' settings of Globales.VenezuelaFormat.
            Case "BUSCAR_DOC_RET_IVA"

                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("TipoDoc").Visible = True
                Grd_Busqueda.Columns("NumTicketFiscal").Visible = True
                Grd_Busqueda.Columns("Rif").Visible = True
                Grd_Busqueda.Columns("NomCliente").Visible = True
                Grd_Busqueda.Columns("Total").Visible = True

                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Documento"
                Grd_Busqueda.Columns("Rif").HeaderText = "Rif"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Cliente"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"

                Grd_Busqueda.Columns("Total").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "C"
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same layout as the IVA retention lookup, used for ISLR retention documents.
            Case "BUSCAR_DOC_RET_ISLR"

                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("TipoDoc").Visible = True
                Grd_Busqueda.Columns("NumTicketFiscal").Visible = True
                Grd_Busqueda.Columns("Rif").Visible = True
                Grd_Busqueda.Columns("NomCliente").Visible = True
                Grd_Busqueda.Columns("Total").Visible = True

                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Documento"
                Grd_Busqueda.Columns("Rif").HeaderText = "Rif"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Cliente"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"

                Grd_Busqueda.Columns("Total").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "C"
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Same layout again, used for municipal retention documents.
            Case "BUSCAR_DOC_RET_MUNICIPAL"

                Dim I As Integer
                For I = 0 To Grd_Busqueda.Columns.Count - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("TipoDoc").Visible = True
                Grd_Busqueda.Columns("NumTicketFiscal").Visible = True
                Grd_Busqueda.Columns("Rif").Visible = True
                Grd_Busqueda.Columns("NomCliente").Visible = True
                Grd_Busqueda.Columns("Total").Visible = True

                Grd_Busqueda.Columns("NumTicketFiscal").HeaderText = "N° Documento"
                Grd_Busqueda.Columns("Rif").HeaderText = "Rif"
                Grd_Busqueda.Columns("NomCliente").HeaderText = "Cliente"
                Grd_Busqueda.Columns("Total").HeaderText = "Total"

                Grd_Busqueda.Columns("Total").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                Grd_Busqueda.Columns("Total").DefaultCellStyle.Format = "C"
                Grd_Busqueda.Columns("NomCliente").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' Retention-rate selection for municipal and ISLR rates. Only code, name, type and
            ' percentage are shown. TipoContribuyente, BaseMinima, Sustraendo and
            ' PorcBaseImponible get headers and formats but remain hidden from the loop.
            Case "SELECCIONAR_RRMM",
             "SELECCIONAR_ISLR"

                Dim I As Integer
                For I = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(I).Visible = False
                Next

                Grd_Busqueda.Columns("CodRetencion").Visible = True
                Grd_Busqueda.Columns("Nombre").Visible = True
                Grd_Busqueda.Columns("Tipo").Visible = True
                Grd_Busqueda.Columns("Porcentaje").Visible = True

                Grd_Busqueda.Columns("CodRetencion").HeaderText = "Código"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Tipo").HeaderText = "Tipo"
                Grd_Busqueda.Columns("TipoContribuyente").HeaderText = "Tipo Contribuyente"
                Grd_Busqueda.Columns("Porcentaje").HeaderText = "% Ret."
                Grd_Busqueda.Columns("BaseMinima").HeaderText = "Base Minima"
                Grd_Busqueda.Columns("Sustraendo").HeaderText = "Sustraendo"
                Grd_Busqueda.Columns("PorcBaseImponible").HeaderText = "% Base Imponible"

                ' The money columns take the Venezuelan provider with C2, while the percentages
                ' use N2, so a rate of 3 shows as 3.00. The provider is set before the format.
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat

                Grd_Busqueda.Columns("Porcentaje").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("PorcBaseImponible").DefaultCellStyle.Format = "N2"

                Grd_Busqueda.Columns("Porcentaje").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("PorcBaseImponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                ' Code, percentage and type are fixed at 70, 60 and 60 pixels, and the name fills
                ' the remaining width.
                Grd_Busqueda.Columns("CodRetencion").Width = 70
                Grd_Busqueda.Columns("Porcentaje").Width = 60
                Grd_Busqueda.Columns("Tipo").Width = 60
                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        End Select
    End Sub

End Class
