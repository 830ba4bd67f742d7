Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Web
Imports System.Web.UI.Design.MobileControls.Util
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar.Controls
Imports KLK_ComponentesVisuales.Funciones
Imports KLK_ComponentesVisuales.Mensajes
Imports Newtonsoft.Json
Imports ServiciosWeb
Imports System.Runtime.InteropServices.Marshal
Imports com.qvision.front.server.jaxb.master


Partial Public Class Frm_Main
    Inherits Form

    ''' <summary>
    ''' Obtiene el numero de linea cuando la grilla esta invertida.
    ''' </summary>
    ''' <param name="NumLinea">Dato que representa el numero de linea.</param>
    ''' <returns>Entero que representa el indice de la linea buscada.</returns>
    ''' <remarks>Este metodo se utiliza para buscar el numero de linea cuando se esta mostrando la grilla invertida. El numero de linea varia respecto al indice de la fila en la grilla, si se reordenan las filas el numero de linea se mantiene.</remarks>
    Private Function ObtenerLineaGridInvertido(ByVal NumLinea) As Integer
        ' The match uses column 14, so the line number found does not depend on how the rows are
        ' ordered.
        Dim Fila As DataGridViewRow = grd_articulos.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(CurrentRow) CurrentRow.Cells(14).Value = NumLinea)
        If Not Fila Is Nothing Then
            Return Fila.Index + 1
        End If

        ' -1 means no row holds that line number. A found row returns its index plus one.
        Return -1

    End Function

    Private Sub Grd_articulos_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grd_articulos.ColumnHeaderMouseClick
        PintarCeldasEspeciales(-1)
    End Sub

    ''' <summary>
    ''' Evento que se activa cuando ha sido pintada una fila desde la grilla de productos agregados, sirve para
    ''' pintar codificar ejecutar algun algoritmo que se necesite pintar una fila cada vez que ha sido pintada
    ''' la grilla
    ''' </summary>
    ''' <param name="sender">Grilla de productos agregados</param>
    ''' <param name="e">Evento que se activa despues de pintar una fila</param>
    Private Sub grd_articulos_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd_articulos.RowPostPaint
        ' This runs for every row painted, so the call repeats once per row on each repaint.
        PintarCeldasEspeciales(-1)
    End Sub

    Private Sub Btn_CambiarListaPrecios_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_CambiarListaPrecios.Click
        Dim IsAutorized As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarListaPrecio")

        If IsAutorized = False Then

            ' When the form already exists it is only brought to front, not shown modally.
            ' Autorizado is then read at once, without waiting.
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIO"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()

            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CAMBIAR_LISTA_PRECIO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR LISTA DE PRECIO"
                Frm_Autorizacion.TopMost = True
            End If

            ' The flag is cleared after use so one authorization does not carry over to the next
            ' request.
            If Autorizado = False Then
                Exit Sub
            Else
                Autorizado = False
            End If
        Else
            ' A user with the permission counts as their own authorizer.
            NombreAutorizado = Usuario
        End If

        Dim Formulario As New Frm_Busqueda
        Formulario.StartPosition = FormStartPosition.CenterScreen
        Formulario.Caso = "CAMBIAR_LISTAPRECIOS_ACTUAL_FACT"
        Formulario.Text = "Buscar lista de precios"
        Formulario.Lbl_Buscar.Text = "Id.lista/Descripción"
        Formulario.TopMost = True
        Formulario.txt_filtro.Focus()
        Formulario.ShowDialog()
        Formulario.Dispose()
    End Sub

    ''' <summary>
    ''' Actualiza los precios de las lineas de la factura segun la lista de precios indicada
    ''' </summary>
    ''' <param name="ListaPrecio">codigo de la lista de precios tipo string</param>
    ''' <history>
    '''     Creada el Miércoles,  11 de Febrero, 2015.  </history>
    Public Sub ActualizarPreciosPorLista(ByVal ListaPrecio As String)

        ' Only lines marked '05' are removed and added again. All other lines are repriced in
        ' place.
        Dim Articulos As DataRow() = DatosFactura.Tables("LINE").Select("TienePromocion='05'")

        'Creando el ds de productos que se van actualizar su precio
        Dim ArticuloPromoPromo As New DataSet
        ArticuloPromoPromo.Tables.Add("Table")
        ArticuloPromoPromo.Tables("Table").Columns.Add("CodArticulo", GetType(String))
        ArticuloPromoPromo.Tables("Table").Columns.Add("Cantidad", GetType(Decimal))
        ArticuloPromoPromo.Tables("Table").Columns.Add("CodigoListaPrecio", GetType(String))
        ArticuloPromoPromo.Tables("Table").Columns.Add("CodigoAlmacen", GetType(String))
        ArticuloPromoPromo.Tables("Table").Columns.Add("ArtUMVenta", GetType(String))
        ArticuloPromoPromo.Tables("Table").Columns.Add("ArtMedible", GetType(Boolean))

        'Validando si tiene articulos promocionales y los elimina de la grilla ya esto carga nuevamente el precio 
        For Each rw As DataRow In Articulos
            ' The values are copied before the line is removed at the end of this pass, because a
            ' removed DataRow can no longer be read.
            ArticuloPromoPromo.Tables(0).Rows.Add(rw.Item("CodArticulo"), rw.Item("Cantidad"), ListaPrecio, rw.Item("CodigoAlmacen"), rw.Item("ArtUMVenta"), rw.Item("ArtMedible"))
            Dim nrooLinea As Integer = rw.Item("NumLineas")
            ' Serial, lot and location rows that point to the removed line are deleted with it, so
            ' none refers to a missing line number.
            Dim lote_linea_eliminar = DatosFactura.Tables("SERIAL").Select(String.Format("NroLineaFactura = {0} ", nrooLinea))
            For Each Lote_mostrar As DataRow In lote_linea_eliminar
                DatosFactura.Tables("SERIAL").Rows.Remove(Lote_mostrar)
            Next Lote_mostrar
            Dim Lote_lote = DatosFactura.Tables("LOTES").Select(String.Format("NroLineaFactura = {0} ", nrooLinea))
            For Each Lote_mostrar As DataRow In Lote_lote
                DatosFactura.Tables("LOTES").Rows.Remove(Lote_mostrar)
            Next Lote_mostrar
            Dim ubicacion_linea = DatosFactura.Tables("UBICACIONES").Select(String.Format("NroLineaFactura = {0} ", nrooLinea))
            For Each ubicacion_mostrar As DataRow In ubicacion_linea
                DatosFactura.Tables("UBICACIONES").Rows.Remove(ubicacion_mostrar)
            Next ubicacion_mostrar
            ' Removing rows inside this loop works because Select returned a fixed array rather
            ' than a live view of the table.
            DatosFactura.Tables("LINE").Rows.Remove(rw)
        Next

        'Cargando Somente los articulos que se van actualizar el precio
        For i = 0 To DatosFactura.Tables("LINE").Rows.Count - 1

            Dim ListaPrecios As DataSet = Ws.GetArticuloConsultaPrecioByListaPrecio(DatosFactura.Tables("LINE").Rows(i).Item("CodArticulo"), ListaPrecio)

            'obteniendo el precio del producto
            Dim CodigoProducto As String = ListaPrecios.Tables(0).Rows(0).Item("CodArticulo")
            Dim Precio As Decimal = ListaPrecios.Tables(0).Rows(0).Item("Precio")
            Dim PrecioDolar As Decimal = ListaPrecios.Tables(0).Rows(0).Item("PrecioUSD")

            'Si es precio es igual a cero no se puede modificar el programador le asigno el precio a traves del 
            'Front, esto sucede cuando viene productos de interconexión porque los datos de interconexión se crean 
            'en las lista estandar.
            If PrecioDolar = 0 Then Continue For

            'Buscando articulos por codigo para actualizar el precio ya que solo vienen rows con el mismo cod.producto
            'Existe la posibilidad que el mismo producto venga dos veces
            Dim linea() As DataRow = DatosFactura.Tables("LINE").Select(String.Format("CodArticulo = '{0}' and CodCombo = ''", CodigoProducto))

            For Each Fila As DataRow In linea

                Dim PrecioUntUnidadVenta As Decimal = 0.0
                Dim PrecioUntuSDUnidadVenta As Decimal = 0.0
                Dim PorcentajeDescuento As Decimal = 0.0
                Dim MontoDescuento As Decimal = 0.0
                Dim PrecioBase As Decimal = 0.0

                PrecioBase = Fila("Precio")

                Fila.Item("CodigoListaPrecio") = ListaPrecio

                ' With a fixed price the local-currency price is the source and the dollar price
                ' is derived from it. Otherwise the dollar price is the source.
                If ListaPrecios.Tables(0).Rows(0).Item("PrecioFijo") Then
                    'Precio SIN impuesto
                    Precio = ListaPrecios.Tables(0).Rows(0).Item("Precio")
                    ' Example: Precio 100 and TasaUsd 40 give PrecioDolar 2.50.
                    PrecioDolar = FormatNumber(Precio / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    'PrecioUntUnidadVenta() y PrecioUntUsdUnidadVenta() CON IMPUESTO
                    PrecioUntUnidadVenta = Precio + (Precio * (Fila.Item("PorcImpuesto") / 100))
                    'Se calculo el Precio total en dolar con impuesto
                    PrecioUntuSDUnidadVenta = (Precio + (Precio * (Fila.Item("PorcImpuesto") / 100))) / Globales.ConfigPOS.TasaCambio.TasaUsd

                    If IsRedondearMonto(PrecioUntUnidadVenta) Then
                        PrecioUntUnidadVenta = Picardecimales(PrecioUntUnidadVenta, 2)
                        PrecioUntUnidadVenta = PrecioUntUnidadVenta + 0.01D
                    End If
                    PrecioUntuSDUnidadVenta = Picardecimales(PrecioUntuSDUnidadVenta, 2)

                    ' Net prices are worked back from the rounded gross prices, so net times (1 +
                    ' tax) gives the stored gross again. Example: gross 116.00 at 16% gives net
                    ' 100.00.
                    PrecioDolar = (PrecioUntuSDUnidadVenta) / (1 + (Fila.Item("PorcImpuesto") / 100))
                    Precio = (PrecioUntUnidadVenta) / (1 + (Fila.Item("PorcImpuesto") / 100))
                Else
                    PrecioDolar = ListaPrecios.Tables(0).Rows(0).Item("PrecioUsd")
                    ' Example: PrecioUsd 2.50 and TasaUsd 40 give 100.00.
                    Precio = FormatNumber(ListaPrecios.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    'calculo de Precio en dolares en unidad de venta
                    PrecioUntuSDUnidadVenta = PrecioDolar + (PrecioDolar * (Fila.Item("PorcImpuesto") / 100))
                    'calculo de Precio en bolivares en unidad de venta
                    PrecioUntUnidadVenta = PrecioUntuSDUnidadVenta * Globales.ConfigPOS.TasaCambio.TasaUsd
                    ' These are recomputed from the gross dollar price, so Precio here is not the
                    ' two-decimal value from the line above.
                    PrecioDolar = PrecioUntuSDUnidadVenta / (1 + (Fila.Item("PorcImpuesto") / 100))
                    Precio = PrecioDolar * Globales.ConfigPOS.TasaCambio.TasaUsd
                End If
                ' List prices always come from the dollar price returned by the service, whether
                ' or not PrecioFijo is set.
                Fila.Item("PrecioDeListaUsd") = ListaPrecios.Tables(0).Rows(0).Item("PrecioUsd")
                Fila.Item("PrecioDeLista") = FormatNumber(ListaPrecios.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)

                ' Precio UNIDAD VENTA SIN IMPUESTO.
                Fila.Item("Precio") = Precio * Fila.Item("ArtFactorUM")
                Fila.Item("PrecioUSD") = PrecioDolar * Fila.Item("ArtFactorUM")

                'Precio UNIDAD VENTA CON IMPUESTO.
                Fila.Item("PrecioUnt") = PrecioUntUnidadVenta * Fila.Item("ArtFactorUM")
                Fila.Item("PrecioUntUSD") = PrecioUntuSDUnidadVenta * Fila.Item("ArtFactorUM")

                'Precio UNIDAD MEDIDA SIN IMPUESTO.
                Fila.Item("Precio_UM") = Precio
                Fila.Item("PrecioUsd_UM") = PrecioDolar

                'Precio UNIDAD MEDIDA CON IMPUESTO.
                Fila.Item("PrecioUnt_UM") = PrecioUntUnidadVenta
                Fila.Item("PrecioUntUSD_UM") = PrecioUntuSDUnidadVenta


                If Fila.Item("TienePromocion") <> "" Then
                    Dim NewPromo As New Promociones
                    ' This runs after the new prices are written, so the promotion check sees
                    ' them.
                    NewPromo.ValidarPromoPorCambioListaPrecio(Fila, ListaPrecios, Me)
                End If


                ' When PorcDescuento is 0, MontoDescuento stays 0 and the row's stored discount is
                ' left as it was.
                If Fila.Item("PorcDescuento") > 0 Then

                    PorcentajeDescuento = Fila.Item("PorcDescuento")
                    ' Example: Precio 60, Cantidad 2 and 10% give 12.00. At TasaUsd 40,
                    ' DescuentoUSD is 0.30.
                    MontoDescuento = FormatNumber(Fila.Item("Precio") * Fila.Item("Cantidad") * (CDec(Fila.Item("PorcDescuento")) / 100), 2)
                    Fila.Item("MontoDescuento") = MontoDescuento
                    Fila.Item("DescuentoUSD") = MontoDescuento / Globales.ConfigPOS.TasaCambio.TasaUsd
                End If

                If Fila.Item("PorcImpuesto") > 0 Then
                    Fila.Item("TotalLinea") = Fila.Item("Precio") * Fila.Item("Cantidad")
                    ' Tax is charged on the total after the discount. Example: (100 - 12) at 16%
                    ' gives 14.08.
                    Fila.Item("MontoImpuesto") = (Fila.Item("TotalLinea") - MontoDescuento) * Fila.Item("PorcImpuesto") / 100
                Else
                    ' Tax-free lines carry their amount in Exento, and MontoImpuesto is not set
                    ' here.
                    Fila.Item("Exento") = Fila.Item("Precio") * Fila.Item("Cantidad")
                    Fila.Item("TotalLinea") = Fila.Item("Precio") * Fila.Item("Cantidad")
                End If
            Next Fila
        Next

        Dim CodListaPrecioAnterior As String = Globales.GCodListaPrecioActual
        ' The current price list is swapped to the new one and GRecalculoPromo is raised only
        ' while promotional items are re-added. Both are restored afterwards.
        Globales.GRecalculoPromo = True
        For Each row In ArticuloPromoPromo.Tables(0).Rows
            Dim Cantidad As Decimal = 1.0
            ' A measurable item is added once, with its quantity passed as Peso. Other items are
            ' added once per unit.
            If row.Item("ArtMedible") = True Then
                Cantidad = 1
                Peso = row.Item("Cantidad")
                MontoPeso = True
            Else
                Cantidad = row.Item("Cantidad")
                Peso = 0
                MontoPeso = False
            End If
            Globales.GCodListaPrecioActual = row.Item("CodigoListaPrecio")
            ' Example: a quantity of 3 gives three BuscarProducto calls.
            For i As Integer = 0 To Cantidad - 1
                BuscarProducto(row.item("CodArticulo"), row.item("ArtUMVenta"), False, 0, False, "", "", -1)
            Next
        Next
        Globales.GRecalculoPromo = False
        Globales.GCodListaPrecioActual = CodListaPrecioAnterior
        ' These are cleared so later additions are not treated as weighed.
        Peso = 0
        MontoPeso = False
        ' Totals are recomputed only after all lines and promotional items are in place.
        SumaFactura()
    End Sub
End Class
