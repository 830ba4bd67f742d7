' Modal export-choice dialog that reports which button was pressed as a number. Show opens a new
' instance and blocks in ShowDialog; a button handler sets the shared IdBoton and closes that
' instance, and Show then returns it.
Imports KLK_ComponentesVisuales

Public Class Frm_ExportarSitef

#Region " VARS "
    ''' <summary>
    ''' Shared and never reset, so closing the dialog without a button returns the previous choice,
    ''' or 0 before any.
    ''' </summary>
    Private Shared IdBoton As Integer
    Private Shared nuevoMessageBox As Frm_ExportarSitef
#End Region

#Region " METODOS "
    ''' <summary>
    ''' Shows a fresh instance, not the one it is called on; returns 1 for Btn_Pdf, 2 for Btn_Excel.
    ''' </summary>
    Public Function Show() As Integer
        nuevoMessageBox = New Frm_ExportarSitef
        nuevoMessageBox.ShowDialog()
        Return IdBoton
    End Function
#End Region

#Region " FORM EVENTOS "
    Private Sub Frm_ExportarSitef_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub btn_salir_Click(sender As Object, e As EventArgs) Handles Btn_Excel.Click
        IdBoton = 2
        ' Closing the instance that Show opened ends its ShowDialog, after IdBoton is set.
        nuevoMessageBox.Close() : nuevoMessageBox.Dispose()
    End Sub

    Private Sub btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_Pdf.Click
        IdBoton = 1
        nuevoMessageBox.Close() : nuevoMessageBox.Dispose()
    End Sub

    Private Sub Frm_ExportarSitef_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' F2 and F4 route through the buttons, so keyboard and mouse set IdBoton identically.
            Case Keys.F2 : CType(Btn_Pdf, Buttons.RJButton).PerformClick()
            Case Keys.F4 : CType(Btn_Excel, Buttons.RJButton).PerformClick()
        End Select
    End Sub
#End Region
End Class
