Option Strict Off

Public Class Frm_SelectorMonedaFormaLibre
    ''' <summary>
    ''' Shared so that the value set by the dialog instance that Show creates can be read back by
    ''' Show. It is 1 only after Btn_Aceptar accepts a selection.
    ''' </summary>
    Private Shared IdBoton As Integer
    Private Shared ValorMoneda As String
    Private Shared SelectorMonedaFormaLibre As Frm_SelectorMonedaFormaLibre
    ''' <summary>
    ''' Opens a fresh modal instance rather than Me; the choice comes back through the Shared
    ''' fields. Returns 1 once a currency is accepted; only then is Moneda changed, so a dialog
    ''' closed without accepting leaves the caller's default.
    ''' </summary>
    Public Function Show(ByRef Moneda As String) As Integer
        ' The Shared value survives between calls. Without this reset, an earlier acceptance would
        ' make a dialog closed without accepting still return 1.
        IdBoton = 0

        SelectorMonedaFormaLibre = New Frm_SelectorMonedaFormaLibre

        SelectorMonedaFormaLibre.TopMost = True
        SelectorMonedaFormaLibre.StartPosition = FormStartPosition.CenterScreen
        SelectorMonedaFormaLibre.ShowDialog()

        If IdBoton = 1 Then Moneda = ValorMoneda

        Return IdBoton
    End Function

    Private Sub Frm_SelectorMonedaFormaLibre_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Value holds the code that is handed back (Bs, USD, EUR), and Display holds the label
        ' that the combo shows.
        Dim Table = New DataTable()
        Table.TableName = "Monedas"
        Table.Columns.Add("Value", GetType(String))
        Table.Columns.Add("Display", GetType(String))

        Table.Rows.Add("Bs", "Bolivares")
        Table.Rows.Add("USD", "Dolares")
        
        ' The Euro option is offered only when the configured printer model is not NOVUS, so the
        ' list has either two or three entries.
        If Globales.ConfigCaja.SudModeloImpresora <> "NOVUS" Then
            Table.Rows.Add("EUR", "Euro")
        End If
        
        Me.Cbo_Moneda.DataSource = Table
        Me.Cbo_Moneda.DisplayMember = Trim(Table.Columns("Display").ColumnName.ToString)
        Me.Cbo_Moneda.ValueMember = Trim(Table.Columns("Value").ColumnName.ToString)
        Me.Cbo_Moneda.DropDownStyle = ComboBoxStyle.DropDownList
        ' Starting with no selection forces the user to choose. Btn_Aceptar rejects index -1 with
        ' a red message.
        Me.Cbo_Moneda.SelectedIndex = -1
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If Me.Cbo_Moneda.SelectedIndex < 0 Then
            Me.MensajeLocal("Debe seleccionar una moneda", 1)
            Return
        End If
        ' SelectedValue comes from the Value column through ValueMember. For example, picking
        ' "Dolares" stores "USD".
        ValorMoneda = CStr(Me.Cbo_Moneda.SelectedValue)
        IdBoton = 1

        Me.Close()
        MyBase.Dispose()
    End Sub

    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        ' Type 1 shows a red banner for 10 seconds and type 2 a green one for 5 seconds. Any other
        ' type shows nothing.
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
        ' The banner is hidden on the first tick, and the timer is stopped so it does not keep
        ' firing.
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub
End Class
