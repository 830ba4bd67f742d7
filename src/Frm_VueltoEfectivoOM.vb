' Designer-side part of a form that declares four buttons and three working values, builds its
' controls in the constructor and frees its component container on disposal.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_VueltoEfectivoOM
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_p10mil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p5000 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p2000 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p1000 As KLK_ComponentesVisuales.Buttons.RJButton

    Dim ValorUsd As Decimal
    ''' <summary>
    ''' Public and starting at zero, so other code can set it on the form.
    ''' </summary>
    Public DecimalesOM As Decimal = 0
    Dim VueltosOM As New DataSet

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are only released on an explicit dispose, and only if any were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Kept in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
