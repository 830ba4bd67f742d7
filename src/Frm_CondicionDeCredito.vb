''' <summary>
''' Shows a modal picker for a credit condition, loaded from Globales.Ws, and returns which button
''' closed it. Show resets the shared IdBoton, displays a new instance modally and returns IdBoton
''' after ShowDialog ends: Guardar sets it to 1, and cancelling or closing leaves it at 0. Accepting
''' writes the chosen code, its description and its credit days into the default Frm_Pago instance,
''' then disposes the dialog. F2 and Escape trigger accept and cancel, and MensajeLocal shows a
''' colored banner that Timer1 hides.
''' </summary>
Public Class Frm_CondicionDeCredito
    Private Shared FormularioCondicionDeCredito As Frm_CondicionDeCredito
    Private Shared IdBoton As Integer
    Public Caso As String = ""


    Public Overloads Function Show(Caso As String) As Integer

        ' Each call builds a fresh instance kept in the shared FormularioCondicionDeCredito, so
        ' the button handlers can dispose the one being shown.
        IdBoton = 0
        FormularioCondicionDeCredito = New Frm_CondicionDeCredito
        FormularioCondicionDeCredito.Caso = Caso
        FormularioCondicionDeCredito.StartPosition = FormStartPosition.CenterScreen
        FormularioCondicionDeCredito.TopMost = True
        FormularioCondicionDeCredito.Cbo_CondicionDeCredito.Focus()
        ' ShowDialog blocks until a button handler disposes the form or the user closes it, so the
        ' Return below reads the value the last handler set.
        FormularioCondicionDeCredito.ShowDialog()

        Return IdBoton

    End Function

    Private Sub Frm_CondicionDeCredito_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 100
        Me.Timer2.Start()
        Call LlenarCombo()

    End Sub
    ''' <summary>
    ''' Binds the first table of the service result, which must have Descripcion and Codigo columns;
    ''' Guardar also reads DiasCredito from this table. SelectedIndex -1 starts with no selection,
    ''' so ValidarAceptar rejects an untouched combo.
    ''' </summary>
    Private Sub LlenarCombo()

        Dim DTS As New DataSet
        DTS = Globales.Ws.GetCondicionesDeCredito

        Me.Cbo_CondicionDeCredito.DataSource = DTS.Tables(0)
        Me.Cbo_CondicionDeCredito.DisplayMember = Trim(DTS.Tables(0).Columns("Descripcion").ColumnName.ToString)
        Me.Cbo_CondicionDeCredito.ValueMember = Trim(DTS.Tables(0).Columns("Codigo").ColumnName.ToString)
        Me.Cbo_CondicionDeCredito.DropDownStyle = ComboBoxStyle.DropDownList
        Me.Cbo_CondicionDeCredito.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Tipo 1 shows a red banner for 10 seconds and Tipo 2 a green one for 5 seconds; any other
    ''' value does nothing. Timer1_Tick hides the banner and stops the timer after the first
    ''' interval.
    ''' </summary>
    Friend Sub MensajeLocal(Mensaje As String, Tipo As Integer)
        'Tipo 1 Error
        'Tipo 2 Exito
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 10000
                Me.Timer1.Start()
            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 5000
                Me.Timer1.Start()
        End Select
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Mensaje.Visible = False
        Me.Timer1.Stop()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click

        IdBoton = 0
        FormularioCondicionDeCredito.Dispose()

    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        If Me.ValidarAceptar = "0" Then
            Guardar()
        Else
            Call MensajeLocal("Debe seleccionar una Condición de Credito", 1)
        End If

    End Sub

    Private Sub Guardar()

        Dim DT_Monedas As New DataTable
        DT_Monedas = Me.Cbo_CondicionDeCredito.DataSource

        Dim DiasC As Integer = 0
        Try
            ' Finds the bound row whose Codigo matches the selection and reads its DiasCredito;
            ' for example, a row with 30 gives DiasC = 30. If the lookup throws, for instance when
            ' no row matches, DiasC stays 0.
            DiasC = DT_Monedas.Select(String.Format("Codigo = '{0}'", Me.Cbo_CondicionDeCredito.SelectedValue)).First().Item("DiasCredito")
        Catch ex As Exception

        End Try

        ' My.Forms.Frm_Pago is the default instance of that form, so these values go there and not
        ' to any separately created Frm_Pago.
        My.Forms.Frm_Pago.DiasCreditoProfit = DiasC
        My.Forms.Frm_Pago.CodCondicionDeCreditoProfit = Me.Cbo_CondicionDeCredito.SelectedValue
        My.Forms.Frm_Pago.Txt_CondicionPagoProfit.Text = Me.Cbo_CondicionDeCredito.Text
        IdBoton = 1
        FormularioCondicionDeCredito.Dispose()

    End Sub

    Private Function ValidarAceptar() As String
        Dim Retorno As String = "0"

        ' SelectedValue is Nothing only while no item is selected, so "1" means nothing was
        ' selected.
        If IsNothing(Me.Cbo_CondicionDeCredito.SelectedValue) Then
            Retorno = "1"
        End If

        Return Retorno
    End Function

    Private Sub Frm_CondicionDeCredito_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
End Class
