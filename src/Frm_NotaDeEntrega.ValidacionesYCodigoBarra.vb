' Checks that serialized, IMEI, lot-tracked and location-tracked lines of a delivery note are
' complete, rebuilds the note's SERIAL table from its LINE rows, and turns barcode-box input into
' article lookups. ValidarSerialesAsignados reads the grd_articulos grid for missing or
' unavailable serials and IMEIs, then reads the LINE table of DatosNotaEntrega and calls
' TieneCodigoSerialDuplicado for repeated codes. ValidarLotes and ValidarUbicaciones compare each
' line's quantity with the sums in the LOTES and UBICACIONES tables. The barcode handlers send a
' code to the scale, to the dynamic search picker or straight to BuscarProducto. Each validator
' shows its own message and returns False at the first problem.
Imports DevComponents.DotNetBar
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.IO
Imports KLK_ComponentesVisuales
Imports KLK_ComponentesVisuales.Forms
Imports EVSAZA.Ent_ParamRotuloImp
Imports KLK_ComponentesVisuales.Forms.MessageAlerta
Imports System.Net.Mail
Imports Newtonsoft.Json
Imports EVSAZA.FiscalPrinterInterface
Imports EVSAZA.Globales


Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when every enabled check passes. On failure it shows a message, and for a
    ''' missing or unavailable serial or IMEI it also opens the matching verification form, so the
    ''' caller has to run it again after the user fixes the line.
    ''' </summary>
    Private Function ValidarSerialesAsignados() As Boolean
        ' When serialized articles are grouped, this returns True at once and skips the serial,
        ' IMEI and duplicate checks below.
        If Globales.ConfigPOS.AgruparArtSerializados = True Then
            Return True
        End If
        If Globales.ConfigPOS.VentArticSerializado Then

            Dim flag As Boolean = False
            Dim CodArt As String = ""
            Dim DescArt As String = ""
            Dim NroLinea As Integer = 0


            'Buscar lineas con articulos serializados sin seriales
            Dim rowsWithoutSerials As List(Of DataGridViewRow) = grd_articulos.Rows.Cast(Of DataGridViewRow)() _
            .Where(Function(row) As Boolean
                       ' Equals(True) accepts only a boxed Boolean True, so any other value in the
                       ' cell means the line is not serialized.
                       Dim isSerializado As Boolean = row.Cells("ArtSerializado").Value IsNot Nothing AndAlso row.Cells("ArtSerializado").Value.Equals(True)
                       ' A cell that is Nothing and a cell holding only whitespace both count as a
                       ' missing serial.
                       Dim serialIsNull As Boolean = row.Cells("Serial").Value Is Nothing OrElse String.IsNullOrWhiteSpace(row.Cells("Serial").Value?.ToString())
                       Return isSerializado AndAlso serialIsNull
                   End Function).ToList()

            'Buscar lineas con articulos serializados con seriales para validarlos si ya han sido facturados
            Dim rowsWithSerials As List(Of DataGridViewRow) = grd_articulos.Rows.Cast(Of DataGridViewRow)().Where(Function(row) As Boolean
                                                                                                                      Dim isSerializado As Boolean = row.Cells("ArtSerializado").Value IsNot Nothing AndAlso row.Cells("ArtSerializado").Value.Equals(True)
                                                                                                                      Dim hasSerial As Boolean = Not String.IsNullOrWhiteSpace(row.Cells("Serial").Value?.ToString())
                                                                                                                      Return isSerializado AndAlso hasSerial
                                                                                                                  End Function).ToList()

            ' Missing serials come first, and only the first such row is reported. Availability is
            ' not checked until every serialized line has a serial.
            If rowsWithoutSerials.Count > 0 Then
                flag = True
                ' NroLinea is the zero-based grid row index, later passed to the verification form
                ' as RowSelected.
                NroLinea = grd_articulos.Rows.IndexOf(rowsWithoutSerials.First())
                CodArt = rowsWithoutSerials.First().Cells("CodArticulo").Value
                DescArt = rowsWithoutSerials.First().Cells("Descripcion").Value

                FrmMensaje_SoloAceptar.Show($"El artículo '{DescArt}' requiere un serial para poder continuar", "Serial faltante")
            ElseIf rowsWithSerials.Count > 0 Then
                'Validar que los seriales que tengan, no sean antiguos
                Dim NroDoc As String = ""

                ' NroDoc stays empty unless a recovered document is loaded. In that case its
                ' NumDoc is passed as the document number to exclude in the availability call.
                If Not Globales.DatosDocRecuperado.Rows.Count = 0 Then
                    NroDoc = Globales.DatosDocRecuperado.Rows(0)("NumDoc")
                End If

                For Each row In rowsWithSerials
                    NroLinea = grd_articulos.Rows.IndexOf(row)
                    CodArt = row.Cells("CodArticulo").Value
                    DescArt = row.Cells("Descripcion").Value

                    ' The loop stops at the first serial the service reports as unavailable, so
                    ' only one line is reported per call.
                    If Not Globales.Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodArt, row.Cells("CodigoAlmacen").Value, row.Cells("Serial").Value, NroDoc) Then
                        Dim auxLine As Integer = 1
                        ' The line shown to the user comes from ObtenerLineaGridInvertido applied
                        ' to NumLineas, not from the grid index. The initial value of 1 is always
                        ' overwritten.
                        auxLine = ObtenerLineaGridInvertido(row.Cells("NumLineas").Value)
                        FrmMensaje_SoloAceptar.Show($"El serial del articulo: {CodArt} en la linea:{auxLine} no está disponible", "Información del sistema")
                        flag = True
                        Exit For
                    End If
                Next
            End If

            'Levantar el formulario para introducir el serial
            If flag = True Then
                Frm_VerificarSerial.RowSelected = NroLinea

                ' If the verification form is not created yet, it opens as a modal dialog.
                ' Otherwise only its labels and case are updated and it is brought to the front.
                If Frm_VerificarSerial.Created = False Then
                    Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen
                    Frm_VerificarSerial.Lbl_Descripcion.Text = DescArt
                    Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArt
                    Frm_VerificarSerial.Caso = "NOTA_ENTREGA"
                    Frm_VerificarSerial.ShowDialog()
                Else
                    Frm_VerificarSerial.Lbl_Descripcion.Text = DescArt
                    Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArt
                    Frm_VerificarSerial.Caso = "NOTA_ENTREGA"
                    Frm_VerificarSerial.BringToFront()
                End If

                ' Returns False whether the form opened modally or was only brought forward.
                Return False
            End If
        End If
        ' Runs only when the serial block did not return False. IMEIs are checked for presence
        ' only, with no availability call to the service.
        If Globales.ConfigPOS.VentArticIMEI Then
            Dim flag As Boolean = False
            Dim CodArt As String = ""
            Dim DescArt As String = ""
            Dim NroLinea As Integer = 0

            'Buscar lineas con articulos con IMEI sin IMEI asignado
            Dim rowsWithoutImei As List(Of DataGridViewRow) = grd_articulos.Rows.Cast(Of DataGridViewRow)() _
                            .Where(Function(row) As Boolean
                                       Dim isIMEI As Boolean = row.Cells("ArtIMEI").Value IsNot Nothing AndAlso row.Cells("ArtIMEI").Value.Equals(True)
                                       Dim imeiIsNull As Boolean = row.Cells("Imei").Value Is Nothing OrElse String.IsNullOrWhiteSpace(row.Cells("Imei").Value?.ToString())
                                       Return isIMEI AndAlso imeiIsNull
                                   End Function).ToList()

            If rowsWithoutImei.Count > 0 Then
                flag = True
                NroLinea = grd_articulos.Rows.IndexOf(rowsWithoutImei.First())
                CodArt = rowsWithoutImei.First().Cells("CodArticulo").Value
                DescArt = rowsWithoutImei.First().Cells("Descripcion").Value
                ' This message reuses the title of the serial message.
                FrmMensaje_SoloAceptar.Show($"El artículo '{DescArt}' requiere un IMEI para poder continuar", "Serial faltante")
            End If

            'Levantar el formulario para introducir el Imei
            If flag = True Then
                Frm_VerificarImei.RowSelected = NroLinea

                If Frm_VerificarImei.Created = False Then
                    Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen
                    Frm_VerificarImei.Lbl_Descripcion.Text = DescArt
                    Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArt
                    Frm_VerificarImei.Caso = "NOTA_ENTREGA"
                    Frm_VerificarImei.ShowDialog()
                Else
                    Frm_VerificarImei.Lbl_Descripcion.Text = DescArt
                    Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArt
                    Frm_VerificarImei.Caso = "NOTA_ENTREGA"
                    Frm_VerificarImei.BringToFront()
                End If

                Return False
            End If
        End If

        'Validando que los serials no existan duplicados en las lineas del documento
        Dim RowsSeriales As New List(Of DataRow)(DatosNotaEntrega.Tables("LINE").Select($"ArtIMEI = {True} or ArtSerializado = {True}").ToList)
        Dim NumLinea As Integer = 0

        ' The duplicate check reads the LINE table rather than the grid. Interpolating True writes
        ' the literal True into the filter expression.
        If RowsSeriales.Count > 0 Then
            If TieneCodigoSerialDuplicado(RowsSeriales, NumLinea) Then
                ' NumLinea holds the NumLineas of the second row carrying the repeated key. That
                ' row came from this same table, so First finds it.
                Dim RowLineDuplicada As DataRow = DatosNotaEntrega.Tables("LINE").Select($"NumLineas ={NumLinea}").First
                Dim CodigoArticuloDuplicado As String = ""
                Dim SerialDuplicado As String = ""
                Dim IMEIDuplicado As String = ""
                'Obteniendo los Códigos del artículo y el serial que se encontraron duplicados
                CodigoArticuloDuplicado = RowLineDuplicada("CodArticulo")
                SerialDuplicado = RowLineDuplicada("Serial")
                IMEIDuplicado = RowLineDuplicada("Imei")
                ' The ArtIMEI flag decides which message is shown. Both messages print the raw
                ' NumLineas, while the other messages use the inverted grid line.
                If CBool(RowLineDuplicada("ArtIMEI")) Then
                    FrmMensaje_SoloAceptar.Show($"El IMEI:{IMEIDuplicado} del articulo:{CodigoArticuloDuplicado} en la linea:{NumLinea} ya se encuentra asignado en otra linea",
                                    "Información del sistema")
                    Return False
                Else
                    FrmMensaje_SoloAceptar.Show($"El serial:{SerialDuplicado} del articulo:{CodigoArticuloDuplicado} en la linea:{NumLinea} ya se encuentra asignado en otra linea",
                                    "Información del sistema")
                    Return False
                End If

            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' The key is the triple of article code, serial and IMEI. Tuple equality compares values, so
    ''' the HashSet finds repeats. Example: two rows (A, S1, "") flag the second one, but (A, S1,
    ''' "") and (B, S1, "") are not duplicates. NumLinea is left untouched when False is returned.
    ''' </summary>
    Public Function TieneCodigoSerialDuplicado(dataRows As List(Of DataRow), ByRef NumLinea As Integer) As Boolean
        Dim seenPairs As New HashSet(Of Tuple(Of String, String, String))()

        For Each row As DataRow In dataRows
            Dim CodArticulo As String = TryCast(row("CodArticulo"), String)
            Dim Serial As String = TryCast(row("Serial"), String)
            Dim Imei As String = TryCast(row("Imei"), String)

            ' TryCast gives Nothing for DBNull or any non-string cell, so such rows are never
            ' compared.
            If CodArticulo IsNot Nothing AndAlso Serial IsNot Nothing AndAlso Imei IsNot Nothing Then
                Dim pair As Tuple(Of String, String, String) = Tuple.Create(CodArticulo, Serial, Imei)

                If seenPairs.Contains(pair) Then
                    NumLinea = CInt((row("NumLineas")))
                    Return True
                Else
                    seenPairs.Add(pair)
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Empties the SERIAL table and refills it from the current LINE rows, so calling it again does
    ''' not stack duplicate serial rows.
    ''' </summary>
    Private Sub AgregarRegistrosSerialesNoAgrupados()
        'Limpiar los seriales insertados en memoria anteriormente
        DatosNotaEntrega.Tables("SERIAL").Clear()
        ' Commits the cleared table so no removed rows remain as pending changes before the new
        ' rows are added.
        DatosNotaEntrega.Tables("SERIAL").AcceptChanges()

        '2. Agregamos los seriales no agrupados
        Dim RowsSeriales = DatosNotaEntrega.Tables("LINE").Select($"ArtSerializado = {True} or ArtIMEI = {True}")
        If RowsSeriales.Count > 0 Then
            For Each row As DataRow In RowsSeriales
                Dim Serial As String = row("Serial")
                Dim IMEI As String = row("IMEI")
                ' A line is skipped only when both Serial and IMEI are blank. A line with either
                ' one gets a SERIAL row.
                If String.IsNullOrWhiteSpace(Serial.ToString) And String.IsNullOrWhiteSpace(IMEI.ToString) Then

                Else
                    Dim nrow As DataRow = DatosNotaEntrega.Tables("SERIAL").NewRow
                    ' The serial rows are keyed to the delivery note number currently shown in the
                    ' label.
                    nrow("NumFactura") = Lbl_NroEntrega.Text
                    nrow("CodCaja") = Globales.ConfigCaja.CodCaja
                    nrow("CodApertura") = Globales.CodApertura
                    ' Numbering follows the SERIAL table's current row count, which starts at zero
                    ' after the clear. The first added row gets 1, the next 2, and so on.
                    ' NroLineaSerial is fixed at 1 because each line carries one serial.
                    nrow("NroLinea") = DatosNotaEntrega.Tables("SERIAL").Rows.Count + 1
                    nrow("NroLineaSerial") = 1
                    nrow("NroLineaFactura") = row("NumLineas")
                    nrow("NroLineaDocBase") = -1
                    nrow("CodArticulo") = row("CodArticulo")
                    nrow("Serial") = Serial
                    nrow("IMEI") = IMEI
                    nrow("Devuelto") = False
                    DatosNotaEntrega.Tables("SERIAL").Rows.Add(nrow)
                    DatosNotaEntrega.Tables("SERIAL").AcceptChanges()
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' For each lot-tracked line, the LOTES quantities with the same article and NumLineas must add
    ''' up exactly to the line's Cantidad. Example: Cantidad 5 with lots of 2 and 3 passes, while a
    ''' single lot of 2 stops with a message. Any exception is shown with MsgBox and treated as a
    ''' failure.
    ''' </summary>
    Private Function ValidarLotes() As Boolean
        Try
            Dim rowsLotes As DataRow() = DatosNotaEntrega.Tables("LINE").Select($"ArtPorLotes = {True}")
            For Each rowL As DataRow In rowsLotes
                Dim CantidadDoc As Decimal = rowL("Cantidad")
                ' Sum over no matching rows is 0, so a lot-tracked line with no lots fails unless
                ' its Cantidad is 0.
                Dim CantidadLote = (From r As DataRow In DatosNotaEntrega.Tables("LOTES")
                                    Where r.Field(Of String)("CodArticulo") = rowL("CodArticulo") And r.Field(Of Integer)("NumLineas") = rowL("NumLineas")
                                    Select r.Field(Of Decimal)("Cantidad")).Sum

                If Not CantidadDoc = CantidadLote Then
                    Dim auxLine As Integer = 1
                    auxLine = ObtenerLineaGridInvertido(rowL("NumLineas"))
                    FrmMensaje_SoloAceptar.Show($"No se ha asignado por completo los lotes del Cod.Articulo:{rowL("CodArticulo")}, {rowL("Descripcion")}, en la linea:{auxLine}", "Información del Sistema")
                    Return False
                End If

            Next

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same rule as ValidarLotes, applied to lines needing a location and to the UBICACIONES table.
    ''' The first mismatch stops the check.
    ''' </summary>
    Private Function ValidarUbicaciones() As Boolean
        Try
            Dim Rows As DataRow() = DatosNotaEntrega.Tables("LINE").Select($"RequiereUbicacion = {True}")
            For Each row As DataRow In Rows
                Dim CantidadDoc As Decimal = row("Cantidad")
                Dim CantidadLote = (From r As DataRow In DatosNotaEntrega.Tables("UBICACIONES")
                                    Where r.Field(Of String)("CodArticulo") = row("CodArticulo") And r.Field(Of Integer)("NumLineas") = row("NumLineas")
                                    Select r.Field(Of Decimal)("Cantidad")).Sum

                If Not CantidadDoc = CantidadLote Then
                    Dim auxLine As Integer = 1
                    auxLine = ObtenerLineaGridInvertido(row("NumLineas"))
                    FrmMensaje_SoloAceptar.Show($"No se ha asignado por completo las ubicaciones del Cod.Articulo:{row("CodArticulo")}, {row("Descripcion")}, en la linea:{auxLine}", "Información del Sistema")
                    Return False
                End If

            Next

            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the product search as a modal dialog. The Caso value tells the search form which case
    ''' it serves, and the form's own code handles the selection.
    ''' </summary>
    Private Sub Btn_Buscarproducto_Click(sender As Object, e As EventArgs) Handles Btn_Buscarproducto.Click
        Dim Frmbusqueda As New Frm_Busqueda
        With Frmbusqueda
            .StartPosition = FormStartPosition.CenterScreen
            .Caso = "BUSCAR_PRODUCTO_NOTA_DE_ENTREGA"
            .Text = "Buscar producto"
            .Lbl_Buscar.Text = "Código/Nombre"
            .txt_filtro.Focus()
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Once the box has text, every key is marked handled. Enter starts a lookup through one of
    ''' three routes: the scale for short weighable codes, the dynamic picker, or a direct
    ''' BuscarProducto.
    ''' </summary>
    Sub txt_barra_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_barra.KeyDown
        If txt_barra.Text.Trim.Length > 0 Then
            e.Handled = True
            If e.KeyCode = Keys.Enter Then
                If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                    e.Handled = True
                    Exit Sub
                End If
                Try

                    ' With a scale connected, only codes of up to 6 characters are looked up. A
                    ' weighable article stores the code and reads the weight, which ends the
                    ' handler. Any other result, and any exception, falls through to the normal
                    ' search.
                    If ConfigCaja.BalanzaConetada = True Then


                        ' The comparison is read as Not (length <= 6). Example: a 7-character code
                        ' leaves the Try and skips the scale lookup.
                        If Len(txt_barra.Text) <= 6 = False Then
                            Exit Try
                        End If
                        Dim DatosArt As New DataSet
                        DatosArt = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(txt_barra.Text, Globales.GCodListaPrecioActual)
                        If DatosArt.Tables(0).Rows.Count > 0 Then
                            With DatosArt.Tables(0).Rows(0)
                                If UCase(.Item("Pesable")) = "SI" Then
                                    Globales.CodigoProdBalanza = txt_barra.Text
                                    txt_barra.Focus()
                                    ObtenerPesoBalanza()
                                    Exit Sub
                                End If
                            End With
                        End If
                        Exit Try
                    End If
                Catch ex As Exception
                    Exit Try
                End Try
                e.Handled = True
                ' A null, table-less or empty result falls through to BuscarProducto with the
                ' typed text.
                If ConfigPOS.Interfaces.BusquedaDinamicaPrincipal Then
                    Dim DatosArt As New DataSet
                    DatosArt = Globales.Ws.GetArticuloTodosBusquedaByFiltro(Trim(txt_barra.Text), Almacen.CodigoAlmacen, GCodListaPrecioActual)

                    If Not DatosArt Is Nothing Then
                        If Not DatosArt.Tables.Count = 0 Then
                            If Not DatosArt.Tables(0).Rows.Count = 0 Then
                                Dim mas_atributos As Boolean = True
                                ' An exact match compares the trimmed input, ignoring case, with
                                ' CodArticulo or CodBarra. Example: typing " abc " when the single
                                ' row has CodBarra "ABC" loads that article directly.
                                If DatosArt.Tables(0).Rows.Count = 1 Then
                                    If DatosArt.Tables(0).Rows(0)("CodArticulo").ToString.ToUpper = Trim(txt_barra.Text).ToUpper OrElse DatosArt.Tables(0).Rows(0)("CodBarra").ToString.ToUpper = Trim(txt_barra.Text).ToUpper Then
                                        mas_atributos = False
                                    End If
                                End If
                                ' The picker opens unless a single article matches exactly,
                                ' which is loaded directly below.
                                If mas_atributos Then
                                    Dim Frmbusqueda As New Frm_Busqueda
                                    With Frmbusqueda
                                        .StartPosition = FormStartPosition.CenterScreen
                                        .Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DE_ENTREGA"
                                        .Text = "Buscar producto"
                                        .Lbl_Buscar.Text = "Código/Nombre"
                                        .DatosBusqueda = DatosArt.Copy
                                        .txt_filtro.Focus()
                                        .ShowDialog()
                                    End With
                                    ' The box is cleared after the picker closes, so the Leave
                                    ' handler finds no text and does not search again.
                                    Me.txt_barra.Text = ""
                                    Exit Sub
                                End If
                                Dim value As String = DatosArt.Tables(0).Rows(0)("CodArticulo")
                                ' Passes the article code from the result rather than the typed
                                ' text, so a scanned barcode resolves to its article code.
                                BuscarProducto(value, "", False, 0D, "", "", -1)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                BuscarProducto(Trim(txt_barra.Text), "", False, 0D, "", "", -1)
                Exit Sub
            End If
        End If
        ' Reached for any key except Enter on a non-empty box, so Shift with the multiply key
        ' opens the search whenever Enter did not already exit.
        If e.Shift = True And e.KeyCode = Keys.Multiply Then
            Btn_Buscarproducto.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' While the box has text and Autorizado is False, focus is sent back to the box and no search
    ''' runs. Otherwise the untrimmed text is searched, while the KeyDown path passes trimmed text.
    ''' </summary>
    Private Sub Txt_barra_Leave(sender As Object, e As EventArgs) Handles txt_barra.Leave
        If txt_barra.Text.Trim.Length > 0 Then
            If Autorizado = False Then
                txt_barra.Focus()
                Exit Sub
            End If
        End If

        If txt_barra.Text.Trim.Length > 0 Then

            If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                Exit Sub
            End If

            BuscarProducto(txt_barra.Text, "", False, 0D, "", "", -1)

        End If

    End Sub

End Class
