''' <summary>
''' Manages a list of named servers and their URLs, stored in an XML file beside the executable. The
''' form shows the list in a grid and edits one entry at a time through two text boxes. The servers
''' DataSet is loaded from the file on Load and bound to the grid. Every add, edit or delete goes
''' into that DataSet, and Save_Changes then writes the whole DataSet back to the file. The captions
''' of Btn_Nuevo and Btn_Modificar hold the current mode ("Nuevo"/"Modificar" for browsing,
''' "Cancelar" with "Guardar" for adding or with "Guardar Cambios" for editing), and every handler
''' checks those captions before it acts.
''' </summary>
Public Class Config_Servers

    ''' <summary>
    ''' Table 0 is the grid's data source, so a row added to or removed from this table shows up in
    ''' the grid without rebinding.
    ''' </summary>
    Dim servers As New DataSet

    ''' <summary>
    ''' If this file is missing it is created on Load, so ReadXml always has a file to read.
    ''' </summary>
    Protected config_file As String = My.Application.Info.DirectoryPath & "\config_file.xml"

    Private Sub Config_Servers_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' The boxes show whichever grid row is current; with no current row the access throws
            ' and the catch clears both boxes.
            Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
            Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
        Catch ex As Exception
            Me.Txt_Server.Text = ""
            Me.Txt_URL.Text = ""
        End Try
    End Sub

    Private Sub Config_Servers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The widths are set after DataSource is assigned, because the grid only has columns once
        ' it is bound to the table.
        Call FormatearGrid(Me.Tabla_Servers)

        Try
            If My.Computer.FileSystem.FileExists(config_file) = False Then
                ' Creating the file first means ReadXml cannot fail on a missing file; a malformed
                ' file still throws and its message is shown, leaving the grid unbound.
                Call Create_config_file()
            End If

            'READ XML 
            servers.ReadXml(config_file)

            'FILL SITES INFO TABLE
            Me.Tabla_Servers.DataSource = servers.Tables(0)
            Me.Tabla_Servers.Columns.Item(0).Width = 95
            Me.Tabla_Servers.Columns.Item(1).Width = 255
            ' Column 1 is set to fill, so it takes whatever width is left after the 95-pixel
            ' server column.
            Me.Tabla_Servers.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try

    End Sub

    Private Sub Tabla_Servers_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Tabla_Servers.CellClick
        Try
            ' The values come from CurrentRow and not from e.RowIndex, so clicking a header still
            ' shows the selected row.
            Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
            Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
        Catch ex As Exception
            Me.Txt_Server.Text = ""
            Me.Txt_URL.Text = ""
        End Try
    End Sub

    Private Sub Btn_Nuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Nuevo.Click
        Try
            ' The same button switches between two actions based on its caption: "Nuevo" enters
            ' add mode with empty, editable boxes, and "Cancelar" leaves add or edit mode.
            If Me.Btn_Nuevo.Text = "Nuevo" Then
                Me.Txt_Server.ReadOnly = False
                Me.Txt_URL.ReadOnly = False
                Me.Txt_Server.Text = ""
                Me.Txt_URL.Text = ""
                Me.Txt_Server.Focus()
                Me.Btn_Modificar.Text = "Guardar"
                Me.Btn_Nuevo.Text = "Cancelar"
                Me.Btn_Eliminar.Enabled = False
            ElseIf Me.Btn_Nuevo.Text = "Cancelar" Then
                Me.Txt_Server.ReadOnly = True
                Me.Txt_URL.ReadOnly = True
                Me.Txt_Server.Text = ""
                Me.Txt_URL.Text = ""
                Me.Tabla_Servers.Focus()
                Me.Btn_Modificar.Text = "Modificar"
                Me.Btn_Nuevo.Text = "Nuevo"
                Me.Btn_Eliminar.Enabled = True
                ' The boxes are cleared first and then reloaded from the current row; if there is
                ' no current row the exception is reported, but by then the captions are already
                ' restored.
                Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
                Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try
        ' This runs after either branch and also after an error, because it sits outside the Try.
        Me.Label1.ForeColor = Color.DarkBlue
        Me.Label2.ForeColor = Color.DarkBlue
    End Sub

    Private Sub Txt_Server_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Server.GotFocus
        Call FocoTexto(Me.Txt_Server, 1)
    End Sub

    Private Sub Txt_Server_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Server.KeyDown
        ' Escape only acts while Btn_Nuevo reads "Cancelar", which means add or edit mode, and it
        ' does the same steps as the Cancelar click.
        If Me.Btn_Nuevo.Text = "Cancelar" And e.KeyCode = Keys.Escape Then
            Me.Txt_Server.ReadOnly = True
            Me.Txt_URL.ReadOnly = True
            Me.Txt_Server.Text = ""
            Me.Txt_URL.Text = ""
            Me.Tabla_Servers.Focus()
            Me.Btn_Modificar.Text = "Modificar"
            Me.Btn_Nuevo.Text = "Nuevo"
            Me.Btn_Eliminar.Enabled = True
            Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
            Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
        End If
    End Sub

    Private Sub Txt_URL_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_URL.GotFocus
        Call FocoTexto(Me.Txt_URL, 1)
    End Sub

    Private Sub Txt_URL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_URL.KeyDown
        If Me.Btn_Nuevo.Text = "Cancelar" And e.KeyCode = Keys.Escape Then
            Me.Txt_Server.ReadOnly = True
            Me.Txt_URL.ReadOnly = True
            Me.Txt_Server.Text = ""
            Me.Txt_URL.Text = ""
            Me.Tabla_Servers.Focus()
            Me.Btn_Modificar.Text = "Modificar"
            Me.Btn_Nuevo.Text = "Nuevo"
            Me.Btn_Eliminar.Enabled = True
            Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
            Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
        End If
    End Sub

    Private Sub Btn_Modificar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Modificar.Click
        ' Both fields are checked before the mode is looked at, so even entering edit mode is
        ' refused when a box is empty.
        If Me.Txt_Server.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe introducir el nombre del servidor", "Informacion del Sistema")
        ElseIf Me.Txt_URL.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe introducir la url del servidor", "Informacion del Sistema")
        Else
            Try
                ' Add mode is recognised by both captions together. Rows.Add fills the columns in
                ' order, server name into column 0 and URL into column 1.
                If Me.Btn_Modificar.Text = "Guardar" And Me.Btn_Nuevo.Text = "Cancelar" Then
                    servers.Tables(0).Rows.Add(Me.Txt_Server.Text, Me.Txt_URL.Text)
                    Me.Txt_Server.ReadOnly = True
                    Me.Txt_URL.ReadOnly = True
                    Me.Txt_Server.Text = ""
                    Me.Txt_URL.Text = ""
                    Me.Tabla_Servers.Focus()
                    Me.Btn_Modificar.Text = "Modificar"
                    Me.Btn_Nuevo.Text = "Nuevo"
                    Me.Btn_Eliminar.Enabled = True
                    ' After adding a row, the boxes reload from whichever row the grid has as
                    ' current, which need not be the new one.
                    Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
                    Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
                ElseIf Me.Btn_Modificar.Text = "Modificar" Then
                    Me.Txt_Server.ReadOnly = False
                    Me.Txt_URL.ReadOnly = False
                    Me.Txt_Server.Focus()
                    ' This branch only unlocks the boxes; Save_Changes below still runs and
                    ' rewrites the file with unchanged data.
                    Me.Btn_Modificar.Text = "Guardar Cambios"
                    Me.Btn_Nuevo.Text = "Cancelar"
                    Me.Btn_Eliminar.Enabled = False
                ElseIf Me.Btn_Modificar.Text = "Guardar Cambios" Then
                    ' The DataTable row is taken from the grid row's bound item, so it stays the
                    ' right row whatever order the grid shows.
                    Dim fila As DataRow = CType(Me.Tabla_Servers.CurrentRow.DataBoundItem, DataRowView).Row
                    fila.Item(0) = Me.Txt_Server.Text
                    fila.Item(1) = Me.Txt_URL.Text
                    Me.Txt_Server.ReadOnly = True
                    Me.Txt_URL.ReadOnly = True
                    Me.Txt_Server.Text = ""
                    Me.Txt_URL.Text = ""
                    Me.Tabla_Servers.Focus()
                    Me.Btn_Modificar.Text = "Modificar"
                    Me.Btn_Nuevo.Text = "Nuevo"
                    Me.Btn_Eliminar.Enabled = True
                    Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
                    Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
                End If

                ' The file is saved after any branch, and a write failure lands in the same catch
                ' as a row error.
                Call Save_Changes()
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
            End Try
        End If
    End Sub

    Private Sub Btn_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Eliminar.Click
        Try
            ' RowCount is counted on the grid, so with exactly one row deletion is refused, and
            ' with zero rows nothing happens.
            If Me.Tabla_Servers.RowCount > 1 Then
                ' The row is removed through its bound DataRowView, so the right table row goes
                ' even when the grid is sorted.
                servers.Tables(0).Rows.Remove(CType(Me.Tabla_Servers.CurrentRow.DataBoundItem, DataRowView).Row)
                Me.Txt_Server.Text = ""
                Me.Txt_URL.Text = ""
                Me.Tabla_Servers.Focus()
                Me.Btn_Modificar.Text = "Modificar"
                Me.Btn_Nuevo.Text = "Nuevo"
                Me.Btn_Eliminar.Enabled = True
                ' The boxes reload from the row the grid makes current after the removal.
                Me.Txt_Server.Text = Me.Tabla_Servers.Item(0, Me.Tabla_Servers.CurrentRow.Index).Value
                Me.Txt_URL.Text = Me.Tabla_Servers.Item(1, Me.Tabla_Servers.CurrentRow.Index).Value
                Call Save_Changes()
            ElseIf Me.Tabla_Servers.RowCount = 1 Then
                FrmMensaje_SoloAceptar.Show(msg_cannot_erase_all, "Informacion del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try
    End Sub

    Private Sub Save_Changes()
        ' EndEdit commits any cell edit still open in the grid before AcceptChanges marks every
        ' row unchanged. Without it, a value being typed into a cell would be left out of the
        ' file.
        ValidateChildren()
        Tabla_Servers.EndEdit()
        servers.AcceptChanges()
        ' The whole file is replaced. Because no schema is written, the next ReadXml infers the
        ' table from the elements.
        servers.WriteXml(config_file)
    End Sub
    Private Sub Txt_Server_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Server.KeyPress
        ' Enter in the server box moves focus to the URL box, and Handled stops the key from
        ' reaching the text box.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            e.Handled = True
            Me.Txt_URL.Focus()
        End If
    End Sub

    Private Sub Txt_URL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_URL.KeyPress
        ' Enter saves only in add mode; in edit mode ("Guardar Cambios") Enter in the URL box does
        ' nothing special.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) And Me.Btn_Modificar.Text = "Guardar" Then
            e.Handled = True
            Me.Btn_Modificar.PerformClick()
        End If
    End Sub

    Private Sub Txt_Server_LostFocus(sender As Object, e As EventArgs) Handles Txt_Server.LostFocus
        ' GotFocus calls FocoTexto with 1 and LostFocus calls it with 2, and each text box has
        ' this same pair of handlers.
        Call FocoTexto(Me.Txt_Server, 2)
    End Sub

    Private Sub Txt_URL_LostFocus(sender As Object, e As EventArgs) Handles Txt_URL.LostFocus
        Call FocoTexto(Me.Txt_URL, 2)
    End Sub
End Class
