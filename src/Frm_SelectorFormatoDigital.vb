' Lets the user pick a digital format in a modal dialog and saves the choice into the terminal
' settings. Show builds a fresh instance, the Load handler fills the combo from the web service,
' and the accept handler stores the chosen id and accept flag in shared fields that Show reads
' after the dialog closes. A timed banner shows validation messages.
Imports KLK_ComponentesVisuales.Buttons
Public Class Frm_SelectorFormatoDigital

#Region "Declaraciones"
    ''' <summary>
    ''' Shared so that Show, which runs on another instance than the dialog's handlers, can read the
    ''' result after ShowDialog returns; IdBoton becomes 1 only on an accepted selection.
    ''' </summary>
    Shared IdBoton As Integer
    Shared ValorFormato As String
#End Region

#Region "Enumeradores"
    Shared SelectorFormatoDigital As Frm_SelectorFormatoDigital

#End Region

#Region "Procedimientos"

    ''' <summary>
    ''' Shows the dialog modally, then copies the shared result into the terminal settings. The
    ''' accept flag is reset before each call, and the settings are only updated when this call
    ''' is accepted.
    ''' </summary>
    Public Shadows Function Show(ByRef Moneda As String) As Integer
        SelectorFormatoDigital = New Frm_SelectorFormatoDigital
        SelectorFormatoDigital.TopMost = True
        SelectorFormatoDigital.StartPosition = FormStartPosition.CenterScreen
        IdBoton = 0
        SelectorFormatoDigital.ShowDialog()
        If IdBoton = 1 Then Globales.ConfigPOS.FormatoDigital = ValorFormato
        Return IdBoton
    End Function

    Private Sub Frm_SelectorFormatoDigital_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' The list is fetched again on every load; its id column supplies the value later written
        ' to the settings.
        Dim Tabla As DataTable = Globales.Ws.GetFormatosFactElectronica("F")
        Tabla.TableName = "Formatos"
        Cbo_Formato.DataSource = Tabla
        Cbo_Formato.DisplayMember = "descripcion"
        Cbo_Formato.ValueMember = "id"
        Cbo_Formato.DropDownStyle = ComboBoxStyle.DropDownList
        ' DropDownList has no empty entry, so index 0 preselects the first format. With an empty
        ' table nothing is preselected.
        If Tabla.Rows.Count > 0 Then Cbo_Formato.SelectedIndex = 0
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' A negative index means nothing is selected, which happens when the fetched table was
        ' empty.
        If Cbo_Formato.SelectedIndex < 0 Then
            MensajeLocal("Debe seleccionar un Formato", 1)
        Else
            ValorFormato = CStr(Cbo_Formato.SelectedValue)
            IdBoton = 1
            Close()
            MyBase.Dispose()
        End If
    End Sub

    Friend Sub MensajeLocal(ByVal Mensaje As String, Tipo As Integer)
        ' Tipo 1 shows a red banner for 10 seconds, Tipo 2 a green one for 5 seconds; any other
        ' value shows nothing.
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


#End Region

    ''' <summary>
    ''' Hides the banner and stops the timer, so each message triggers only one tick.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub
End Class
