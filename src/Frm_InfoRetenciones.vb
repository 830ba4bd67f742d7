''' <summary>
''' Sets up the form's keyboard shortcuts when it loads, and closes and disposes it when Cancel is
''' clicked or it is closing.
''' </summary>
Public Class Frm_InfoRetenciones

    Private Sub Frm_InfoRetenciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Whether shortcuts are shown is read from the POS interface settings each time the form
        ' loads.
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Frm_InfoRetenciones_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

End Class
