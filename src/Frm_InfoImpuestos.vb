' Form that applies the global shortcut setup when it loads, and disposes itself when Cancel is
' clicked or the form closes.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_InfoImpuestos

    Private Sub Frm_InfoImpuestos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Whether shortcuts are shown comes from the POS interface configuration.
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Frm_InfoImpuestos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
End Class
