''' <summary>
''' Lets the user tick withholding codes of one kind, "ISLR" or "RRMM" as chosen by Caso, and writes
''' the ticked set back into Frm_Clientes.DatosRetencionesCliente. Load fetches every code of that
''' kind from Ws, pre-ticks the codes the client table already holds, and binds the grid to the
''' fetched table. Typing in Txt_Filtro rebinds the grid to a filtered DataView over those same
''' rows. Accepting removes every client row of that kind and adds one row per ticked code,
''' restoring a snapshot if anything throws. Caso and TipoContribuyente must be set before the form
''' loads, because Load reads them.
''' </summary>
Public Class Frm_ClienteSelectorRetenciones
    ''' <summary>
    ''' Holds the fetched codes; the grid, the filter and Btn_Aceptar all work on its first table,
    ''' so a tick made through a filtered view lands on the same DataRow that Accept later reads.
    ''' </summary>
    Dim DatosBusqueda As New DataSet
    ''' <summary>
    ''' Only "ISLR" and "RRMM" are handled; any other value leaves the grid unbound, and Accept then
    ''' exits at its row-count check.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Sent to the service only in the ISLR case; the RRMM fetch passes an empty string instead.
    ''' </summary>
    Public TipoContribuyente As String = ""
    Dim loaded As Boolean = False

    Private Sub Frm_ClienteSelectorRetenciones_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' F2 goes through PerformClick so the accept logic stays in Btn_Aceptar_Click
                ' alone.
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Me.Close()
        End Select

        ' Holding Ctrl and Alt together with any key moves focus into the grid.
        If e.Control And e.Alt Then
            Grd_Busqueda.Focus()
            Grd_Busqueda.Select()
        End If
    End Sub

    Private Sub Frm_ClienteSelectorRetenciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Timer1_Tick stops the timer on its first tick, so the focus move to Txt_Filtro happens
        ' once, about 100 ms after loading.
        Timer1.Enabled = True
        Timer1.Interval = 100 'ajusta este valor a tu preferencia
        Timer1.Start()
        FormatearGrid(Me.Grd_Busqueda)
        loaded = True

        Select Case Caso
            Case "ISLR"
                ' For ISLR the fetched list is narrowed by TipoContribuyente.
                DatosBusqueda = Ws.GetRetencionAllByTipoRet("ISLR", TipoContribuyente)

                ' The codes of this kind that the client already has, read from the other form's
                ' shared dataset.
                Dim codigosEnCompra As List(Of String) =
                Frm_Clientes.DatosRetencionesCliente.Tables(0).AsEnumerable() _
                .Where(Function(row) row.Field(Of String)("Tipo") = "ISLR") _
                .Select(Function(row) row.Field(Of String)("CodRetencion")) _
                .ToList()

                ' Pre-ticks fetched rows whose code the client already holds. For example, if the
                ' client has ISLR codes A and B and the fetch returns A and C, only A is ticked; B
                ' cannot appear in the grid, so Accept drops it from the client table.
                Dim filasISLR = DatosBusqueda.Tables(0).AsEnumerable() _
                .Where(Function(row) codigosEnCompra.Contains(row.Field(Of String)("CodRetencion"))) _
                .Select(Function(row) row)
                For Each fila As DataRow In filasISLR
                    fila.SetField("Checked", True)
                Next
                ' Commits the pre-ticks so the loaded state counts as unchanged data.
                DatosBusqueda.AcceptChanges()
                ' Binding has to come before DarFormato, which looks up columns by name, and those
                ' columns exist only once the table is bound.
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()
            Case "RRMM"
                DatosBusqueda = Ws.GetRetencionAllByTipoRet("RRMM", "")

                Dim codigosEnCompra As List(Of String) =
                Frm_Clientes.DatosRetencionesCliente.Tables(0).AsEnumerable() _
            .Where(Function(row) row.Field(Of String)("Tipo") = "RRMM") _
            .Select(Function(row) row.Field(Of String)("CodRetencion")) _
            .ToList()

                Dim filasRRMM = DatosBusqueda.Tables(0).AsEnumerable() _
            .Where(Function(row) codigosEnCompra.Contains(row.Field(Of String)("CodRetencion"))) _
            .Select(Function(row) row)
                For Each fila As DataRow In filasRRMM
                    fila.SetField("Checked", True)
                Next
                DatosBusqueda.AcceptChanges()
                Grd_Busqueda.DataSource = DatosBusqueda.Tables(0)
                DarFormato()
        End Select

        ' Leaves no row highlighted when the form first opens.
        Grd_Busqueda.ClearSelection()
    End Sub

    ''' <summary>
    ''' Hides and locks every column, then shows only the ones wanted; Checked is the only editable
    ''' column. The RRMM branch keeps BaseMinima, Sustraendo and PorcBaseImponible hidden even
    ''' though it still sets their headers and formats.
    ''' </summary>
    Private Sub DarFormato()
        Select Case Caso
            Case "ISLR"
                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                    Grd_Busqueda.Columns(i).ReadOnly = True
                Next

                Grd_Busqueda.Columns("Checked").ReadOnly = False
                Grd_Busqueda.Columns("Checked").Visible = True
                Grd_Busqueda.Columns("CodRetencion").Visible = True
                Grd_Busqueda.Columns("Nombre").Visible = True
                Grd_Busqueda.Columns("Tipo").Visible = True
                Grd_Busqueda.Columns("Porcentaje").Visible = True
                Grd_Busqueda.Columns("BaseMinima").Visible = True
                Grd_Busqueda.Columns("Sustraendo").Visible = True
                Grd_Busqueda.Columns("PorcBaseImponible").Visible = True

                Grd_Busqueda.Columns("Checked").HeaderText = "Sel."
                Grd_Busqueda.Columns("CodRetencion").HeaderText = "Código"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Tipo").HeaderText = "Tipo"
                Grd_Busqueda.Columns("TipoContribuyente").HeaderText = "Tipo Contribuyente"
                Grd_Busqueda.Columns("Porcentaje").HeaderText = "% Ret."
                Grd_Busqueda.Columns("BaseMinima").HeaderText = "Base Minima"
                Grd_Busqueda.Columns("Sustraendo").HeaderText = "Sustraendo"
                Grd_Busqueda.Columns("PorcBaseImponible").HeaderText = "% Base Imponible"

                ' BaseMinima and Sustraendo are shown as currency ("C2") under VenezuelaFormat;
                ' the percentage columns use plain two-decimal numbers.
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.FormatProvider = VenezuelaFormat
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.FormatProvider = VenezuelaFormat
                Grd_Busqueda.Columns("Porcentaje").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("PorcBaseImponible").DefaultCellStyle.Format = "N2"

                Grd_Busqueda.Columns("Porcentaje").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("PorcBaseImponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Grd_Busqueda.Columns("Checked").Width = 60
                Grd_Busqueda.Columns("CodRetencion").Width = 70
                Grd_Busqueda.Columns("Porcentaje").Width = 60
                Grd_Busqueda.Columns("Tipo").Width = 60

                ' Nombre takes whatever width the fixed-width columns leave over.
                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Case "RRMM"
                For i = 0 To Grd_Busqueda.ColumnCount - 1
                    Grd_Busqueda.Columns(i).Visible = False
                    Grd_Busqueda.Columns(i).ReadOnly = True
                Next

                Grd_Busqueda.Columns("Checked").ReadOnly = False
                Grd_Busqueda.Columns("Checked").Visible = True
                Grd_Busqueda.Columns("CodRetencion").Visible = True
                Grd_Busqueda.Columns("Nombre").Visible = True
                Grd_Busqueda.Columns("Tipo").Visible = True
                Grd_Busqueda.Columns("Porcentaje").Visible = True

                Grd_Busqueda.Columns("Checked").HeaderText = "Sel."
                Grd_Busqueda.Columns("CodRetencion").HeaderText = "Código"
                Grd_Busqueda.Columns("Nombre").HeaderText = "Descripción"
                Grd_Busqueda.Columns("Tipo").HeaderText = "Tipo"
                Grd_Busqueda.Columns("TipoContribuyente").HeaderText = "Tipo Contribuyente"
                Grd_Busqueda.Columns("Porcentaje").HeaderText = "% Ret."
                Grd_Busqueda.Columns("BaseMinima").HeaderText = "Base Minima"
                Grd_Busqueda.Columns("Sustraendo").HeaderText = "Sustraendo"
                Grd_Busqueda.Columns("PorcBaseImponible").HeaderText = "% Base Imponible"

                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.FormatProvider = VenezuelaFormat
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.FormatProvider = VenezuelaFormat
                Grd_Busqueda.Columns("Porcentaje").DefaultCellStyle.Format = "N2"
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.Format = "C2"
                Grd_Busqueda.Columns("PorcBaseImponible").DefaultCellStyle.Format = "N2"

                Grd_Busqueda.Columns("Porcentaje").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("BaseMinima").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("Sustraendo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                Grd_Busqueda.Columns("PorcBaseImponible").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Grd_Busqueda.Columns("Checked").Width = 60
                Grd_Busqueda.Columns("CodRetencion").Width = 70
                Grd_Busqueda.Columns("Porcentaje").Width = 60
                Grd_Busqueda.Columns("Tipo").Width = 60

                Grd_Busqueda.Columns("Nombre").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End Select
    End Sub

    Private Sub Txt_Filtro_TextChanged(sender As Object, e As EventArgs) Handles Txt_Filtro.TextChanged
        ' Skips filtering before any data is loaded or when the fetch returned no rows, so
        ' Tables(0) is never read on an empty DataSet.
        If DatosBusqueda.Tables.Count > 0 Then
            If DatosBusqueda.Tables(0).Rows.Count > 0 Then
                Buscar()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid to a DataView whose RowFilter matches the typed text anywhere in the code
    ''' or the name. Rows hidden by the filter keep their ticks, because the view wraps the same
    ''' DataRows.
    ''' </summary>
    Private Sub Buscar()
        Try
            Dim dv As New DataView
            Dim FiltroColunas As String = String.Empty
            dv.Table = DatosBusqueda.Tables(0)

            Dim texto = Txt_Filtro.Text
            ' Text is passed to EscapeLikeValueWildcards only when it holds one of these
            ' characters; any other text goes into the filter unchanged.
            If texto.Contains("*") Or
               texto.Contains("%") Or
               texto.Contains("[") Or
               texto.Contains("]") Or
               texto.Contains("'") Then
                texto = EscapeLikeValueWildcards(texto)
            End If

            ' Typing IVA gives "CodRetencion LIKE '%IVA%' or Nombre LIKE '%IVA%'"; an empty box
            ' gives '%%', which lets every row with a value through.
            FiltroColunas = "CodRetencion LIKE '%" & texto & "%' or Nombre LIKE '%" & texto & "%'"

            dv.RowFilter = FiltroColunas

            Grd_Busqueda.DataSource = dv
            Grd_Busqueda.Update()

        Catch ex As Exception
            ' Errors raised while building or applying the filter are shown in a message box, not
            ' passed on to the caller.
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub

    Private Sub Grd_Busqueda_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles Grd_Busqueda.CurrentCellDirtyStateChanged
        ' Commits a checkbox click at once, so the tick reaches the DataRow right away and does
        ' not wait for the cell to leave edit mode; Accept and the header toggle both read the
        ' committed value.
        If Grd_Busqueda.IsCurrentCellDirty Then
            Grd_Busqueda.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub Grd_Busqueda_ColumnHeaderMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles Grd_Busqueda.ColumnHeaderMouseDoubleClick
        ' Double-clicking the Checked header toggles only the rows the grid currently shows. If
        ' all of them are ticked, all are cleared; otherwise all are ticked. For example, with 3
        ' rows showing and 2 ticked, the first double-click ticks all three and a second one
        ' clears them.
        If Grd_Busqueda.Columns(e.ColumnIndex).Name = "Checked" Then
            Dim gridRows = Grd_Busqueda.Rows.OfType(Of DataGridViewRow)() _
                                .Select(Function(Row) Row).ToArray()

            If gridRows.All(Function(c) c.Cells("Checked").Value = True) Then
                For Each Fila As DataGridViewRow In gridRows
                    Fila.Cells("Checked").Value = False
                Next
            Else
                For Each Fila As DataGridViewRow In gridRows
                    Fila.Cells("Checked").Value = True
                Next
            End If

            'Actualizar fila seleccionada
            If sender.CurrentCell Is Nothing Then
                ' No current cell to refresh.
            ElseIf sender.CurrentCell.ColumnIndex = 0 Then
                ' Moving the current cell one column away and back makes the grid redraw the
                ' current row with its new value. At the first column it steps right and back; at
                ' the last column it steps left and back.
                sender.CurrentCell = sender(sender.CurrentCell.ColumnIndex + 1, sender.CurrentCell.RowIndex)
                sender.CurrentCell = sender(sender.CurrentCell.ColumnIndex - 1, sender.CurrentCell.RowIndex)
            ElseIf sender.CurrentCell.ColumnIndex = sender.Columns.Count - 1 Then
                sender.CurrentCell = sender(sender.CurrentCell.ColumnIndex - 1, sender.CurrentCell.RowIndex)
                sender.CurrentCell = sender(sender.CurrentCell.ColumnIndex + 1, sender.CurrentCell.RowIndex)
            Else
                sender.CurrentCell = sender(sender.CurrentCell.ColumnIndex + 1, sender.CurrentCell.RowIndex)
                sender.CurrentCell = sender(sender.CurrentCell.ColumnIndex - 1, sender.CurrentCell.RowIndex)
            End If

            Grd_Busqueda.Refresh()
            Grd_Busqueda.Update()
            Txt_Filtro.Select()
            Grd_Busqueda.Select()
        End If
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' When the filter hides every row, Accept does nothing, even if some codes are ticked.
        If Grd_Busqueda.RowCount = 0 Then Exit Sub

        Dim DatosCopia As New DataSet
        ' Snapshot of the client table, restored if the rebuild below throws.
        DatosCopia = Frm_Clientes.DatosRetencionesCliente.Copy

        Select Case Caso
            Case "ISLR"
                Try
                    Dim DrArray As DataRow()
                    ' Every client row of this kind is removed first, so the ticked set fully
                    ' replaces it. AcceptChanges then commits the whole shared dataset, including
                    ' changes made elsewhere.
                    DrArray = Frm_Clientes.DatosRetencionesCliente.Tables(0).Select(String.Format("Tipo = '{0}'", "ISLR"))

                    For Each dr As DataRow In DrArray
                        Frm_Clientes.DatosRetencionesCliente.Tables(0).Rows.Remove(dr)
                    Next
                    Frm_Clientes.DatosRetencionesCliente.AcceptChanges()


                    ' All rows of the loaded table are read, so a code ticked earlier but
                    ' hidden by the filter is still re-added after the removal above.
                    Dim gridRows = DatosBusqueda.Tables(0).AsEnumerable() _
                                        .Where(Function(Row) Row("Checked") = True) _
                                        .Select(Function(Row) Row).ToArray()

                    ' Each ticked code becomes a new client row with an empty CodCliente; the
                    ' other fields are copied from the fetched row.
                    For Each FilaSel As DataRow In gridRows
                        Dim _Tabla_Detalle As DataRow
                        _Tabla_Detalle = Frm_Clientes.DatosRetencionesCliente.Tables(0).NewRow
                        _Tabla_Detalle("CodCliente") = ""
                        _Tabla_Detalle("CodRetencion") = FilaSel("CodRetencion")
                        _Tabla_Detalle("Nombre") = FilaSel("Nombre")
                        _Tabla_Detalle("Tipo") = FilaSel("Tipo")
                        _Tabla_Detalle("TipoContribuyente") = FilaSel("TipoContribuyente")
                        _Tabla_Detalle("Porcentaje") = FilaSel("Porcentaje")
                        _Tabla_Detalle("BaseMinima") = FilaSel("BaseMinima")
                        _Tabla_Detalle("Sustraendo") = FilaSel("Sustraendo")
                        _Tabla_Detalle("PorcBaseImponible") = FilaSel("PorcBaseImponible")
                        Frm_Clientes.DatosRetencionesCliente.Tables(0).Rows.Add(_Tabla_Detalle)
                    Next
                Catch ex As Exception
                    ' On any failure the whole dataset is swapped for the snapshot, so the client
                    ' table is either fully rebuilt or left as it was. No message is shown.
                    Frm_Clientes.DatosRetencionesCliente = DatosCopia.Copy
                End Try
            Case "RRMM"
                Try
                    Dim DrArray As DataRow()
                    ' Same rebuild as the ISLR case, limited to RRMM rows, so ISLR rows in the
                    ' client table are not touched.
                    DrArray = Frm_Clientes.DatosRetencionesCliente.Tables(0).Select(String.Format("Tipo = '{0}'", "RRMM"))

                    For Each dr As DataRow In DrArray
                        Frm_Clientes.DatosRetencionesCliente.Tables(0).Rows.Remove(dr)
                    Next
                    Frm_Clientes.DatosRetencionesCliente.AcceptChanges()

                    Dim gridRows = DatosBusqueda.Tables(0).AsEnumerable() _
                                        .Where(Function(Row) Row("Checked") = True) _
                                        .Select(Function(Row) Row).ToArray()

                    For Each FilaSel As DataRow In gridRows
                        Dim _Tabla_Detalle As DataRow
                        _Tabla_Detalle = Frm_Clientes.DatosRetencionesCliente.Tables(0).NewRow
                        _Tabla_Detalle("CodCliente") = ""
                        _Tabla_Detalle("CodRetencion") = FilaSel("CodRetencion")
                        _Tabla_Detalle("Nombre") = FilaSel("Nombre")
                        _Tabla_Detalle("Tipo") = FilaSel("Tipo")
                        _Tabla_Detalle("TipoContribuyente") = FilaSel("TipoContribuyente")
                        _Tabla_Detalle("Porcentaje") = FilaSel("Porcentaje")
                        _Tabla_Detalle("BaseMinima") = FilaSel("BaseMinima")
                        _Tabla_Detalle("Sustraendo") = FilaSel("Sustraendo")
                        _Tabla_Detalle("PorcBaseImponible") = FilaSel("PorcBaseImponible")
                        Frm_Clientes.DatosRetencionesCliente.Tables(0).Rows.Add(_Tabla_Detalle)
                    Next
                Catch ex As Exception
                    Frm_Clientes.DatosRetencionesCliente = DatosCopia.Copy
                End Try
        End Select

        ' The form closes whether or not the rebuild succeeded.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Leaves the client table untouched, since only Btn_Aceptar_Click writes to it.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Detener el temporizador después de la primera ejecución
        Timer1.Stop()

        ' Runs after the form is on screen, so focus reliably ends up in the filter box.
        Me.Select()
        Me.Txt_Filtro.Focus()
    End Sub
End Class
