' Handles a credit note's article grid in two ways: it opens the serial/IMEI or lot dialog for a
' selected row, and it colors rows by whether their detail data is complete. ModificarSeriales,
' ModificarIMEIs and ModificarLotes read the selected grid row and the DatosNotaCredito tables.
' Each copies the matching SERIAL or LOTES rows into a separate table and hands it, with the row's
' fields, to Frm_SerialesNC or Frm_LotesNC. PintarCeldasEspeciales runs after the lots dialog and
' after header clicks. It tints combo rows, then has two helpers compare each flagged LINE row's
' Cantidad with its SERIAL, LOTES or UBICACIONES rows and pass green or orange to
' PintarFilaEnGrid. ConfigPOS flags decide which of these passes run.
Imports System.Linq
Imports System.Drawing
Imports EVSAZA.Globales
Imports System.Runtime.CompilerServices
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports InterconectadosLib

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Acts only when ConfigPOS.AgruparArtSerializados is on; with it off the method does nothing.
    ''' A row whose ArtSerializado cell is False gets a message, and focus returns to txt_barra.
    ''' </summary>
    Private Sub ModificarSeriales(Fila_Seleccionada As Integer)
        Dim CodigoArticulo As String = grd_articulos.Rows(Fila_Seleccionada).Cells("CodArticulo").Value
        If ConfigPOS.AgruparArtSerializados Then
            If Not grd_articulos.Rows(Fila_Seleccionada).Cells("ArtSerializado").Value Then
                FrmMensaje_SoloAceptar.Show("Este artículo no requiere serial", "Información del Sistema")
                txt_barra.Focus()
            Else
                Dim DtSeriales As New DataTable()
                ' Clone copies only the schema, so when no serials match, the dialog still gets an
                ' empty table with the SERIAL columns.
                DtSeriales = DatosNotaCredito.Tables("SERIAL").Clone

                ' Serials belong to a grid row by article code plus credit-note line number, so
                ' two lines of the same article keep separate serial sets.
                Dim Arr_Ser() As DataRow = DatosNotaCredito.Tables("SERIAL").Select($"CodArticulo='{grd_articulos.Rows(Fila_Seleccionada).Cells("CodArticulo").Value}' and NroLineaNotaCred = {grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value}")
                ' CopyToDataTable throws on an empty row array, which is why it runs only when
                ' rows matched. Its result is a new table, so edits in the dialog do not change
                ' the SERIAL rows in place.
                If Arr_Ser.Count > 0 Then
                    DtSeriales = Arr_Ser.CopyToDataTable
                End If

                ' Created tells whether the dialog's default instance is already open. If not, the
                ' dialog is fully configured and shown modally, and execution waits here until it
                ' closes. CantidadMax takes the line quantity, and the header values require HDR
                ' to hold at least one row.
                If Not Frm_SerialesNC.Created Then
                    Frm_SerialesNC.StartPosition = FormStartPosition.CenterScreen
                    Frm_SerialesNC.Lbl_CodArt.Text = CodigoArticulo
                    Frm_SerialesNC.Txt_Descripcion.Text = grd_articulos.Rows(Fila_Seleccionada).Cells("Descripcion").Value
                    Frm_SerialesNC.CodArticulo = CodigoArticulo
                    Frm_SerialesNC.CodigoAlmacenArt = grd_articulos.Rows(Fila_Seleccionada).Cells("CodigoAlmacen").Value
                    Frm_SerialesNC.NLinea = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value
                    Frm_SerialesNC.NLineaFactura = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineaFacturaAfectada").Value
                    Frm_SerialesNC.ArtSerializado = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtSerializado").Value
                    Frm_SerialesNC.ArtIMEI = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtIMEI").Value
                    Frm_SerialesNC.CantidadMax = grd_articulos.Rows(Fila_Seleccionada).Cells("Cantidad").Value
                    Frm_SerialesNC.NumNota = Lbl_NumNotaCredito.Text
                    Frm_SerialesNC.NumFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("FacturaAfectada")
                    Frm_SerialesNC.CodigoCajaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodCajaFactAfectada")
                    Frm_SerialesNC.CodigoAperturaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodAperturaFactAfectada")

                    Frm_SerialesNC.DtSeriales = DtSeriales
                    Frm_SerialesNC.TopMost = True
                    Frm_SerialesNC.ShowDialog()
                Else
                    ' When the dialog is already open, only the identifying fields are refreshed
                    ' and the dialog is raised; DtSeriales is not reassigned and ShowDialog is not
                    ' called again.
                    Frm_SerialesNC.BringToFront()
                    Frm_SerialesNC.TopMost = True
                    Frm_SerialesNC.Lbl_CodArt.Text = CodigoArticulo
                    Frm_SerialesNC.Txt_Descripcion.Text = grd_articulos.Rows(Fila_Seleccionada).Cells("Descripcion").Value
                    Frm_SerialesNC.CodArticulo = CodigoArticulo
                    Frm_SerialesNC.CodigoAlmacenArt = grd_articulos.Rows(Fila_Seleccionada).Cells("CodigoAlmacen").Value
                    Frm_SerialesNC.NLinea = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value
                    Frm_SerialesNC.NLineaFactura = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineaFacturaAfectada").Value
                    Frm_SerialesNC.ArtSerializado = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtSerializado").Value
                    Frm_SerialesNC.ArtIMEI = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtIMEI").Value
                    Frm_SerialesNC.CantidadMax = grd_articulos.Rows(Fila_Seleccionada).Cells("Cantidad").Value
                    Frm_SerialesNC.NumNota = Lbl_NumNotaCredito.Text
                    Frm_SerialesNC.NumFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("FacturaAfectada")
                    Frm_SerialesNC.CodigoCajaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodCajaFactAfectada")
                    Frm_SerialesNC.CodigoAperturaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodAperturaFactAfectada")
                End If
            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Follows the same flow as ModificarSeriales, but the gate is the ArtIMEI cell. IMEIs are read
    ''' from the same SERIAL table and handed over in it, filtered the same way by article and line.
    ''' </summary>
    Private Sub ModificarIMEIs(Fila_Seleccionada As Integer)
        Dim CodigoArticulo As String = ""
        CodigoArticulo = grd_articulos.Rows(Fila_Seleccionada).Cells("CodArticulo").Value

        If ConfigPOS.AgruparArtSerializados Then
            If Not grd_articulos.Rows(Fila_Seleccionada).Cells("ArtIMEI").Value Then
                FrmMensaje_SoloAceptar.Show("Este artículo no requiere imei", "Información del Sistema")
                txt_barra.Focus()
            Else
                Dim DtSeriales As New DataTable()
                DtSeriales = DatosNotaCredito.Tables("SERIAL").Clone

                Dim Arr_Ser() As DataRow = DatosNotaCredito.Tables("SERIAL").Select($"CodArticulo='{grd_articulos.Rows(Fila_Seleccionada).Cells("CodArticulo").Value}' and NroLineaNotaCred = {grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value}")
                If Arr_Ser.Count > 0 Then
                    DtSeriales = Arr_Ser.CopyToDataTable
                End If

                If Not Frm_SerialesNC.Created Then
                    Frm_SerialesNC.StartPosition = FormStartPosition.CenterScreen
                    Frm_SerialesNC.Lbl_CodArt.Text = CodigoArticulo
                    Frm_SerialesNC.Txt_Descripcion.Text = grd_articulos.Rows(Fila_Seleccionada).Cells("Descripcion").Value
                    Frm_SerialesNC.CodArticulo = CodigoArticulo
                    Frm_SerialesNC.CodigoAlmacenArt = grd_articulos.Rows(Fila_Seleccionada).Cells("CodigoAlmacen").Value
                    Frm_SerialesNC.NLinea = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value
                    Frm_SerialesNC.NLineaFactura = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineaFacturaAfectada").Value
                    Frm_SerialesNC.ArtSerializado = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtSerializado").Value
                    Frm_SerialesNC.ArtIMEI = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtIMEI").Value
                    Frm_SerialesNC.CantidadMax = grd_articulos.Rows(Fila_Seleccionada).Cells("Cantidad").Value
                    Frm_SerialesNC.NumNota = Lbl_NumNotaCredito.Text
                    Frm_SerialesNC.NumFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("FacturaAfectada")
                    Frm_SerialesNC.CodigoCajaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodCajaFactAfectada")
                    Frm_SerialesNC.CodigoAperturaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodAperturaFactAfectada")
                    Frm_SerialesNC.DtSeriales = DtSeriales
                    Frm_SerialesNC.TopMost = True
                    Frm_SerialesNC.ShowDialog()
                Else
                    ' An open dialog keeps the DtSeriales it was first given; only the fields
                    ' below are updated.
                    Frm_SerialesNC.BringToFront()
                    Frm_SerialesNC.TopMost = True
                    Frm_SerialesNC.Lbl_CodArt.Text = CodigoArticulo
                    Frm_SerialesNC.Txt_Descripcion.Text = grd_articulos.Rows(Fila_Seleccionada).Cells("Descripcion").Value
                    Frm_SerialesNC.CodArticulo = CodigoArticulo
                    Frm_SerialesNC.CodigoAlmacenArt = grd_articulos.Rows(Fila_Seleccionada).Cells("CodigoAlmacen").Value
                    Frm_SerialesNC.NLinea = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value
                    Frm_SerialesNC.NLineaFactura = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineaFacturaAfectada").Value
                    Frm_SerialesNC.ArtSerializado = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtSerializado").Value
                    Frm_SerialesNC.ArtIMEI = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtIMEI").Value
                    Frm_SerialesNC.CantidadMax = grd_articulos.Rows(Fila_Seleccionada).Cells("Cantidad").Value
                    Frm_SerialesNC.NumNota = Lbl_NumNotaCredito.Text
                    Frm_SerialesNC.NumFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("FacturaAfectada")
                    Frm_SerialesNC.CodigoCajaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodCajaFactAfectada")
                    Frm_SerialesNC.CodigoAperturaFactura = DatosNotaCredito.Tables("HDR").Rows(0).Item("CodAperturaFactAfectada")
                End If
            End If
        Else
        End If
    End Sub

    Private Sub ModificarLotes(Fila_Seleccionada As Integer)
        ' Unlike the serial and IMEI methods, this gate does not depend on
        ' ConfigPOS.AgruparArtSerializados, so lots can be edited in either grouping mode.
        If Not grd_articulos.Rows(Fila_Seleccionada).Cells("ArtPorLotes").Value Then
            FrmMensaje_SoloAceptar.Show("Este Articulo no es manejado por Lotes",
                                        "Informacion del Sistema")
            txt_barra.Focus()
            Exit Sub
        End If

        Dim CodigoArticulo As String = ""
        Dim DtLotes As New DataTable()
        Dim NumLineaNC As String = ""
        Dim NumLineaFact As String = ""
        Dim NumFactura As String = ""
        Dim CodigoAlmacen As String = ""

        DtLotes = DatosNotaCredito.Tables("LOTES").Clone
        CodigoArticulo = grd_articulos.Rows(Fila_Seleccionada).Cells("CodArticulo").Value
        ' The invoice number comes from DatosFactura's header here, while the serial methods read
        ' FacturaAfectada from the credit note header.
        NumFactura = DatosFactura.Tables("HDR").Rows(0).Item("NumFactura")
        CodigoAlmacen = grd_articulos.Rows(Fila_Seleccionada).Cells("CodigoAlmacen").Value
        NumLineaNC = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value
        NumLineaFact = grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineaFacturaAfectada").Value


        ' Lots are filtered by article code and credit-note line number. ImportRow copies them, so
        ' the dialog works on a separate table.
        Dim Arr_Lotes() As DataRow = DatosNotaCredito.Tables("LOTES").Select($"CodArticulo='{grd_articulos.Item("CodArticulo", Fila_Seleccionada).Value}' and NroLineaNotaCred = {grd_articulos.Rows(Fila_Seleccionada).Cells("NumLineas").Value}")
        If Arr_Lotes.Count > 0 Then
            For Each Lote As DataRow In Arr_Lotes
                DtLotes.ImportRow(Lote)
            Next
        End If

        If Not Frm_LotesNC.Created Then
            Frm_LotesNC.StartPosition = FormStartPosition.CenterScreen
            ' PermiteDecimal is taken from ArtMedible and FactorUM from ArtFactorUM. These,
            ' together with CantidadMax and Lotes, are set only when the dialog is first opened.
            Frm_LotesNC.PermiteDecimal = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtMedible").Value
            Frm_LotesNC.CodigoAlmacenArt = CodigoAlmacen
            Frm_LotesNC.CodArticulo = CodigoArticulo

            Frm_LotesNC.Txt_Descripcion.Text = grd_articulos.Rows(Fila_Seleccionada).Cells("Descripcion").Value
            Frm_LotesNC.Lbl_CodArt.Text = CodigoArticulo
            Frm_LotesNC.CantidadMax = grd_articulos.Rows(Fila_Seleccionada).Cells("Cantidad").Value
            Frm_LotesNC.FactorUM = grd_articulos.Rows(Fila_Seleccionada).Cells("ArtFactorUM").Value
            Frm_LotesNC.NLinea = NumLineaNC
            Frm_LotesNC.NLineaFactura = NumLineaFact
            Frm_LotesNC.Lotes = DtLotes
            Frm_LotesNC.NumFactura = NumFactura
            Frm_LotesNC.TopMost = True
            Frm_LotesNC.ShowDialog()
            ' Runs after the modal dialog closes, so the row colors reflect the lots just entered.
            PintarCeldasEspeciales()
        Else
            ' If the dialog is already open, only the article code and description are updated
            ' before repainting; the lot table, line numbers and limits keep their earlier values.
            Frm_LotesNC.BringToFront()
            Frm_LotesNC.TopMost = True
            Frm_LotesNC.CodArticulo = CodigoArticulo
            Frm_LotesNC.Txt_Descripcion.Text = grd_articulos.Rows(Fila_Seleccionada).Cells("Descripcion").Value
            Frm_LotesNC.Lbl_CodArt.Text = CodigoArticulo
            PintarCeldasEspeciales()
        End If
    End Sub

    ''' <summary>
    ''' Finds the first grid row whose NumLineasInv cell equals NumLinea and returns its position in
    ''' the current grid order; for example, the row at index 4 gives 5. The result depends on the
    ''' current sort, and callers must treat -1 as a miss.
    ''' </summary>
    Private Function ObtenerLineaGridInvertido(NumLinea As Integer) As Integer
        Dim fila As DataGridViewRow = grd_articulos.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.Cells("NumLineasInv").Value = NumLinea)
        If fila IsNot Nothing Then
            Return fila.Index + 1 ' Más uno, de índice a número cardinal
        End If
        Return -1 ' No se encontró
    End Function

    ''' <summary>
    ''' Header clicks can reorder the rows, so the coloring is re-applied afterwards.
    ''' </summary>
    Private Sub Grd_articulos_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grd_articulos.ColumnHeaderMouseClick
        PintarCeldasEspeciales()
    End Sub

    ''' <summary>
    ''' Each pass has its own Try with an empty Catch. A failure in one pass, such as a missing
    ''' column or a type mismatch, still lets the others run, and no error reaches the user.
    ''' </summary>
    Private Sub PintarCeldasEspeciales()
        Try
            ' Rows with a non-empty CodCombo get a light green background; the comparison against
            ' an empty string is late-bound on the cell's Object value.
            Dim ArrCombos = (From Row In grd_articulos.Rows.OfType(Of DataGridViewRow) Where Row.Cells("CodCombo").Value <> ""
                    Select Row).ToArray

            For Each Row As DataGridViewRow In ArrCombos
                Row.DefaultCellStyle.BackColor = Color.FromArgb(217, 255, 179)
            Next
        Catch ex As Exception
        End Try

        ' Serial and IMEI lines are both checked against the SERIAL table when either flag is on.
        If ConfigPOS.VentArticIMEI Or ConfigPOS.VentArticSerializado Then
            Try
                ProcesarArticulosEspeciales("ArtSerializado", "Serial", "SERIAL")
                ProcesarArticulosEspeciales("ArtIMEI", "Imei", "SERIAL")
            Catch ex As Exception
            End Try
        End If

        If ConfigPOS.ManejaLotes Then
            Try
                ' Lots and locations are judged by summed quantity rather than by row count; for
                ' lots, the flag column doubles as the grid cell name.
                ProcesarArticulosPorCantidad("ArtPorLotes", "ArtPorLotes", "LOTES")
            Catch ex As Exception
            End Try
        End If

        If ConfigPOS.ManejaUbicaciones Then
            Try
                ProcesarArticulosPorCantidad("RequiereUbicacion", "Ubicacion", "UBICACIONES")
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Colors every LINE row whose flag column is True. In grouped mode, a line is green when its
    ''' Cantidad equals the number of detail rows with the same NroLineaNotaCred: Cantidad 3 with 3
    ''' SERIAL rows gives LightGreen, and with 2 rows gives Orange. Otherwise, the LINE row's own
    ''' column named by campoCeldaGrid must be non-blank after trimming.
    ''' </summary>
    Private Sub ProcesarArticulosEspeciales(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        ' The flag is compared to True inside a DataTable.Select expression, so the column must
        ' exist in LINE or Select throws.
        Dim rowsLinea() As DataRow = DatosNotaCredito.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each drLine As DataRow In rowsLinea
            Dim numeroLinea As Integer = CInt(drLine.Item("NumLineas"))

            If ConfigPOS.AgruparArtSerializados Then
                ' Artículos con agrupación de seriales
                Dim cantidadArticulo = CDec(drLine.Item("Cantidad"))
                ' Field(Of Short) requires NroLineaNotaCred to be an Int16 column without nulls;
                ' otherwise the cast throws and the caller's Catch ends this pass for all
                ' remaining lines.
                Dim cantidadLineas = DatosNotaCredito.Tables(tablaDetalle).AsEnumerable().Count(Function(w) CInt(w.Field(Of Short)("NroLineaNotaCred")) = numeroLinea)

                Dim colorFila = If(cantidadArticulo = cantidadLineas, Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, numeroLinea, colorFila)
            Else
                ' Solo ciertos campos identifican artículos especiales
                Dim colorFila = If(Not String.IsNullOrEmpty(drLine.Item(campoCeldaGrid).ToString().Trim()), Color.LightGreen, Color.Orange)
                PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, numeroLinea, colorFila)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like ProcesarArticulosEspeciales in grouped mode, but sums the detail rows' Cantidad
    ''' instead of counting them. Cantidad 5 with lots of 2 and 3 is LightGreen, while 2 and 2 is
    ''' Orange. A line with no detail rows sums to 0, so it is Orange unless its own Cantidad is 0.
    ''' </summary>
    Private Sub ProcesarArticulosPorCantidad(campoTablaLinea As String, campoCeldaGrid As String, tablaDetalle As String)
        Dim rowsLinea() As DataRow = DatosNotaCredito.Tables("LINE").Select($"{campoTablaLinea} = True")

        For Each drLine As DataRow In rowsLinea

            ' Para cantidad / lotes / ubicacion / etc
            Dim cantidadArticulo = CDec(drLine.Item("Cantidad"))
            Dim numeroLinea As Integer = CInt(drLine.Item("NumLineas"))

            ' Field(Of Decimal) needs the detail table's Cantidad column to be Decimal with no
            ' nulls, and NroLineaNotaCred to be Int16 as in the serial check.
            Dim cantidadLineas = DatosNotaCredito.Tables(tablaDetalle).AsEnumerable().Where(Function(r) CInt(r.Field(Of Short)("NroLineaNotaCred")) = numeroLinea).Sum(Function(r) r.Field(Of Decimal)("Cantidad"))
            Dim colorFila = If(cantidadArticulo = cantidadLineas, Color.LightGreen, Color.Orange)
            PintarFilaEnGrid(campoTablaLinea, campoCeldaGrid, numeroLinea, colorFila)

        Next
    End Sub
End Class
