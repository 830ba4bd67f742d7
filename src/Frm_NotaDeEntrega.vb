' Designer-managed part of the form that releases its component container on disposal. It also
' declares the event-bound custom buttons and the instance and shared fields that the rest of the
' form's code reads and sets.
Imports System.IO.Ports
Imports EVSAZA.ConexionGlobal
Imports EVSAZA.Prop_Clases
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are released only on an explicit Dispose call; when disposing is False,
            ' they are left alone.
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
    ''' WithEvents lets methods attach to these buttons' events through Handles clauses.
    ''' </summary>
    Friend WithEvents btn_borrar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BuscarVendedor As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CambiarListaPrecios As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Buscarproducto As KLK_ComponentesVisuales.Buttons.RJButton

    Private _currentSerialPortManager As ISerialPortManager
    Dim Resultado As String
    Public MontoPeso As Boolean
    Public Codigo1 As String
    Public PorcentajeRetencionIVA As Decimal
    Public CodigoRetencionIVA As String
    Public NombreRetencionIVA As String

    '<--Descuentos por Fidelización
    '-->

    Public FormActivo As Form

    Private MsgPromocion As String
    Private PorcDescProSiCant As Decimal
    Public GCodListaPrecioActual_FrmMain As String
    Public GListaPrecioActual_FrmMain As String

    ''' <summary>
    ''' These Shared flags hold one value for every open instance of this form and start as False.
    ''' </summary>
    Friend Shared EvaluarCombo As Boolean = False
    Friend Shared AumentaCantCombo As Boolean = False

End Class
