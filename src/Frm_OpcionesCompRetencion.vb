' Each of the three buttons opens its registration form, and F1, F2 and F3 route through the same
' button clicks, so both input paths behave alike. A button hides this menu, shows its form
' modally, and closes the menu when that dialog returns. The global G_SysClose flag, read at load,
' disables the IVA option.
Imports EVSAZA.Globales

''' <summary>
''' Presenta las opciones disponibles para registrar comprobantes de retención (IVA, ISLR y RRMM).
''' </summary>
Public Class Frm_OpcionesCompRetencion
    Private Sub Frm_Opciones_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                Btn_CompRetIVA.PerformClick()
            Case Keys.F2
                Btn_CompRetISLR.PerformClick()
            Case Keys.F3
                Btn_CompRRMM.PerformClick()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub Frm_OpcionesCompRetencion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        ' A disabled button makes PerformClick do nothing, so the F1 shortcut is blocked as well.
        If G_SysClose = True Then
            Btn_CompRetIVA.Enabled = False
        End If
    End Sub

    Private Sub Btn_CompRetIVA_Click(sender As Object, e As EventArgs) Handles Btn_CompRetIVA.Click
        Me.Hide()
        ' ShowDialog blocks until the registration form closes, and only then does this menu
        ' close.
        If Frm_RegistroCompRetIVA.Created = False Then
            Frm_RegistroCompRetIVA.StartPosition = FormStartPosition.CenterScreen
            Frm_RegistroCompRetIVA.ShowDialog()
            Me.Close()
        Else
            ' On this branch the menu stays hidden and is never closed.
            Frm_RegistroCompRetIVA.BringToFront()
        End If

    End Sub

    ''' <summary>
    ''' This follows the same hide, show modally, then close sequence as the IVA button.
    ''' </summary>
    Private Sub Btn_CompRetISLR_Click(sender As Object, e As EventArgs) Handles Btn_CompRetISLR.Click
        Me.Hide()
        If Frm_RegistroCompRetISLR.Created = False Then
            Frm_RegistroCompRetISLR.StartPosition = FormStartPosition.CenterScreen
            Frm_RegistroCompRetISLR.ShowDialog()
            Me.Close()
        Else
            Frm_RegistroCompRetISLR.BringToFront()
        End If
    End Sub

    Private Sub Btn_CompRRMM_Click(sender As Object, e As EventArgs) Handles Btn_CompRRMM.Click
        Me.Hide()
        If Frm_RegistroCompRRMM.Created = False Then
            Frm_RegistroCompRRMM.StartPosition = FormStartPosition.CenterScreen
            Frm_RegistroCompRRMM.ShowDialog()
            Me.Close()
        Else
            Frm_RegistroCompRRMM.BringToFront()
        End If
    End Sub
End Class
