' Declares the designer-managed part of a Windows Forms form: its Dispose override, the RJButton
' controls it exposes through WithEvents, and its state fields, many of them Public so other code
' can read or set them directly. Dispose releases the designer component container before the base
' Form cleans up. Two Shared flags hold one value across every instance of the form.
Imports System.Data.SqlClient
Imports System.Threading
Imports KLK_ComponentesVisuales.Containers
Imports KLK_ComponentesVisuales.Buttons

Imports System.Drawing.Printing
Imports System.IO.Ports
Imports KLK_ComponentesVisuales
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base Form still disposes even if releasing the container throws.
        Try
            ' When disposing is False (the finalizer path) managed components are skipped, and
            ' components stays Nothing if the designer never created the container.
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
    ''' WithEvents lets Handles clauses bind to these buttons, so assigning a new button to a field
    ''' moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents btn_borrar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Descuento As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CambiarListaPrecios As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BuscarVendedor As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BuscarCotizacion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Buscarproducto As KLK_ComponentesVisuales.Buttons.RJButton

    'DECLARACIÓN DE VARIABLES
#Region "VARIABLES"
    'Este manager será asignado dinámicamente
    Private _currentSerialPortManager As ISerialPortManager
    Private Resultado As String
#End Region

    Private Correlativo As String                       'Correlativo de Facturas
    Private fila_seleccionada As String
    Private NuevaCotizacion As Boolean
    Private CodAperturaCotizacion As String
    Private CodCajaCotizacion As String

    Public MontoPeso As Boolean
    Public Codigo1 As String


    Public PorcentajeRetencionIVA As Decimal
    Public CodigoRetencionIVA As String
    Public NombreRetencionIVA As String
    Public AgenteRetencionISLR As Boolean
    Public AgenteRetencionMunicipal As Boolean
    Public MontoRetencionIVA As Decimal
    Public MontoRetencionISLR As Decimal
    Public MontoRetencionRRMM As Decimal
    Public TotalRetencion As Decimal
    Public MontoRetencionIVA_Usd As Decimal
    Public MontoRetencionISLR_Usd As Decimal
    Public MontoRetencionRRMM_Usd As Decimal
    Public TotalRetencion_Usd As Decimal

    Private Value As String

    Public FormActivo As Form

    Public DesLogearUser As Boolean
    Public CierreEjecutado As Boolean

    Private MsgPromocion As String
    Private PorcDescProSiCant As Decimal

    ''' <summary>
    ''' Shared means the flag is common to all Frm_Cotizacion instances, so one form changing it
    ''' affects every other open instance.
    ''' </summary>
    Friend Shared EvaluarCombo As Boolean = False
    Friend Shared AumentaCantCombo As Boolean = False

    Public GCodListaPrecioActual_FrmMain As String
    Public GListaPrecioActual_FrmMain As String

End Class
