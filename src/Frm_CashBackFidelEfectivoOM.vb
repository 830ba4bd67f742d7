' Partial Windows Forms form holding one custom button, several private working fields (including
' a DataSet and a currency code defaulting to "USD"), and the usual cleanup of designer components
' on disposal.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CashBackFidelEfectivoOM
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_p1000 As KLK_ComponentesVisuales.Buttons.RJButton

    Dim ValorUsd As Decimal
    Public DecimalesOM As Decimal = 0
    Dim DsBilletsOM As New DataSet
    Dim CodMoneda As String = "USD"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The components container is released only on an explicit dispose and only if it was
            ' created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placing this in Finally means the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
