''' <summary>
''' Lets the user pick a unit of measure from one unit group in a modal dialog and returns the
''' chosen unit's row together with the price list to use with it. Show builds a fresh form, passes
''' in the group, the current unit and the current price list, and blocks on ShowDialog. On load,
''' the combo is filled with the group's units from Ws and the sale price lists are fetched.
''' Accepting stores the chosen row and the resolved list code in Shared fields and sets IdBoton to
''' 1, so Show copies them into its ByRef arguments and returns 1. Cancelling returns 0 and leaves
''' the arguments unchanged.
''' </summary>
Public Class Frm_UndMedAltSelect2
    Private Shared FormularioUndMed As Frm_UndMedAltSelect2
    Private Shared DrUndMed As DataRow
    Private Shared IdBoton As Integer
    Public GrpUndMedActual As String = ""
    Public UndMedActual As String = ""
    Public UndMed_Default As String = ""
    Public Cod_ListaPrecioActual As String = ""
    Public Shared Autorizado As Boolean
    Private Ds_UndMed As New DataSet
    Private Shared Cod_ListaP As String = ""
    Private ds_listaP As New DataSet
    Public Function Show(ByVal GrpUndMed As String, ByVal UM As String,
                         ByRef DtrUndM As DataRow, ByVal UM_Default As String,
                         ByRef CodLista As String) As Integer
        FormularioUndMed = New Frm_UndMedAltSelect2
        FormularioUndMed.GrpUndMedActual = GrpUndMed
        FormularioUndMed.UndMedActual = UM

        FormularioUndMed.UndMed_Default = UM_Default
        FormularioUndMed.Cod_ListaPrecioActual = CodLista

        FormularioUndMed.StartPosition = FormStartPosition.CenterScreen
        FormularioUndMed.TopMost = True
        FormularioUndMed.Cbo_UndMed.Focus()
        ' IdBoton is Shared and outlives earlier dialogs, so it is reset here so that closing the
        ' window any other way also counts as a cancel.
        IdBoton = 0
        FormularioUndMed.ShowDialog()
        ' CodLista is both input and output: it arrives as the fallback list and is overwritten
        ' only on accept.
        If IdBoton = 1 Then
            DtrUndM = DrUndMed
            CodLista = Cod_ListaP
        End If
        ' Guardar and cancel close and dispose the form, which ends ShowDialog and returns here.
        Return IdBoton
    End Function

    Private Sub Frm_UndMedAltSelect2_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_UndMedAltSelect2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' Timer2 fires once after 100 ms so the combo gets focus after the form has finished
        ' showing.
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()
        LlenarCombo()

        '''''''''''Listas de precio
        ds_listaP = Ws.GetListasDePrecioVenta()
    End Sub
    Private Sub LlenarCombo()
        Try
            ' On any error the combo stays empty, the error is shown, and accepting is then refused.
            Ds_UndMed = Ws.GetUnidadesMedidaByGrupoUM(GrpUndMedActual)
            Cbo_UndMed.DataSource = Ds_UndMed.Tables(0)
            Cbo_UndMed.DisplayMember = Trim(Ds_UndMed.Tables(0).Columns("NombreUndMedida").ColumnName.ToString)
            Cbo_UndMed.ValueMember = Trim(Ds_UndMed.Tables(0).Columns("Id_UndMd").ColumnName.ToString)
            Cbo_UndMed.DropDownStyle = ComboBoxStyle.DropDownList
            ' This preselects the unit the caller is currently using.
            Cbo_UndMed.SelectedValue = UndMedActual
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try

    End Sub

    Private Sub Cbo_UndMed_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cbo_UndMed.SelectionChangeCommitted

        If ConfigPOS.VincularListaPreciaUndMed Then
            ' This finds the data row behind the committed selection by matching its Id_UndMd to
            ' the combo's value.
            Dim fhs = Ds_UndMed.Tables(0).AsEnumerable.Where(Function(f) f.Field(Of String)("Id_UndMd") = Cbo_UndMed.SelectedValue.ToString).FirstOrDefault()
            ' The choice is rejected only when the unit names a real list that is not among the
            ' sale lists. For example, a unit with CodListaPrecio "3" is rejected when the sale
            ' lists hold only "1" and "2". An empty code or "-1" means the unit has no linked list
            ' and passes.
            If Not String.IsNullOrEmpty(fhs("CodListaPrecio")) AndAlso Not (fhs("CodListaPrecio") = "-1") AndAlso
                    ds_listaP.Tables(0).AsEnumerable.Where(Function(f) f.Field(Of String)("CodigoListaPrecio") = fhs("CodListaPrecio")).Count = 0 Then
                MensajeLocal("La lista de precios relacionada a la unidad de medida seleccionada no esta marcada para la venta")
                ' The rejected choice is undone by returning the combo to the caller's unit.
                Cbo_UndMed.SelectedValue = UndMedActual
            Else

            End If
        Else

        End If

    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If ValidarAceptar() = "0" Then
            Guardar()
        Else
            MensajeLocal("Debe seleccionar una lista de precio")
        End If

    End Sub

    ''' <summary>
    ''' This returns the string "0" when a unit is showing in the combo and "1" otherwise.
    ''' </summary>
    Private Function ValidarAceptar() As String
        If Cbo_UndMed.Text <> "" Then
            Return "0"
        Else
            Return "1"
        End If
    End Function

    Private Sub Guardar()
        Dim FilaUndMed = Ds_UndMed.Tables(0).AsEnumerable.Where(Function(f) f.Field(Of String)("Id_UndMd") = Cbo_UndMed.SelectedValue.ToString).ToArray
        If FilaUndMed.Length > 0 Then
            DrUndMed = FilaUndMed.First
        Else
            FrmMensaje_SoloAceptar.Show("Seleccione una unidad de medida", "Información del Sistema")
            Exit Sub
        End If

        ' The unit's own list wins only when linking is enabled and the unit's code is neither
        ' empty nor "-1". Otherwise the caller's current list is kept. For example, with linking
        ' on, a code of "-1" and a current list of "2", the result is "2".
        If ConfigPOS.VincularListaPreciaUndMed Then
            If (String.IsNullOrEmpty(FilaUndMed.First.Item("CodListaPrecio")) OrElse (FilaUndMed.First.Item("CodListaPrecio") = "-1")) Then
                Cod_ListaP = Cod_ListaPrecioActual
            Else
                Cod_ListaP = FilaUndMed.First.Item("CodListaPrecio")
            End If
        Else
            Cod_ListaP = Cod_ListaPrecioActual
        End If

        ' Show reads this value after ShowDialog returns and copies the results out only when it
        ' is 1.
        IdBoton = 1
        FormularioUndMed.Close()
        FormularioUndMed.Dispose()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        IdBoton = 0
        FormularioUndMed.Close()
        FormularioUndMed.Dispose()
    End Sub
    'Aca se imprimiran todos los mensajes
    Friend Sub MensajeLocal(ByVal Mensaje As String, Optional ByVal Tipo As Integer = 1)
        Select Case Tipo
            Case 1
                'Mensaje Rojo del fondo
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Drawing.Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Drawing.Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()
            Case 2
                'Mensaje Verde del fondo
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Drawing.Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Drawing.Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select

    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' The banner is hidden on the first tick only, because the timer is stopped right after.
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        Me.Select()
        Cbo_UndMed.Focus()
    End Sub
End Class
