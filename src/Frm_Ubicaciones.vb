' Lets the user spread an article's quantity (CantidadMax) over warehouse locations before it is
' written to one of three documents chosen by Caso: "1" is the invoice in Frm_Main.DatosFactura,
' "2" the delivery note in Frm_NotaDeEntrega.DatosNotaEntrega and "3" the debit note in
' Frm_NotaDebito.DatosNotaDebito. The caller fills the public fields and the Ubicaciones table,
' which the grid shows and every edit works on. BuscarUbicacion puts a location code in
' Txt_CodUbicacion and works out how much stock is left there. Btn_Agregar then opens Frm_Monto
' with the unassigned quantity filled in, and AgregarNuevoUbicacion adds a chosen amount to the
' table. Btn_Confirmar accepts only when the assigned total equals CantidadMax; it then replaces
' the article line's rows in the target document with the table's rows, and puts back a snapshot
' of the document if anything throws.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_Ubicaciones
    ''' <summary>
    ''' Selects the target document in every Select Case here; a value other than "1", "2" or "3"
    ''' matches no branch.
    ''' </summary>
    Public Caso As String = "1"
    Public CodArticulo As String = ""
    Public CodigoAlmacenArt As String = ""
    ''' <summary>
    ''' Line number of the article inside the target document. It is stored as NroLineaFactura (or
    ''' NroLineaNotaDebito for "3") and is used again at confirm to find the rows to replace.
    ''' </summary>
    Public NLinea As Integer = 0
    ''' <summary>
    ''' Quantity that must be fully assigned across locations before Btn_Confirmar accepts.
    ''' </summary>
    Public CantidadMax As Decimal = 0
    ''' <summary>
    ''' Multiplier from Cantidad to CantidadXUndMed; for example, 3 units with a factor of 12 give
    ''' 36.
    ''' </summary>
    Public FactorUM As Decimal = 1
    ''' <summary>
    ''' Rows of this article's location split. The caller supplies them, and they need at least the
    ''' columns written by AgregarNuevoUbicacion for the chosen Caso.
    ''' </summary>
    Public Ubicaciones As New DataTable
    ''' <summary>
    ''' Written to NumFactura for Caso "1" and "2", and to NumNota for Caso "3".
    ''' </summary>
    Public NumFactura As String = ""
    ''' <summary>
    ''' Chooses 2 decimals instead of 0 when quantities are formatted, and is passed on to
    ''' Frm_Monto.
    ''' </summary>
    Public PermiteDecimal As Boolean = False

    Private UbicacionBuscada As New DataSet
    ''' <summary>
    ''' Stock still free at the location last found by BuscarUbicacion, net of what this table
    ''' already assigns there. It is handed to Frm_Monto as ExistenciaLote.
    ''' </summary>
    Private ExistenciaUbicacion As Decimal = 0
    Private Loaded As Boolean = False

    Private Sub Frm_Ubicaciones_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the form on every close path, including the buttons, which also call Dispose
        ' after Close.
        Me.Dispose()
    End Sub

    Private Sub Frm_Ubicaciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()

        FormatearGrid(Grd_Ubicaciones)

        Loaded = True

        ' The binding generates the grid columns from Ubicaciones, so DarFormato has to run after
        ' it.
        Grd_Ubicaciones.DataSource = Ubicaciones
        DarFormato()
    End Sub
    ''' <summary>
    ''' Styles the grid and shows only the location code and quantity. Ubicaciones must have
    ''' CodUbicacion and Cantidad columns, or the lookups by name below fail.
    ''' </summary>
    Private Sub DarFormato()
        Grd_Ubicaciones.EnableHeadersVisualStyles = False
        Grd_Ubicaciones.ColumnHeadersHeight = 33
        Grd_Ubicaciones.RowTemplate.Height = 38

        Grd_Ubicaciones.ColumnHeadersDefaultCellStyle = GlobalStyles.EstiloCabeceraGrd("BentoAzul")
        Grd_Ubicaciones.DefaultCellStyle = GlobalStyles.EstiloFilaGrd("BentoAzul")

        For i As Integer = 0 To Grd_Ubicaciones.Columns.Count - 1
            Grd_Ubicaciones.Columns(i).Visible = False
        Next

        Grd_Ubicaciones.Columns("CodUbicacion").Visible = True
        Grd_Ubicaciones.Columns("Cantidad").Visible = True

        Grd_Ubicaciones.Columns("CodUbicacion").HeaderText = "Ubicación"
        Grd_Ubicaciones.Columns("Cantidad").HeaderText = "Cantidad"
        Grd_Ubicaciones.Columns("CodUbicacion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Ubicaciones.Columns("Cantidad").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Ubicaciones.Columns("Cantidad").DefaultCellStyle.Format = "N2"
        Grd_Ubicaciones.Columns("Cantidad").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


    End Sub
    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim Vent As New Frm_Busqueda
        Vent.StartPosition = FormStartPosition.CenterScreen
        ' The search form is told by this Caso which kind of search to run; the code chosen there
        ' is expected to reach BuscarUbicacion.
        Vent.Caso = "BUSCAR_UBICACIONES"
        Vent.Text = "Buscar Ubicaciones"
        Vent.Lbl_Buscar.Text = "Ubicación"
        Vent.TopMost = True
        Vent.txt_filtro.Focus()
        Vent.ShowDialog()
    End Sub
    ''' <summary>
    ''' Loads a location's available stock for the article in CodigoAlmacenArt and shows its code.
    ''' The first row returned must hold CodUbicacion and Exist_Disponible.
    ''' </summary>
    Public Sub BuscarUbicacion(CodUbicacion, CodigoArticulo)
        Dim NumDoc As String = ""

        ' Only Caso "1" sends a document number to the service, taken from the first row of
        ' DatosDocRecuperado when that table has rows. The other cases, and an empty table, send
        ' "".
        Select Case Caso
            Case "1"
                If (DatosDocRecuperado.Rows.Count > 0) Then
                    NumDoc = DatosDocRecuperado.Rows(0).Item("NumDoc")
                Else
                    NumDoc = ""
                End If
            Case "2"
                NumDoc = ""
            Case "3"
                NumDoc = ""
        End Select

        UbicacionBuscada = Ws.GetExistenciaUbicacionArticuloByCodigo(CodUbicacion, CodigoArticulo, CodigoAlmacenArt, NumDoc)

        Txt_CodUbicacion.Text = UbicacionBuscada.Tables(0).Rows(0).Item("CodUbicacion")
        ExistenciaUbicacion = UbicacionBuscada.Tables(0).Rows(0).Item("Exist_Disponible")

        Dim FilaSelect() As DataRow
        ' Stock already assigned to this location in the table is subtracted, so the same stock is
        ' not offered twice. For example, 10 available with 4 already assigned leaves 6.
        FilaSelect = Ubicaciones.Select(String.Format("CodUbicacion='{0}'", Txt_CodUbicacion.Text))

        If FilaSelect.Length > 0 Then
            ExistenciaUbicacion -= FilaSelect.First().Item("Cantidad")
        End If

        ' Floors the result at zero; 3 available with 5 already assigned would give -2, which
        ' becomes 0.
        If ExistenciaUbicacion < 0 Then
            ExistenciaUbicacion = 0
        End If

    End Sub
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Txt_CodUbicacion.TextLength > 0 Then
            AgregarUbicaciones()
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique una Ubicación", "Información de Sistema")
        End If
    End Sub
    ''' <summary>
    ''' Asks Frm_Monto for the quantity to put at the location in Txt_CodUbicacion, but only while
    ''' part of CantidadMax is still unassigned.
    ''' </summary>
    Private Sub AgregarUbicaciones()

        Dim CantidadMaxima As Decimal = CantidadMax
        ' Sum of Cantidad over all rows; an empty table sums to 0, so the whole CantidadMax is
        ' still open.
        Dim TotalAsignadoUbicaciones As Decimal = (From Fila In Ubicaciones
                                    Select Fila.Field(Of Decimal)("Cantidad")).Sum()

        If CantidadMaxima <> TotalAsignadoUbicaciones Then
            ' Frm_Monto is used as a shared instance. If it does not exist yet, it is set up and
            ' shown modally. If it already exists, the same settings are refreshed and it is
            ' brought forward without being shown again.
            If Not Frm_Monto.Created Then
                Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                Frm_Monto.TopMost = True
                Frm_Monto.Text = "Ingrese Cantidad"
                Frm_Monto.txt_filtro.MaxLength = 10
                Frm_Monto.Lbl_nombre.Text = "Cantidad"
                Frm_Monto.PermiteDecimal = PermiteDecimal
                Frm_Monto.Caso = "CANTIDAD_UBICACION"
                Frm_Monto.Label1.Text = Txt_CodUbicacion.Text
                ' Fills in the quantity still to assign. For example, with CantidadMax 10 and rows
                ' of 3 and 2 it shows 5, using 2 decimals only when PermiteDecimal is set.
                Frm_Monto.txt_filtro.Text = FormatNumber(CantidadMax - (From Fila In Ubicaciones
                                        Select Fila.Field(Of Decimal)("Cantidad")).Sum(), IIf(PermiteDecimal = True, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = CantidadMax
                Frm_Monto.ExistenciaLote = ExistenciaUbicacion
                Frm_Monto.BringToFront()
                Frm_Monto.txt_filtro.Enabled = True
                Frm_Monto.txt_filtro.SelectAll()
                Frm_Monto.txt_filtro.Focus()
                Frm_Monto.ShowDialog()
            Else
                Frm_Monto.BringToFront()
                Frm_Monto.TopMost = True
                Frm_Monto.Text = "Ingrese Cantidad"
                Frm_Monto.txt_filtro.MaxLength = 10
                Frm_Monto.Lbl_nombre.Text = "Cantidad"
                Frm_Monto.PermiteDecimal = PermiteDecimal
                Frm_Monto.txt_filtro.Enabled = True
                Frm_Monto.Caso = "CANTIDAD_UBICACION"
                Frm_Monto.Label1.Text = Txt_CodUbicacion.Text
                Frm_Monto.txt_filtro.Text = FormatNumber(CantidadMax - (From Fila In Ubicaciones
                                        Select Fila.Field(Of Decimal)("Cantidad")).Sum(), IIf(PermiteDecimal = True, 2, 0))
                Frm_Monto.txt_filtro.TextAlign = HorizontalAlignment.Right
                Frm_Monto.CantidadMax = CantidadMax
                Frm_Monto.ExistenciaLote = ExistenciaUbicacion
                Frm_Monto.txt_filtro.SelectAll()
                Frm_Monto.txt_filtro.Focus()
            End If
        Else
            FrmMensaje_SoloAceptar.Show("Cantidad de Ubicaciones alcanzada", "Información de Sistema")
        End If

    End Sub
    ''' <summary>
    ''' Adds CantidadUbicacion to the location in Txt_CodUbicacion. Location codes stay unique in
    ''' the table, because an existing row is increased rather than a second row being added.
    ''' </summary>
    Public Sub AgregarNuevoUbicacion(CantidadUbicacion)
        Dim FilaSelect() As DataRow
        Dim Fila As DataRow

        FilaSelect = Ubicaciones.Select(String.Format("CodUbicacion='{0}'", Txt_CodUbicacion.Text))

        If FilaSelect.Length > 0 Then
            ' Example: an existing Cantidad of 2 plus 3 gives 5; with FactorUM 12, CantidadXUndMed
            ' grows by 36.
            FilaSelect.First().Item("Cantidad") += CantidadUbicacion
            FilaSelect.First().Item("CantidadXUndMed") += (CantidadUbicacion * FactorUM)
            Ubicaciones.AcceptChanges()
        Else

            Fila = Ubicaciones.NewRow()

            Select Case Caso
                Case "1"
                    Fila.Item("NumFactura") = NumFactura
                    Fila.Item("CodCaja") = ConfigCaja.CodCaja
                    Fila.Item("CodApertura") = CodApertura
                    ' NroLinea continues after the rows already in the target document's
                    ' UBICACIONES table. Btn_Confirmar renumbers it across that whole table
                    ' anyway.
                    Fila.Item("NroLinea") = Frm_Main.DatosFactura.Tables("UBICACIONES").Rows.Count + 1
                    ' NroLineaUbic numbers the rows within this table. Btn_Eliminar uses it to
                    ' find the row to remove and keeps it contiguous.
                    Fila.Item("NroLineaUbic") = Ubicaciones.Rows.Count + 1
                    Fila.Item("NroLineaFactura") = NLinea
                    ' A value of -1 is written here in every case.
                    Fila.Item("NroLineaDocBase") = -1
                    Fila.Item("CodArticulo") = CodArticulo
                    Fila.Item("CodUbicacion") = Txt_CodUbicacion.Text
                    Fila.Item("Cantidad") = CantidadUbicacion
                    Fila.Item("CantidadDevuelta") = 0
                    Fila.Item("Devuelto") = False
                    Fila.Item("CantidadXUndMed") = (CantidadUbicacion * FactorUM)
                    Fila.Item("CantidadXUndMedDevuelta") = 0
                Case "2"
                    Fila.Item("NumFactura") = NumFactura
                    Fila.Item("CodCaja") = ConfigCaja.CodCaja
                    Fila.Item("CodApertura") = CodApertura
                    Fila.Item("NroLinea") = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("UBICACIONES").Rows.Count + 1
                    Fila.Item("NroLineaUbic") = Ubicaciones.Rows.Count + 1
                    Fila.Item("NroLineaFactura") = NLinea
                    Fila.Item("NroLineaDocBase") = -1
                    Fila.Item("CodArticulo") = CodArticulo
                    Fila.Item("CodUbicacion") = Txt_CodUbicacion.Text
                    Fila.Item("Cantidad") = CantidadUbicacion
                    Fila.Item("CantidadDevuelta") = 0
                    Fila.Item("Devuelto") = False
                    Fila.Item("CantidadXUndMed") = (CantidadUbicacion * FactorUM)
                    Fila.Item("CantidadXUndMedDevuelta") = 0
                ' The debit note keeps its number in NumNota and the article line in
                ' NroLineaNotaDebito instead of the invoice columns.
                Case "3"
                    Fila.Item("NumNota") = NumFactura
                    Fila.Item("CodCaja") = ConfigCaja.CodCaja
                    Fila.Item("CodApertura") = CodApertura
                    Fila.Item("NroLinea") = Frm_NotaDebito.DatosNotaDebito.Tables("UBICACIONES").Rows.Count + 1
                    Fila.Item("NroLineaUbic") = Ubicaciones.Rows.Count + 1
                    Fila.Item("NroLineaNotaDebito") = NLinea
                    Fila.Item("NroLineaDocBase") = -1
                    Fila.Item("CodArticulo") = CodArticulo
                    Fila.Item("CodUbicacion") = Txt_CodUbicacion.Text
                    Fila.Item("Cantidad") = CantidadUbicacion
                    Fila.Item("CantidadDevuelta") = 0
                    Fila.Item("Devuelto") = False
                    Fila.Item("CantidadXUndMed") = (CantidadUbicacion * FactorUM)
                    Fila.Item("CantidadXUndMedDevuelta") = 0
            End Select

            Ubicaciones.Rows.Add(Fila)
            Ubicaciones.AcceptChanges()

            ' The box is cleared only when a new row is added; it keeps its text when an existing
            ' location is increased.
            Txt_CodUbicacion.Text = ""
        End If

    End Sub
    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            If Grd_Ubicaciones.Rows.Count = 0 Then Exit Sub
            Dim Indx As Integer = Grd_Ubicaciones.CurrentRow.Index
            ' Maps the current grid row back to its DataRow through NroLineaUbic. This works even
            ' when the grid is sorted differently from the table.
            Dim FilaSelect() As DataRow = Ubicaciones.Select(String.Format("NroLineaUbic = {0}", Grd_Ubicaciones.Rows(Indx).Cells("NroLineaUbic").Value))

            Ubicaciones.Rows.Remove(FilaSelect.First())
            Ubicaciones.AcceptChanges()

            ' Renumbers NroLineaUbic so it stays 1..n with no gaps. For example, rows 1, 2 and 3
            ' become 1 and 2 after row 2 is deleted.
            Dim Lineas As Integer = 0
            For Each Fila As DataRow In Ubicaciones.Rows
                If Not Fila.RowState = DataRowState.Deleted Then
                    Lineas = Lineas + 1
                    Fila.Item("NroLineaUbic") = Lineas
                End If
            Next

            Ubicaciones.AcceptChanges()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al eliminar: " & ex.Message, "Información del sistema")
        End Try
    End Sub
    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click
        ' A copy of the target document is taken before anything changes; the Catch block puts it
        ' back as the form's dataset.
        Dim Documento As New DataSet

        Select Case Caso
            Case "1"
                Documento = Frm_Main.DatosFactura.Copy()
            Case "2"
                Documento = Frm_NotaDeEntrega.DatosNotaEntrega.Copy()
            Case "3"
                Documento = Frm_NotaDebito.DatosNotaDebito.Copy()
        End Select


        Try
            Dim CantidadMaxima As Decimal = CantidadMax

            Dim TotalAsignadoUbicaciones As Decimal = (From Fila In Ubicaciones
                                        Select Fila.Field(Of Decimal)("Cantidad")).Sum()

            ' The split must match exactly. For example, 9 assigned out of 10 is rejected, and the
            ' form stays open.
            If CantidadMaxima <> TotalAsignadoUbicaciones Then
                MessageBox.Show(String.Format("Debe completar la cantidad ha asignar: {0}", FormatNumber(CantidadMax, IIf(PermiteDecimal = True, 2, 0))), "Información de Sistema", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Select Case Caso
                Case "1"

                    ' Removes this article line's earlier split from the document before the rows
                    ' are imported, so confirming again replaces the split instead of adding to
                    ' it. The delivery note matches on NroLineaFactura as well.
                    Dim FilasUbicacionesFactura() As DataRow = Frm_Main.DatosFactura.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", CodArticulo, NLinea))
                    For Each transaccion In FilasUbicacionesFactura
                        Frm_Main.DatosFactura.Tables("UBICACIONES").Rows.Remove(transaccion)
                    Next

                    Frm_Main.DatosFactura.AcceptChanges()

                    ' ImportRow copies each row into the document's table, so later edits here do
                    ' not reach the document.
                    For Each Fil As DataRow In Ubicaciones.Rows
                        Frm_Main.DatosFactura.Tables("UBICACIONES").ImportRow(Fil)
                    Next

                    Frm_Main.DatosFactura.AcceptChanges()

                    ' Renumbers NroLinea across the whole document table, including other
                    ' articles' rows. For example, if rows 1 and 2 belong to other lines, the two
                    ' imported rows become 3 and 4.
                    Dim Indx As Integer = 0
                    For Each Fila As DataRow In Frm_Main.DatosFactura.Tables("UBICACIONES").Rows
                        If Not Fila.RowState = DataRowState.Deleted Then
                            Indx = Indx + 1
                            Fila.Item("NroLinea") = Indx
                        End If
                    Next

                    Frm_Main.DatosFactura.AcceptChanges()

                Case "2"

                    Dim FilasUbicacionesFactura() As DataRow = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", CodArticulo, NLinea))
                    For Each transaccion In FilasUbicacionesFactura
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("UBICACIONES").Rows.Remove(transaccion)
                    Next

                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

                    For Each Fil As DataRow In Ubicaciones.Rows
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("UBICACIONES").ImportRow(Fil)
                    Next

                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

                    Dim Indx As Integer = 0
                    For Each Fila As DataRow In Frm_NotaDeEntrega.DatosNotaEntrega.Tables("UBICACIONES").Rows
                        If Not Fila.RowState = DataRowState.Deleted Then
                            Indx = Indx + 1
                            Fila.Item("NroLinea") = Indx
                        End If
                    Next

                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

                Case "3"

                    Dim FilasUbicacionesFactura() As DataRow = Frm_NotaDebito.DatosNotaDebito.Tables("UBICACIONES").Select(String.Format("CodArticulo='{0}' and NroLineaNotaDebito = {1}", CodArticulo, NLinea))
                    For Each transaccion In FilasUbicacionesFactura
                        Frm_NotaDebito.DatosNotaDebito.Tables("UBICACIONES").Rows.Remove(transaccion)
                    Next

                    Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

                    For Each Fil As DataRow In Ubicaciones.Rows
                        Frm_NotaDebito.DatosNotaDebito.Tables("UBICACIONES").ImportRow(Fil)
                    Next

                    Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

                    Dim Indx As Integer = 0
                    For Each Fila As DataRow In Frm_NotaDebito.DatosNotaDebito.Tables("UBICACIONES").Rows
                        If Not Fila.RowState = DataRowState.Deleted Then
                            Indx = Indx + 1
                            Fila.Item("NroLinea") = Indx
                        End If
                    Next

                    Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

            End Select

            Me.Close()
            Me.Dispose()

        Catch ex As Exception
            ' Puts back the snapshot taken before the edits, so a failure partway through the
            ' remove, import or renumber steps does not leave the document half updated.
            Select Case Caso
                Case "1"
                    Frm_Main.DatosFactura = Documento
                Case "2"
                    Frm_NotaDeEntrega.DatosNotaEntrega = Documento
                Case "3"
                    Frm_NotaDebito.DatosNotaDebito = Documento
            End Select
            MessageBox.Show("Error al confirmar: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Closes without writing anything to the target document; only Btn_Confirmar copies the rows
    ''' over.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click

        Me.Close()
        Me.Dispose()

    End Sub
End Class
