' Checks a debit note's lines before they are accepted, rebuilds its serial records, and handles
' adding articles by search button or barcode entry. The serial and IMEI checks read the grid
' grd_articulos, while the duplicate, lot and location checks and the serial rebuild read the
' LINE, SERIAL, LOTES and UBICACIONES tables of DatosNotaDebito. Each validation function reports
' only the first problem it finds in a message and returns False, so the caller can stop. Settings
' in Globales.ConfigPOS and Globales.ConfigCaja switch checks and search paths on or off, and
' Globales.Ws supplies serial availability and article lookups.
Imports EVSAZA.Frm_DatosLote
Imports EVSAZA.Frm_Ubicaciones

Imports GReaderApi

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs three stages in order (serial, IMEI, duplicates) and returns at the first stage that
    ''' fails, so a later stage only sees lines that passed the earlier ones.
    ''' </summary>
    Private Function ValidarSerialesAsignados() As Boolean

        ' When serialized articles are grouped, every serial and IMEI check below is skipped and
        ' the note passes.
        If Globales.ConfigPOS.AgruparArtSerializados Then
            Return True
        End If

        Dim Validacion As Boolean = True

        Dim RowsNoAsignados As List(Of DataRow)
        Dim CantRowsNoAsignados As Integer

        If Globales.ConfigPOS.VentArticSerializado Then

            Dim HayError As Boolean = False
            Dim CodArticulo As String = "", NombreArticulo As String = ""
            Dim aRowsInvalidos As Integer = 0

            'VALIDAR QUE SE HAYA INGRESADO EL SERIAL CORRESPONDIENTE PARA CADA ARTICULO SERIALIZADO
            Dim serialVacio As List(Of DataGridViewRow) = grd_articulos.Rows _
                                                                       .Cast(Of DataGridViewRow)() _
                                                                       .Where(Function(row)
                                                                                  ' A row counts as serialized only when the cell
                                                                                  ' holds a value equal to True, so Nothing, DBNull or
                                                                                  ' False all mean "not serialized".
                                                                                  Dim esSerializado As Boolean = row.Cells("ArtSerializado").Value IsNot Nothing AndAlso
                                                                                                    row.Cells("ArtSerializado").Value.Equals(True)

                                                                                  Dim serialVacioEnGrid As Boolean = row.Cells("Serial").Value Is Nothing OrElse
                                                                                                    String.IsNullOrWhiteSpace(row.Cells("Serial").Value?.ToString())

                                                                                  ' Non-serialized rows are always excluded;
                                                                                  ' serialized rows are kept only when Serial is
                                                                                  ' missing or whitespace.
                                                                                  Return If(Not esSerializado, False, serialVacioEnGrid)
                                                                              End Function).ToList()

            'VALIDAR QUE EL SERIAL INDICADO EN EL FORMULARIO SE ENCUENTRE DISPONIBLE PARA SU USO.
            Dim serialNoDisponible As List(Of DataGridViewRow) = grd_articulos.Rows _
                                                                       .Cast(Of DataGridViewRow)() _
                                                                       .Where(Function(row)
                                                                                  Dim esSerializado As Boolean = row.Cells("ArtSerializado").Value IsNot Nothing AndAlso
                                                                                                    row.Cells("ArtSerializado").Value.Equals(True)

                                                                                  ' Serialized rows that do have a serial become
                                                                                  ' candidates for the availability check against the
                                                                                  ' web service further down.
                                                                                  Dim serialNoDisponibleEnGrid As Boolean = Not String.IsNullOrWhiteSpace(row.Cells("Serial").Value?.ToString())
                                                                                  Return If(Not esSerializado, False, serialNoDisponibleEnGrid)
                                                                              End Function).ToList()

            ' The empty-serial case takes priority, and only the first such row is reported even
            ' when several are missing.
            If serialVacio.Count > 0 Then
                HayError = True
                aRowsInvalidos = grd_articulos.Rows.IndexOf(serialVacio.First())
                CodArticulo = serialVacio.First().Cells("CodArticulo").Value
                NombreArticulo = serialVacio.First().Cells("Descripcion").Value

                FrmMensaje_SoloAceptar.Show($"El artículo '{NombreArticulo}' requiere un serial para poder continuar", "Serial faltante")
            ElseIf serialNoDisponible.Count > 0 Then

                Dim NumPedCotizacion As String = ""
                ' When a document was recovered, its number is passed so that serials already held
                ' by that same document still count as available.
                If (Globales.DatosDocRecuperado.Rows.Count > 0) Then

                    NumPedCotizacion = Globales.DatosDocRecuperado.Rows(0)("NumDoc")

                End If

                For Each item As DataGridViewRow In serialNoDisponible
                    ' These three values are overwritten on every pass, so after an Exit For they
                    ' describe the row whose serial was rejected.
                    aRowsInvalidos = grd_articulos.Rows.IndexOf(item)
                    CodArticulo = item.Cells("CodArticulo").Value
                    NombreArticulo = item.Cells("Descripcion").Value

                    If Not Globales.Ws.VerificaSerialDisponibleExcluyendoNumPedido(CodArticulo,
                                                                                   item.Cells("CodigoAlmacen").Value,
                                                                                   item.Cells("Serial").Value,
                                                                                   NumPedCotizacion) Then
                        Dim lineaMostrar As Integer = 1
                        ' The message shows the line number from ObtenerLineaGridInvertido rather
                        ' than the raw NumLineas value.
                        lineaMostrar = ObtenerLineaGridInvertido(item.Cells("NumLineas").Value)
                        FrmMensaje_SoloAceptar.Show(String.Format("El serial del articulo: {0} en la linea:{1} no está disponible", CodArticulo, lineaMostrar), "Información del sistema")
                        HayError = True
                        ' Only the first unavailable serial is reported, and the remaining rows
                        ' are not queried.
                        Exit For
                    End If
                Next
            End If

            If HayError Then
                ' The grid row index is handed to the verification form so it can point at the
                ' failing line.
                Frm_VerificarSerial.RowSelected = aRowsInvalidos
                ' Frm_VerificarSerial is used through its default form instance: a form not yet
                ' created opens modally, while one already open is only relabelled and brought
                ' forward.
                If Not Frm_VerificarSerial.Created Then
                    Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen
                    Frm_VerificarSerial.Lbl_Descripcion.Text = NombreArticulo
                    Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArticulo
                    Frm_VerificarSerial.Caso = "NOTA_DEBITO"
                    Frm_VerificarSerial.ShowDialog()
                Else
                    Frm_VerificarSerial.Lbl_Descripcion.Text = NombreArticulo
                    Frm_VerificarSerial.Lbl_CodigoArticulo.Text = CodArticulo
                    Frm_VerificarSerial.Caso = "NOTA_DEBITO"
                    Frm_VerificarSerial.BringToFront()
                End If

                Validacion = False

                Return Validacion
            End If
        End If

        ' Mirrors the serial stage for IMEI articles, but only checks for a missing IMEI and makes
        ' no availability query.
        If Globales.ConfigPOS.VentArticIMEI Then

            Dim hayError As Boolean = False
            Dim CodArticulo As String = "", NombreArticulo As String = ""
            Dim aRowsInvalidos As Integer = 0

            Dim serialVacio As List(Of DataGridViewRow) = grd_articulos.Rows.Cast(Of DataGridViewRow)() _
                                                                       .Where(Function(row)
                                                                                  Dim esSerializado As Boolean = row.Cells("ArtIMEI").Value IsNot Nothing AndAlso
                                                                                                    row.Cells("ArtIMEI").Value.Equals(True)

                                                                                  Dim serialVacioEnGrid As Boolean = row.Cells("Imei").Value Is Nothing OrElse
                                                                                                    String.IsNullOrWhiteSpace(row.Cells("Imei").Value?.ToString())

                                                                                  Return If(Not esSerializado, False, serialVacioEnGrid)
                                                                              End Function).ToList()

            If serialVacio.Count > 0 Then
                hayError = True
                aRowsInvalidos = grd_articulos.Rows.IndexOf(serialVacio.First())
                CodArticulo = serialVacio.First().Cells("CodArticulo").Value
                NombreArticulo = serialVacio.First().Cells("Descripcion").Value

                FrmMensaje_SoloAceptar.Show($"El artículo '{NombreArticulo}' requiere un IMEI para poder continuar", "Serial faltante")
            End If

            If hayError Then
                Frm_VerificarImei.RowSelected = aRowsInvalidos
                If Not Frm_VerificarImei.Created Then
                    Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen
                    Frm_VerificarImei.Lbl_Descripcion.Text = NombreArticulo
                    Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArticulo
                    Frm_VerificarImei.Caso = "NOTA_DEBITO"
                    Frm_VerificarImei.ShowDialog()
                Else
                    Frm_VerificarImei.Lbl_Descripcion.Text = NombreArticulo
                    Frm_VerificarImei.Lbl_CodigoArticulo.Text = CodArticulo
                    Frm_VerificarImei.Caso = "NOTA_DEBITO"
                    Frm_VerificarImei.BringToFront()
                End If

                Validacion = False

                Return Validacion
            End If
        End If

        ' Concatenating True produces the filter "ArtIMEI = True or ArtSerializado = True", so
        ' every line needing a serial or an IMEI goes into the duplicate check.
        RowsNoAsignados = New List(Of DataRow)(DatosNotaDebito.Tables("LINE").Select("ArtIMEI = " & True & " or " & "ArtSerializado = " & True).ToList())
        CantRowsNoAsignados = 0
        'validamos si hay un serial duplicado
        If RowsNoAsignados.Count > 0 Then

            ' On a duplicate, CantRowsNoAsignados comes back holding the NumLineas value of the
            ' second occurrence, which is then used to fetch that row.
            If TieneCodigoSerialDuplicado(RowsNoAsignados, CantRowsNoAsignados) Then

                Dim RowError As DataRow = DatosNotaDebito.Tables("LINE").Select("NumLineas =" & CantRowsNoAsignados).First()
                Dim CodigoArticulo As String = ""
                Dim NumeroSerial As String = ""
                Dim MostrarImei As String = ""

                CodigoArticulo = RowError.Item("CodArticulo")
                NumeroSerial = RowError.Item("Serial")
                MostrarImei = RowError.Item("Imei")

                ' The ArtIMEI flag of the duplicated row decides whether the message quotes its
                ' IMEI or its serial.
                If RowError.Item("ArtIMEI") Then
                    FrmMensaje_SoloAceptar.Show($"El IMEI:{MostrarImei} del articulo:{CodigoArticulo} en la linea:{CantRowsNoAsignados} ya se encuentra asignado en otra linea", "Información del sistema")
                Else
                    FrmMensaje_SoloAceptar.Show($"El serial:{NumeroSerial} del articulo:{CodigoArticulo} en la linea:{CantRowsNoAsignados} ya se encuentra asignado en otra linea", "Información del sistema")
                End If

                Validacion = False

                Return Validacion
            End If

        End If

        'retornamos true si no encontramos ninguna coincidencia con las condiciones
        Return Validacion
    End Function

    ''' <summary>
    ''' Keys each row by the triple of article code, serial and IMEI, so a duplicate needs all three
    ''' to match. Two rows (A, "S1", "") match, but (A, "S1", "I1") and (A, "S1", "I2") do not.
    ''' NumLinea is written only when a duplicate is found.
    ''' </summary>
    Public Function TieneCodigoSerialDuplicado(dataRows As List(Of DataRow), ByRef NumLinea As Integer) As Boolean
        ' Tuple equality compares the three strings by value, which is what lets the HashSet
        ' detect repeats.
        Dim codigos As New HashSet(Of Tuple(Of String, String, String))()

        For Each row As DataRow In dataRows
            ' TryCast gives Nothing for any non-String value such as DBNull, so such a row is left
            ' out of the comparison entirely.
            Dim codArticulo As String = TryCast(row("CodArticulo"), String)
            Dim serial As String = TryCast(row("Serial"), String)
            Dim imei As String = TryCast(row("Imei"), String)

            If codArticulo IsNot Nothing AndAlso serial IsNot Nothing AndAlso imei IsNot Nothing Then
                Dim tuplaActual As Tuple(Of String, String, String) = New Tuple(Of String, String, String)(codArticulo, serial, imei)

                If codigos.Contains(tuplaActual) Then
                    NumLinea = row("NumLineas")
                    Return True ' Se encontró un código duplicado
                End If

                codigos.Add(tuplaActual)
            End If
        Next

        Return False ' No se encontraron códigos duplicados
    End Function
    ''' <summary>
    ''' Rebuilds the SERIAL table from scratch out of the serialized and IMEI lines of LINE, one
    ''' serial record per line that carries a serial or an IMEI.
    ''' </summary>
    Private Sub AgregarRegistrosSerialesNoAgrupados()

        Me.DatosNotaDebito.Tables("SERIAL").Clear()
        ' Accepting the changes right after Clear leaves the table empty with no pending row
        ' states, so the numbering below restarts at 1.
        Me.DatosNotaDebito.Tables("SERIAL").AcceptChanges()

        Dim RowsLinea As DataRow() = Me.DatosNotaDebito.Tables("LINE").Select("ArtSerializado = " & True & " or " & "ArtIMEI = " & True)
        Dim Serial As String
        Dim IMEI As String

        If RowsLinea.Count() > 0 Then

            For Each RowLinea As DataRow In RowsLinea

                Serial = RowLinea!Serial
                IMEI = RowLinea!IMEI

                ' A line is skipped only when both Serial and IMEI are blank; a line with just one
                ' of them still produces a record.
                If (String.IsNullOrWhiteSpace(Serial.ToString()) And String.IsNullOrWhiteSpace(IMEI.ToString())) Then
                    Continue For
                End If

                Dim rowNewSerial As DataRow = Me.DatosNotaDebito.Tables("SERIAL").NewRow()

                rowNewSerial("NumFactura") = Me.Lbl_NumNotaDebito.Text
                rowNewSerial("CodCaja") = Globales.ConfigCaja.CodCaja
                rowNewSerial("CodApertura") = Globales.CodApertura
                ' Rows are only ever added after the clear, so NroLinea runs 1, 2, 3… For example,
                ' the third line that gets a record receives 3.
                rowNewSerial("NroLinea") = Me.DatosNotaDebito.Tables("SERIAL").Rows.Count() + 1
                rowNewSerial("NroLineaSerial") = 1 'Siempre sera uno debido a que solo se asigna un serial por linea
                ' NroLineaNotaDebito links each serial record back to its LINE row through
                ' NumLineas.
                rowNewSerial("NroLineaNotaDebito") = RowLinea("NumLineas")
                rowNewSerial("NroLineaDocBase") = -1 'se pasa una constante ya que para las notas de debito no se consulta un documento base
                rowNewSerial("CodArticulo") = RowLinea!CodArticulo
                rowNewSerial("Serial") = Serial
                rowNewSerial("IMEI") = IMEI
                rowNewSerial("Devuelto") = False

                Me.DatosNotaDebito.Tables("SERIAL").Rows.Add(rowNewSerial)
                Me.DatosNotaDebito.Tables("SERIAL").AcceptChanges()

            Next

        End If

    End Sub

    ''' <summary>
    ''' Each lot-tracked line passes only if its Cantidad equals the total of the assigned LOTES
    ''' rows with the same article code and warehouse. The first line that differs is reported and
    ''' ends the check.
    ''' </summary>
    Private Function ValidarLotes() As Boolean

        Try

            Dim rowsArticulos As DataRow() = Me.DatosNotaDebito.Tables("LINE").Select("ArtPorLotes = " & True)

            For Each rowArticulo As DataRow In rowsArticulos

                Dim IsCantLinea As Decimal = rowArticulo("Cantidad")

                ' The sum covers every assigned lot of that article and warehouse, not only lots
                ' tied to this particular line.
                Dim cant2 = DatosNotaDebito.Tables("LOTES").AsEnumerable().
                                           Where(Function(r) r.Field(Of Boolean)("Asignado") = True And r.Field(Of String)("CodArticulo") = rowArticulo("CodArticulo") And r.Field(Of Integer)("CodAlmacen") = rowArticulo("CodigoAlmacen")).
                                           Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

                ' An exact decimal comparison is used, so over-assignment fails as well as
                ' under-assignment. For example, a line of 5 with lots of 2 and 2 (total 4) fails.
                If IsCantLinea <> cant2 Then

                    Dim lineaMostrar As Integer = 1
                    lineaMostrar = ObtenerLineaGridInvertido(rowArticulo("NumLineas"))
                    FrmMensaje_SoloAceptar.Show($"No se ha asignado por completo los lotes del Cod.Articulo:{rowArticulo("CodArticulo")}, {rowArticulo("Descripcion")}, en la linea:{lineaMostrar}", "Información del Sistema")
                    Return False

                End If

            Next

            Return True

        Catch ex As Exception
            ' Any error while reading the tables, such as a missing column or a bad cast, is shown
            ' to the user and treated as a failed validation.
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Works like ValidarLotes for lines marked RequiereUbicacion, but sums every UBICACIONES row
    ''' of the same article and warehouse because these rows carry no assigned flag.
    ''' </summary>
    Private Function ValidarUbicaciones() As Boolean

        Try

            Dim rowsArticulos As DataRow() = Me.DatosNotaDebito.Tables("LINE").Select("RequiereUbicacion = " & True)

            For Each rowArticulo As DataRow In rowsArticulos

                Dim IsCantLinea As Decimal = rowArticulo("Cantidad")

                Dim cant2 = DatosNotaDebito.Tables("UBICACIONES").AsEnumerable().
                                           Where(Function(r) r.Field(Of String)("CodArticulo") = rowArticulo("CodArticulo") And r.Field(Of Integer)("CodAlmacen") = rowArticulo("CodigoAlmacen")).
                                           Sum(Function(r) r.Field(Of Decimal)("Cantidad"))

                ' Here too the location total must match the line quantity exactly.
                If IsCantLinea <> cant2 Then

                    Dim lineaMostrar As Integer = 1
                    lineaMostrar = ObtenerLineaGridInvertido(rowArticulo("NumLineas"))
                    FrmMensaje_SoloAceptar.Show($"No se ha asignado por completo las ubicaciones del Cod.Articulo:{rowArticulo("CodArticulo")}, {rowArticulo("Descripcion")}, en la linea:{lineaMostrar}", "Información del Sistema")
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
    ''' Opens a search window only after a note type is chosen and an invoice is loaded. The
    ''' "Financiera" type searches concepts; every other type searches products.
    ''' </summary>
    Private Sub Btn_Buscarproducto_Click(sender As Object, e As EventArgs) Handles Btn_Buscarproducto.Click

        If (Cbo_TipoNotaDebito.Text = "") Then

            FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de débito", "Información de sistema")
            Cbo_TipoNotaDebito.Focus()
            Return

        End If

        ' An invoice counts as loaded only when DatosFactura has at least one table and its first
        ' table has rows.
        If DatosFactura.Tables.Count <= 0 OrElse DatosFactura.Tables(0).Rows.Count <= 0 Then

            FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
            txt_factura.Focus()
            txt_factura.SelectAll()
            Return

        End If

        If Cbo_TipoNotaDebito.Text = "Financiera" Then

            Dim FilBusqueda As New Frm_Busqueda
            FilBusqueda.StartPosition = FormStartPosition.CenterScreen
            FilBusqueda.Caso = "BUSCAR_CONCEPTO_NOTA_DEBITO_FINANCIERA"
            FilBusqueda.Text = "Buscar Concepto"
            FilBusqueda.Lbl_Buscar.Text = "Código/Nombre"
            FilBusqueda.TopMost = True
            ' The search window is shown non-modally and TopMost, so this handler returns at once
            ' and the selection is handled elsewhere.
            FilBusqueda.Show()
            FilBusqueda.txt_filtro.Focus()

        Else

            Dim FilBusqueda As New Frm_Busqueda
            FilBusqueda.StartPosition = FormStartPosition.CenterScreen
            FilBusqueda.Caso = "BUSCAR_PRODUCTO_NOTA_DEBITO"
            FilBusqueda.Text = "Buscar Articulos Notas de Débito"
            FilBusqueda.Lbl_Buscar.Text = "Descripción"
            FilBusqueda.TopMost = True
            FilBusqueda.Show()
            FilBusqueda.txt_filtro.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Empty or blank text ignores every key. Only Enter triggers the lookup, after the same
    ''' note-type and invoice checks as the search button.
    ''' </summary>
    Public Sub txt_barra_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_barra.KeyDown

        If txt_barra.Text.Trim().Length = 0 Then
            Exit Sub
        End If

        If e.KeyCode = Keys.Enter Then
            e.Handled = True

            If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                Exit Sub
            End If

            If (Cbo_TipoNotaDebito.Text = "") Then

                FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de débito", "Información de sistema")
                ' The typed code is cleared on these early exits so it is not reused once the
                ' prerequisite is fixed.
                txt_barra.Text = ""
                Cbo_TipoNotaDebito.Focus()
                Return

            End If

            If DatosFactura.Tables.Count <= 0 OrElse DatosFactura.Tables(0).Rows.Count <= 0 Then

                FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                txt_barra.Text = ""
                txt_factura.Focus()
                txt_factura.SelectAll()
                Return

            End If

            If Cbo_TipoNotaDebito.Text = "Financiera" Then

                ' For financial notes the text is treated as a reason or concept code instead of
                ' an article code.
                BuscarMotivoNotaFinaciera(txt_barra.Text)

            Else

                Try

                    ' With a scale connected, codes of six characters or fewer are first checked
                    ' for a weighable article; a match hands off to ObtenerPesoBalanza and skips
                    ' the normal article search.
                    If (Globales.ConfigCaja.BalanzaConetada = True) Then
                        If Len(Me.txt_barra.Text) <= 6 Then

                            Dim ds As DataSet = New DataSet

                            ' Only the first returned row is inspected, and the Pesable column is
                            ' compared case-insensitively against "SI".
                            ds = Globales.Ws.GetArticuloConsultaPrecioByListaPrecio(Me.txt_barra.Text, Globales.GCodListaPrecioActual)

                            If ds.Tables(0).Rows.Count > 0 Then

                                Dim r = ds.Tables(0).Rows.Item(0)

                                If UCase(r("Pesable")) = "SI" Then

                                    ' The code is stored globally so ObtenerPesoBalanza can tell
                                    ' which product the weight belongs to.
                                    Globales.CodigoProdBalanza = Me.txt_barra.Text

                                    txt_barra.Focus()

                                    ObtenerPesoBalanza()

                                    Exit Sub

                                End If

                            End If


                        End If
                    End If

                Catch ex As Exception

                End Try

                e.Handled = True

                ' Dynamic search asks the service for every article matching the text in the
                ' current warehouse and price list. Without it, the typed text goes straight to
                ' BuscarProducto.
                If (Globales.ConfigPOS.Interfaces.BusquedaDinamicaPrincipal) Then

                    Dim response As New DataSet

                    response = Globales.Ws.GetArticuloTodosBusquedaByFiltro(Trim(txt_barra.Text), Me.Almacen.CodigoAlmacen, Globales.GCodListaPrecioActual)

                    If (Not response Is Nothing) AndAlso response.Tables.Count > 0 AndAlso response.Tables(0).Rows.Count > 0 Then

                        Dim mostrarVentana As Boolean = True

                        If (response.Tables(0).Rows.Count = 1) Then

                            ' An exact match compares either the article code or the barcode with
                            ' the trimmed input, ignoring case. For example, typing " abc123 "
                            ' matches a single row whose CodBarra is "ABC123".
                            If response.Tables(0).Rows(0)("CodArticulo").ToString().ToUpper() = Trim(txt_barra.Text).ToUpper() OrElse
                               response.Tables(0).Rows(0)("CodBarra").ToString().ToUpper() = Trim(txt_barra.Text).ToUpper() Then

                                mostrarVentana = False

                            End If

                        End If

                        ' mostrarVentana is False only for a single exactly matching row, so this
                        ' branch covers several results and a single result that doesn't match
                        ' exactly. Only the exact single match is added directly by the Else branch.
                        If mostrarVentana Then

                            Dim FilBusqueda As New Frm_Busqueda

                            FilBusqueda.StartPosition = FormStartPosition.CenterScreen
                            FilBusqueda.Caso = "BUSCAR_PRODUCTO_FILTRO_DINAMICO_NOTA_DEBITO"
                            FilBusqueda.Text = "Buscar producto"
                            FilBusqueda.Lbl_Buscar.Text = "Código/Nombre"
                            ' The dialog receives a copy of the results, so it cannot alter the
                            ' response held here.
                            FilBusqueda.DatosBusqueda = response.Copy()

                            FilBusqueda.txt_filtro.Focus()
                            ' The dialog is modal, so the barcode box is cleared only after the
                            ' user closes it.
                            FilBusqueda.ShowDialog()

                            txt_barra.Text = ""

                        Else

                            Dim CodArticulo As String
                            Dim AgregarArticulo As Boolean = False

                            CodArticulo = response.Tables(0).Rows(0)("CodArticulo")
                            ' For an exact match, the row's article code is used even when the
                            ' input matched its barcode.
                            BuscarProducto(CodArticulo, "", AgregarArticulo, 0D, False, "", "", -1)

                        End If
                    Else
                        Dim CodArticulo As String
                        Dim AgregarArticulo As Boolean = False

                        CodArticulo = Trim(txt_barra.Text)
                        ' When dynamic search returns nothing, the raw text is still passed to
                        ' BuscarProducto as a direct code lookup.
                        BuscarProducto(CodArticulo, "", AgregarArticulo, 0D, False, "", "", -1)

                    End If

                Else

                    Dim CodArticulo As String
                    Dim AgregarArticulo As Boolean = False

                    CodArticulo = Trim(txt_barra.Text)
                    BuscarProducto(CodArticulo, "", AgregarArticulo, 0D, False, "", "", -1)

                End If

            End If

        End If

    End Sub

End Class
