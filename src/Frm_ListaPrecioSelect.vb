Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports KLK_ComponentesVisuales.UI

''' <summary>
''' Dialog that moves line Fila of one open document to another price list. Caso picks the document:
''' "1" uses Frm_Main, "2" Frm_Cotizacion, "3" Frm_NotaDeEntrega and "4" Frm_NotaDebito. Any other
''' value makes Aceptar just close the dialog.
''' </summary>
Public Class frm_ListaPrecioSelect

    ''' <summary>
    ''' Row index into the grid of the form chosen by Caso. Set it and Caso before the dialog is
    ''' shown.
    ''' </summary>
    Public Fila As Integer
    Public Caso As String = ""

    Private Sub frm_ListaPrecioSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' Focus is put off for 100 ms through Timer2, since moving focus while Load is still
        ' running does not stick.
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()
        LlenarCombo()
    End Sub

    Private Sub LlenarCombo()
        Dim ds As New DataSet

        ds = Ws.GetListasDePrecioVenta

        ' The list reads NombreListaPrecio and returns CodigoListaPrecio, which Guardar compares
        ' with the line's current list.
        cmb_ListaPrecio.DataSource = ds.Tables(0)
        cmb_ListaPrecio.DisplayMember = Trim(ds.Tables(0).Columns("NombreListaPrecio").ColumnName.ToString)
        cmb_ListaPrecio.ValueMember = Trim(ds.Tables(0).Columns("CodigoListaPrecio").ColumnName.ToString)
        cmb_ListaPrecio.DropDownStyle = ComboBoxStyle.DropDownList
        ' An empty list table makes this line throw, because index 0 does not exist.
        cmb_ListaPrecio.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Tipo 1 shows a red error for 10 seconds and Tipo 2 a green notice for 5 seconds. Any other
    ''' Tipo shows nothing.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            '// Mensaje de error==============================
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()

            Case 2

                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select

    End Sub

    ''' <summary>
    ''' Hides the message when its time runs out and stops until the next message.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Stopped at once so focus is set only a single time.
        Timer2.Stop()
        Me.Select()
        cmb_ListaPrecio.Focus()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' "0" means a list is selected.
        If ValidarAceptar() = "0" Then
            Guardar()
        Else
            MensajeLocal("Debe seleccionar una lista de precio", 1)
        End If
    End Sub

    '-----------------------------VALIDAR-----------------------------
    Private Function ValidarAceptar() As String
        ' With DropDownList style the text is empty only when nothing is selected.
        If cmb_ListaPrecio.Text <> "" Then
            Return "0"
        Else
            Return "1"
        End If
    End Function

    ''' <summary>
    ''' Returns False and shows a message when the item has no price on the new list. It reads only
    ''' the first row of the first table; a lookup with no rows is read as no price.
    ''' </summary>
    Private Function ValidarPrecioNuevaLista(ByVal DatosArticulos As DataSet) As Boolean

        Dim PrecioSinIvaDivisas As Decimal = 0.0
        Dim PrecioSinIvaBs As Decimal = 0.0
        Dim PrecioDivisas As Decimal = 0.0
        Dim RedondearMontos As Boolean = False
        If DatosArticulos.Tables.Count = 0 OrElse DatosArticulos.Tables(0).Rows.Count = 0 Then
            MensajeLocal("La lista de precio seleccionada no posee precio para este articulo", 1)
            Return False
        End If
        PrecioSinIvaDivisas = CDec(DatosArticulos.Tables(0).Rows(0)("PrecioUsd"))
        PrecioSinIvaBs = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
        ' Price with tax. PrecioUsd 10 with PorcImpuesto 16 gives 10 + 1.60 = 11.60.
        PrecioDivisas = CDec(PrecioSinIvaDivisas + (PrecioSinIvaDivisas * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100)))
        RedondearMontos = IsRedondearMonto(PrecioDivisas)
        If (RedondearMontos) Then
            PrecioDivisas = Picardecimales(PrecioDivisas, 2)
            PrecioDivisas = PrecioDivisas + 0.01D
        End If
        PrecioDivisas = Picardecimales(PrecioDivisas, 2)
        ' Back to the net price: 11.60 / 1.16 = 10. A PrecioUsd of 0 stays 0 through both steps.
        PrecioSinIvaDivisas = PrecioDivisas / (1 + (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100))
        PrecioSinIvaBs = (PrecioSinIvaDivisas * ConfigPOS.TasaCambio.TasaUsd)

        'evaluo el precio si es 0 no lo modifico y muestro un mensaje
        If PrecioSinIvaDivisas = 0 Then
            MensajeLocal("La lista de precio seleccionada no posee precio para este articulo", 1)
            Return False
        Else
            Return True
        End If

    End Function

    Private Sub Guardar()
        Dim Ds As New DataSet
        Dim Codigo_Art As String = ""
        Dim Serial As String = ""
        Dim Imei As String = ""
        Dim Cantidad As Decimal = 0
        ' Saves the global current list. It is switched to the chosen list only while the line is
        ' re-inserted, then restored, so the global must be read here before any branch changes
        ' it.
        Dim CodListaPrecio As String = GCodListaPrecioActual
        Dim ArtUMVenta As String = ""
        Dim NumLineaGrid = -1

        Select Case Caso
            Case "1"
                '// Valida si elprecio es diferente con relacion a la factura
                If Frm_Main.grd_articulos.Rows(Fila).Cells("CodigoListaPrecio").Value = Me.cmb_ListaPrecio.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                'verifico si la configuracion de la lista de precio seleccionda tiene precio
                Ds = Ws.GetArticuloConsultaPrecioByListaPrecio(Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value, cmb_ListaPrecio.SelectedValue)

                'valido la el precio del ds que no venga en 0, si viene en cero no hay precio, evito que el usuario borre el precio
                If ValidarPrecioNuevaLista(Ds) = False Then
                    ' Leaves the dialog open so the cashier can pick another list. The document is
                    ' not changed before this point.
                    Exit Sub
                End If

                Codigo_Art = Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                ArtUMVenta = Frm_Main.grd_articulos.Rows(Fila).Cells("ArtUMVenta").Value
                Serial = Frm_Main.grd_articulos.Rows(Fila).Cells("Serial").Value '// Carga el serial del articulo
                Imei = Frm_Main.grd_articulos.Rows(Fila).Cells("Imei").Value
                '// Valida si es articulo medible
                '// si es medible es igual a la cantidad, de lo contrario es la cantidad
                If Frm_Main.grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True Then
                    Cantidad = 1
                    Frm_Main.Peso = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_Main.MontoPeso = True
                Else
                    Cantidad = Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_Main.Peso = 0
                    Frm_Main.MontoPeso = False
                End If

                ' From here until the restore, re-inserted items take the chosen list.
                GCodListaPrecioActual = cmb_ListaPrecio.SelectedValue
                Dim NumLinea As Integer = Frm_Main.grd_articulos.Rows(Fila).Cells("NumLineas").Value
                Dim PromocionClass As New Promociones
                Dim Promo As String = PromocionClass.BuscarTipoPromocionAplicarCambioListaPrecio(Ds, Me, Me)

                If Promo = "05" Then
                    EliminarLineas(Frm_Main.DatosFactura, "NroLineaFactura", NumLinea)
                    NumLineaGrid = -1

                Else

                    NumLineaGrid = NumLinea - 1
                    Dim dr As DataRow() = Frm_Main.DatosFactura.Tables("LINE").Select(String.Format("NumLineas = {0}", NumLinea))
                    For Each filaLinea As DataRow In dr
                        Frm_Main.DatosFactura.Tables("LINE").Rows.Remove(filaLinea)
                    Next

                End If
                ' Marks the remaining rows Unchanged before the line is rebuilt.
                Frm_Main.DatosFactura.AcceptChanges()
                ' Raised only while the line is re-inserted and lowered right after the loop.
                GRecalculoPromo = True
                '// Inserta el producto en el Grid
                Dim i As Integer
                ' One insert call per unit. Cantidad 3 makes three calls, and Cantidad 0 makes
                ' none, leaving the line removed.
                For i = 0 To Cantidad - 1
                    Frm_Main.BuscarProducto(Codigo_Art, ArtUMVenta, False, 0, True, "", "", NumLineaGrid)
                Next
                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecio
                ' Weight state is cleared so the next scan is not taken as weighed.
                Frm_Main.Peso = 0
                Frm_Main.MontoPeso = False
                '// suma la factura
                Frm_Main.SumaFactura()
                '// vacia el codigo de barra
                Frm_Main.txt_barra.Text = ""
                '// coloca el cursor en la caja de codigo de barra
                Frm_Main.txt_barra.Focus()
            Case "2"
                '// Valida si elprecio es diferente con relacion a la factura
                If Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodigoListaPrecio").Value = Me.cmb_ListaPrecio.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                'verifico si la configuracion de la lista de precio seleccionda tiene precio
                Ds = Ws.GetArticuloConsultaPrecioByListaPrecio(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodArticulo").Value, cmb_ListaPrecio.SelectedValue)

                'valido la el precio del ds que no venga en 0, si viene en cero no hay precio, evito que el usuario borre el precio
                If ValidarPrecioNuevaLista(Ds) = False Then
                    Exit Sub
                End If

                Codigo_Art = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodArticulo").Value
                ArtUMVenta = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("ArtUMVenta").Value
                Serial = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Serial").Value '// Carga el serial del articulo
                Imei = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Imei").Value
                '// Valida si es articulo medible
                '// si es medible es igual a la cantidad, de lo contrario es la cantidad
                If Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("ArtMedible").Value = True Then
                    Cantidad = 1
                    Frm_Cotizacion.Peso = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_Cotizacion.MontoPeso = True
                Else
                    Cantidad = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_Cotizacion.Peso = 0
                    Frm_Cotizacion.MontoPeso = False
                End If

                GCodListaPrecioActual = cmb_ListaPrecio.SelectedValue
                Dim NumLinea As Integer = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("NumLineas").Value
                Dim PromocionClass As New Promociones
                Dim Promo As String = PromocionClass.BuscarTipoPromocionAplicarCambioListaPrecio(Ds, Me, Me)

                If Promo = "05" Then
                    EliminarLineas(Frm_Cotizacion.DatosCotizacion, "NroLineaFactura", NumLinea)
                    NumLineaGrid = -1

                Else
                    NumLineaGrid = NumLinea - 1
                    Dim dr As DataRow() = Frm_Cotizacion.DatosCotizacion.Tables("LINE").Select(String.Format("NumLineas = {0}", NumLinea))
                    For Each filaLinea As DataRow In dr
                        Frm_Cotizacion.DatosCotizacion.Tables("LINE").Rows.Remove(filaLinea)
                    Next

                End If
                Frm_Cotizacion.DatosCotizacion.AcceptChanges()
                GRecalculoPromo = True
                '// Inserta el producto en el Grid
                Dim i As Integer
                For i = 0 To Cantidad - 1
                    Frm_Cotizacion.BuscarProducto(Codigo_Art, ArtUMVenta, False, 0, NumLineaGrid)
                Next
                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecio
                Frm_Cotizacion.Peso = 0
                Frm_Cotizacion.MontoPeso = False
                '// suma la factura
                Frm_Cotizacion.SumaCotizacion()
                '// vacia el codigo de barra
                Frm_Cotizacion.txt_barra.Text = ""
                '// coloca el cursor en la caja de codigo de barra
                Frm_Cotizacion.txt_barra.Focus()
            Case "3"
                '// Valida si elprecio es diferente con relacion a la factura
                If Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodigoListaPrecio").Value = Me.cmb_ListaPrecio.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                'verifico si la configuracion de la lista de precio seleccionda tiene precio
                Ds = Ws.GetArticuloConsultaPrecioByListaPrecio(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodArticulo").Value, cmb_ListaPrecio.SelectedValue)

                'valido la el precio del ds que no venga en 0, si viene en cero no hay precio, evito que el usuario borre el precio
                If ValidarPrecioNuevaLista(Ds) = False Then
                    Exit Sub
                End If

                Codigo_Art = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                ArtUMVenta = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("ArtUMVenta").Value
                Serial = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Serial").Value '// Carga el serial del articulo
                Imei = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Imei").Value
                '// Valida si es articulo medible
                '// si es medible es igual a la cantidad, de lo contrario es la cantidad
                If Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True Then
                    Cantidad = 1
                    Frm_NotaDeEntrega.Peso = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_NotaDeEntrega.MontoPeso = True
                Else
                    Cantidad = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_NotaDeEntrega.Peso = 0
                    Frm_NotaDeEntrega.MontoPeso = False
                End If

                GCodListaPrecioActual = cmb_ListaPrecio.SelectedValue
                Dim NumLinea As Integer = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("NumLineas").Value
                Dim PromocionClass As New Promociones
                Dim Promo As String = PromocionClass.BuscarTipoPromocionAplicarCambioListaPrecio(Ds, Me, Me)

                If Promo = "05" Then
                    EliminarLineas(Frm_NotaDeEntrega.DatosNotaEntrega, "NroLineaFactura", NumLinea)
                    NumLineaGrid = -1
                Else

                    NumLineaGrid = NumLinea - 1
                    Dim dr As DataRow() = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Select(String.Format("NumLineas = {0}", NumLinea))
                    For Each filaLinea As DataRow In dr
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("LINE").Rows.Remove(filaLinea)
                    Next

                End If
                Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()
                GRecalculoPromo = True
                '// Inserta el producto en el Grid
                Dim i As Integer
                For i = 0 To Cantidad - 1
                    Frm_NotaDeEntrega.BuscarProducto(Codigo_Art, ArtUMVenta, False, Serial, Imei, CStr(NumLineaGrid), -1)
                Next
                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecio
                Frm_NotaDeEntrega.Peso = 0
                Frm_NotaDeEntrega.MontoPeso = False
                '// suma la factura
                Frm_NotaDeEntrega.SumaNotaEntrega()
                '// vacia el codigo de barra
                Frm_NotaDeEntrega.txt_barra.Text = ""
                '// coloca el cursor en la caja de codigo de barra
                Frm_NotaDeEntrega.txt_barra.Focus()
            Case "4"
                '// Valida si elprecio es diferente con relacion a la factura
                If Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("CodigoListaPrecio").Value = Me.cmb_ListaPrecio.SelectedValue Then
                    Me.Close()
                    Me.Dispose()
                    Exit Sub
                End If

                'verifico si la configuracion de la lista de precio seleccionda tiene precio
                Ds = Ws.GetArticuloConsultaPrecioByListaPrecio(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("CodArticulo").Value, cmb_ListaPrecio.SelectedValue)

                'valido la el precio del ds que no venga en 0, si viene en cero no hay precio, evito que el usuario borre el precio
                If ValidarPrecioNuevaLista(Ds) = False Then
                    Exit Sub
                End If

                Codigo_Art = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("CodArticulo").Value
                ArtUMVenta = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ArtUMVenta").Value
                Serial = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Serial").Value '// Carga el serial del articulo
                Imei = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Imei").Value
                '// Valida si es articulo medible
                '// si es medible es igual a la cantidad, de lo contrario es la cantidad
                If Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ArtMedible").Value = True Then
                    Cantidad = 1
                    Frm_NotaDebito.Peso = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_NotaDebito.MontoPeso = True
                Else
                    Cantidad = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value
                    Frm_NotaDebito.Peso = 0
                    Frm_NotaDebito.MontoPeso = False
                End If

                GCodListaPrecioActual = cmb_ListaPrecio.SelectedValue
                Dim NumLinea As Integer = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("NumLineas").Value

                ' The debit note never looks up promotions and always takes the simple path: only
                ' its LINE rows are removed, and serial, lot and location rows stay.
                NumLineaGrid = NumLinea - 1
                Dim dr As DataRow() = Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Select(String.Format("NumLineas = {0}", NumLinea))
                For Each filaLinea As DataRow In dr
                    Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows.Remove(filaLinea)
                Next

                Frm_NotaDebito.DatosNotaDebito.AcceptChanges()
                GRecalculoPromo = True

                '// Inserta el producto en el Grid
                For i As Integer = 0 To Cantidad - 1
                    Frm_NotaDebito.BuscarProducto(Codigo_Art, ArtUMVenta, False, 0, True, Serial, Imei, NumLineaGrid)

                Next

                GRecalculoPromo = False
                GCodListaPrecioActual = CodListaPrecio
                Frm_NotaDebito.Peso = 0
                Frm_NotaDebito.MontoPeso = False
                '// suma la factura
                Frm_NotaDebito.SumaNotaDebito()
                '// vacia el codigo de barra
                Frm_NotaDebito.txt_barra.Text = ""
                '// coloca el cursor en la caja de codigo de barra
                Frm_NotaDebito.txt_barra.Focus()

        End Select

        ' Reached after a successful change. Every early exit above either closes on its own or
        ' keeps the dialog open.
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Removes the document line and every SERIAL, LOTES and UBICACIONES row tied to it, then
    ''' closes the gap in the numbering. LINE is matched on NumLineas, the child tables on
    ''' DocLineColumn. All four tables must exist, and Field(Of Integer) throws on a null line
    ''' number.
    ''' </summary>
    Private Sub EliminarLineas(ByRef DatosDocumento As DataSet, ByVal DocLineColumn As String, ByVal lineaAEliminar As Integer)
        '// Eliminar lineas seleccionadas
        Dim ListTables() As String = {"SERIAL", "LOTES", "UBICACIONES", "LINE"}
        For Each TableName In ListTables
            Dim dt As DataTable = DatosDocumento.Tables(TableName)
            Dim rowsToDelete = If(TableName = "LINE",
                          dt.AsEnumerable().Where(Function(row) row.Field(Of Integer)("NumLineas") = lineaAEliminar).ToList(),
                          dt.AsEnumerable().Where(Function(row) row.Field(Of Integer)(DocLineColumn) = lineaAEliminar).ToList())

            For Each row In rowsToDelete
                dt.Rows.Remove(row)
            Next
        Next
        ReindexarLineas(DatosDocumento, DocLineColumn)
    End Sub

    Private Sub ReindexarLineas(ByRef DatosDocumento As DataSet, ByVal DocLineColumn As String)
        Dim nuevoNumeroLinea As Integer = 1

        For Each lineRow As DataRow In DatosDocumento.Tables("LINE").AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted)
            Dim viejoNumeroLinea As Integer = CInt(lineRow("NumLineas"))
            lineRow("NumLineas") = nuevoNumeroLinea

            DatosDocumento.Tables("SERIAL").AsEnumerable().Where(Function(r) CInt(r(DocLineColumn)) = viejoNumeroLinea).ToList().ForEach(Sub(r) r(DocLineColumn) = nuevoNumeroLinea)
            DatosDocumento.Tables("LOTES").AsEnumerable().Where(Function(r) CInt(r(DocLineColumn)) = viejoNumeroLinea).ToList().ForEach(Sub(r) r(DocLineColumn) = nuevoNumeroLinea)
            DatosDocumento.Tables("UBICACIONES").AsEnumerable().Where(Function(r) CInt(r(DocLineColumn)) = viejoNumeroLinea).ToList().ForEach(Sub(r) r(DocLineColumn) = nuevoNumeroLinea)

            nuevoNumeroLinea += 1
        Next

        ' NroLinea is a plain 1..n counter within each child table, separate from the document
        ' line number.
        ReindexarTabla(DatosDocumento.Tables("SERIAL"), "NroLinea")
        ReindexarTabla(DatosDocumento.Tables("LOTES"), "NroLinea")
        ReindexarTabla(DatosDocumento.Tables("UBICACIONES"), "NroLinea")
    End Sub

    Private Sub ReindexarTabla(ByVal dt As DataTable, ByVal lineColumn As String)
        ' An empty table is left as it is.
        If dt.Rows.Count > 0 Then
            Dim nuevoNumeroLinea As Integer = 1
            For Each row As DataRow In dt.AsEnumerable().Where(Function(r) r.RowState <> DataRowState.Deleted)
                row(lineColumn) = nuevoNumeroLinea
                nuevoNumeroLinea += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so these keys work whichever control has focus: Escape cancels and F2
    ''' accepts.
    ''' </summary>
    Private Sub frm_ListaPrecioSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode

            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F2
                Btn_Aceptar.PerformClick()

        End Select

    End Sub

End Class
