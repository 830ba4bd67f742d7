' Designer-side part of a Windows Forms form that disposes its designer component container and
' declares event-bound controls alongside plain state fields. Those fields cover an affected
' invoice's number, date and currency code, cash register identifiers, note numbers, and the
' current price list.
Imports System.IO.Ports
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes base disposal run even if disposing the component container throws.
        Try
            ' The container is released only on an explicit Dispose call, and only if the designer
            ' created one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Txt_NombreListaPrecios As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Txt_totalCOP As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Cbo_TipoNotaDebito As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_borrar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Descuento As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Buscarproducto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CambiarListaPrecios As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BuscarVendedor As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Fields declared with Dim in a class are Private.
    ''' </summary>
    Dim FacturaAfectada As String
    Dim FechaFacturaAfectada As Date
    Dim CodigoMonedaFacturaAfecta As String
    Public MontoPeso As Boolean

    Public CodigoCaja As String
    Public Apertura As String
    Public NumNotaManual As String
    Public NControlND As String


    Public GCodListaPrecioActual_FrmMain As String
    Public GListaPrecioActual_FrmMain As String
    Public FormActivo As Form
    Public MsgPromocion As String
    ''' <summary>
    ''' Shared flags hold one value for every instance of this form and start False, so setting one
    ''' on any instance changes it for all.
    ''' </summary>
    Friend Shared EvaluarCombo As Boolean = False
    Friend Shared AumentaCantCombo As Boolean = False
    Private _currentSerialPortManager As ISerialPortManager
End Class
