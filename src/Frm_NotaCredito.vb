' Declares the controls, the invoice-related state and the disposal logic of a Windows Forms form.
' The Dispose override releases the designer's component container before handing off to the base
' form.
Imports InterconectadosLib
Imports System.Data.SqlClient
Imports System.Math
Imports System.Drawing.Printing
Imports EVSAZA.Frm_Secundarios
Imports EVSAZA.Comportamiento
Imports DevComponents
Imports System.Threading
Imports DevComponents.DotNetBar
Imports EVSAZA.api_moviles
Imports Microsoft.VisualBasic.FileIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses on these fields receive their events, and
    ''' reassigning a field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents ColorGroupBox5 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Lbl_Motivo As Label
    Friend WithEvents Cbo_MotivosNCredito As ComboBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Txt_totalCOP As DevComponents.DotNetBar.LabelX
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_borrar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label21 As Label
    Friend WithEvents Btn_Buscarproducto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents MenuTacladoEnPantalla As ToolStripMenuItem

    'VARIABLE DE CLASE PARA MANEJAR EL DISPOSITIVO ACTIVO POR EL USUARIO
    Private _currentSerialPortManager As ISerialPortManager

    ''' <summary>
    ''' Being Private, these fields are reachable only from code within this class's partial parts.
    ''' </summary>
    Private FacturaAfectada As String
    Private FechaFacturaAfectada As Date
    Private CodigoMonedaFacturaAfecta As String
    Private DocEntry As Integer
    Private CodClienteContado As String
    ''' <summary>
    ''' These Public fields can be set or read by whatever code holds the form instance.
    ''' </summary>
    Public CodigoCaja As String
    Public Apertura As String
    Public cantidadarticulosFactura As Decimal
    Public cantidadarticulosNC As Decimal
    Public NumNotaManual As String
    Public NControlNC As String

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose (disposing True), and the check
            ' guards against a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so base disposal runs even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
