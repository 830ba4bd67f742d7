''' <summary>
''' Corrects the control number of the forma libre paper when it no longer matches the till's
''' correlative. Frm_SelcNumCorrelativo fills Txt_NroControlActual and the prefix and number it is
''' split into; Aceptar checks the corrected number is unused, sets the till's correlative so that
''' it is the next one, and leaves it in Frm_SelcNumCorrelativo.NuevoNroControl.
''' </summary>
Public Class Frm_CorrecionNroControlFormaLibre

    Private Sub Frm_CorrecionNroControlFormaLibre_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Txt_NuevoNroControl.Focus()
        Txt_NuevoNroControl.SelectAll()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If Txt_NuevoNroControl.Text.Trim = "" OrElse Not IsNumeric(Txt_NuevoNroControl.Text) Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar el nuevo Numero de Control", "Información del Sistema")
            Txt_NuevoNroControl.Focus()
            Exit Sub
        End If
        Dim NroControl As String = If(Txt_PrefijoNroControl.Text.Trim = "", "", Txt_PrefijoNroControl.Text.Trim & "-") & Txt_NuevoNroControl.Text.Trim
        If NroControl = Txt_NroControlActual.Text Then
            Me.Close()
            Exit Sub
        End If
        If Ws.GetVerificarNcontrolDocRegistrado(NroControl) Then
            FrmMensaje_SoloAceptar.Show("El Numero de Control ya ha sido registrado", "Información del Sistema")
            Txt_NuevoNroControl.Focus()
            Exit Sub
        End If
        ' The till keeps the last number used, so the one before the correction is stored.
        Ws.UpdateCorrelativoCajaNroControl(ConfigCaja.CodCaja, IncDecFunc(NroControl, "RESTA"))
        CreateAuditoria(Usuario, "Factura de clientes", String.Format("Corrigio Numero de Control {0} por {1} en Caja: {2}", Txt_NroControlActual.Text, NroControl, ConfigCaja.NomCaja), Date.Now, "Numero de Control", NombreAutorizado)
        Frm_SelcNumCorrelativo.NuevoNroControl = NroControl
        Me.Close()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Txt_NuevoNroControl_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NuevoNroControl.KeyDown
        SoloNumEntero(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Frm_CorrecionNroControlFormaLibre_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_CorrecionNroControlFormaLibre_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Me.Dispose()
    End Sub
End Class
