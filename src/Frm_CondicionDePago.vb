' Shows a modal picker of payment conditions loaded from the web service and reports back through
' a shared result code. Show builds a fresh instance in the shared field, resets that code to 0
' and blocks on ShowDialog. Accept, cancel and the F2/Escape keys end the dialog by disposing that
' shared instance. Show then returns whatever code Guardar or Btn_Cancelar_Click left behind. A
' short timer moves focus to the combo once the form is visible.
Imports KLK_ComponentesVisuales.UI
Public Class Frm_CondicionDePago
    Private Shared FormularioCondicionDePago As Frm_CondicionDePago
    Private Shared IdBoton As Integer

    Public Caso As String = ""

    ''' <summary>
    ''' Opens a new modal instance and returns 1 when a condition was accepted or 0 when cancelled;
    ''' the form has no control box, but Alt+F4 still closes it, so the result starts at 0.
    ''' </summary>
    Public Function Show(ByVal Caso As String) As Integer
        FormularioCondicionDePago = New Frm_CondicionDePago
        IdBoton = 0
        FormularioCondicionDePago.Caso = Caso
        FormularioCondicionDePago.StartPosition = FormStartPosition.CenterScreen
        FormularioCondicionDePago.TopMost = True
        FormularioCondicionDePago.Cbo_CondicionDePago.Focus()
        FormularioCondicionDePago.ShowDialog()
        Return IdBoton
    End Function

    Private Sub Frm_CondicionDePago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Temporizador
        Timer2.Enabled = True
        ' A single 100 ms tick defers focusing the combo until after the dialog is displayed.
        Timer2.Interval = 100
        Timer2.Start()

        LlenarCombo()

    End Sub

    Private Sub LlenarCombo()
        Dim Tabla As New DataSet

        ' Binds the first table of the returned DataSet, showing Descripcion and storing Codigo as
        ' each item's value.
        Tabla = Globales.Ws.GetCondicionesDePago
        Cbo_CondicionDePago.DataSource = Tabla.Tables(0)
        Cbo_CondicionDePago.DisplayMember = Trim(Tabla.Tables(0).Columns("Descripcion").ColumnName.ToString)
        Cbo_CondicionDePago.ValueMember = Trim(Tabla.Tables(0).Columns("Codigo").ColumnName.ToString)
        Cbo_CondicionDePago.DropDownStyle = ComboBoxStyle.DropDownList
        ' Starts with nothing selected so the user must choose a condition explicitly.
        Cbo_CondicionDePago.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Tipo 1 shows a red banner for 10 s, Tipo 2 a green one for 5 s, and any other Tipo does
    ''' nothing.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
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

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Hides the banner on the first tick only, because the timer stops itself.
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        IdBoton = 0
        ' Disposing the shared instance closes the dialog, so Show returns 0.
        FormularioCondicionDePago.Dispose()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Stop()
        Me.Select()
        Cbo_CondicionDePago.Focus()

    End Sub

    Private Function ValidarAceptar() As String
        ' Returns "0" when a value is selected and "1" otherwise, the code Btn_Aceptar_Click
        ' checks for.
        If Cbo_CondicionDePago.SelectedValue <> "" Then
            ValidarAceptar = "0"
        Else
            ValidarAceptar = "1"
        End If
    End Function

    Private Sub Guardar()
        ' Caso "1" and "2" store the same code; any other Caso stores nothing but still reports
        ' acceptance below.
        Select Case Caso
            Case "1"
                Frm_Pago.CodCondicionDePagoCashea = Cbo_CondicionDePago.SelectedValue
            Case "2"
                Frm_Pago.CodCondicionDePagoCashea = Cbo_CondicionDePago.SelectedValue
        End Select

        IdBoton = 1
        FormularioCondicionDePago.Dispose()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If ValidarAceptar() = "0" Then
            Guardar()
        Else
            MensajeLocal("Debe seleccionar una Condición de Pago", 1)
        End If
    End Sub

    Private Sub Frm_CondicionDePago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' Both keys go through the buttons, so F2 is validated just like a click.
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

End Class
