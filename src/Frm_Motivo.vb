' Dialog that collects a reason for one of three operations, chosen by the public Caso field. For
' DESCUENTO and CAMBIO_PRECIO it shows a combo box filled from the web service's active reasons.
' For ANULAR_PASE_BOVEDA it shows a free-text box instead. Accept validates the input, writes it
' into the Motivo member of Frm_Opciones_descuento, Frm_CambioPrecio or Frm_Pase_Boveda, then
' closes and disposes the dialog. Validation errors appear in a banner that Timer1 hides.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_Motivo
    ''' <summary>
    ''' Must be set before the form loads. Any value other than the three handled cases leaves both
    ''' input controls in their designer state, and Accept then closes without storing a reason.
    ''' </summary>
    Public Caso As String = ""

    Private Sub Frm_Motivo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Me.Select()
        Select Case Caso
            Case "DESCUENTO"
                Cbo_Motivo.Visible = True
                Txt_Motivo.Visible = False
                Call LlenarMotivos()
                Cbo_Motivo.Focus()
            Case "CAMBIO_PRECIO"
                Cbo_Motivo.Visible = True
                Txt_Motivo.Visible = False
                Call LlenarMotivos()
                Cbo_Motivo.Focus()
            Case "ANULAR_PASE_BOVEDA"
                Cbo_Motivo.Visible = False
                Txt_Motivo.Visible = True
                Txt_Motivo.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Binds the first table of the returned DataSet, showing NombreMotivo and keeping CodigoMotivo
    ''' as the value. SelectedIndex -1 leaves nothing preselected, so Accept forces an explicit
    ''' choice.
    ''' </summary>
    Private Sub LlenarMotivos()
        Dim DATOS As New DataSet()
        Select Case Caso
            Case "DESCUENTO"
                DATOS = Ws.GetMotivosDescuentosActivos
                Cbo_Motivo.DataSource = DATOS.Tables(0)
                Cbo_Motivo.DisplayMember = Trim(DATOS.Tables(0).Columns("NombreMotivo").ColumnName.ToString)
                Cbo_Motivo.ValueMember = Trim(DATOS.Tables(0).Columns("CodigoMotivo").ColumnName.ToString)
                Cbo_Motivo.SelectedIndex = -1
            Case "CAMBIO_PRECIO"
                DATOS = Ws.GetMotivosCambioPrecioActivos
                Cbo_Motivo.DataSource = DATOS.Tables(0)
                Cbo_Motivo.DisplayMember = Trim(DATOS.Tables(0).Columns("NombreMotivo").ColumnName.ToString)
                Cbo_Motivo.ValueMember = Trim(DATOS.Tables(0).Columns("CodigoMotivo").ColumnName.ToString)
                Cbo_Motivo.SelectedIndex = -1
        End Select
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Select Case Caso
            Case "DESCUENTO"
                ' Index -1 means no row is chosen. The check on SelectedValue also blocks a row
                ' whose code is missing.
                If Cbo_Motivo.SelectedIndex = -1 OrElse Cbo_Motivo.SelectedValue Is Nothing Then
                    Me.MensajeLocal("Debe seleccionar un motivo para el Descuento.", 1)
                    Cbo_Motivo.Focus()
                    Exit Sub
                End If
                ' The displayed reason name is passed on, not its CodigoMotivo value.
                Frm_Opciones_descuento.Motivo = Cbo_Motivo.Text
            Case "CAMBIO_PRECIO"
                If Cbo_Motivo.SelectedIndex = -1 OrElse Cbo_Motivo.SelectedValue Is Nothing Then
                    Me.MensajeLocal("Debe seleccionar un motivo para el cambio de precio.", 1)
                    Cbo_Motivo.Focus()
                    Exit Sub
                End If
                Frm_CambioPrecio.Motivo = Cbo_Motivo.Text
            Case "ANULAR_PASE_BOVEDA"
                ' Text made only of spaces counts as empty here.
                If String.IsNullOrWhiteSpace(Txt_Motivo.Text) Then
                    Me.MensajeLocal("Debe seleccionar un motivo para la anulacion", 1)
                    Txt_Motivo.Focus()
                    Exit Sub
                End If
                Frm_Pase_Boveda.Motivo = Txt_Motivo.Text
        End Select
        ' Reached only after validation passes. Dispose after Close means this instance cannot be
        ' shown again.
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Tipo 1 shows a red banner for 10 seconds and Tipo 2 a green one for 5 seconds. Any other
    ''' value shows nothing.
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

    ''' <summary>
    ''' Runs on the first tick after a message. Stopping the timer keeps it from firing again until
    ''' MensajeLocal restarts it.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

End Class
