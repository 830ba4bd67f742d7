' Partial Windows Forms form that declares three RJButton controls and decimal, string, boolean
' and DataSet fields, and on disposal releases its designer component container before the base
' form cleanup.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_EfectivoOM
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_e5 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton

    Private ValorUsd As Decimal
    Public MontoTemp As Decimal = 0

    Public totalD As Decimal

    Public DecimalesOM As Decimal = 0
    Private montoOMreal As Decimal = 0
    Private RequiereSerial As Boolean = False
    Private CodMoneda As String = ""
    ''' <summary>
    ''' Each form instance gets its own empty DataSet when it is constructed.
    ''' </summary>
    Private EfectivoOM As New System.Data.DataSet
    Public PagoTotalIGTF As Boolean
    Private MontoApagarUSD As Decimal
    Private MontoApagarUSDsinigtf As Decimal
    Public Caso As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' A false disposing flag means the call came from finalization, so the container is
            ' left alone; it may also be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base form is disposed even if releasing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
