' Defines the designer-managed part of a Windows Forms options window: a set of WithEvents control
' fields, a constructor that builds the controls, and a Dispose override. Creation runs through
' InitializeComponent, which must finish before any field is read. Teardown goes from Form
' disposal into the shared components container and then into the base class. The named regions in
' the class body hold no code.
Imports DevComponents.DotNetBar
Imports KLK_ComponentesVisuales
Imports System.Data.SqlClient
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_Opciones
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' DotNetBar items for the sales and cash listings. Because they are declared WithEvents, a
    ''' handler can bind to them with a Handles clause. If a field is later given a new item, the
    ''' handler follows the new object and stops receiving events from the old one.
    ''' </summary>
    Friend WithEvents btn_ListadoDetallePagoResumido As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ListadoVentasFormaPago As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ListaVentasCredito As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents bn_ListaMovimientoCaja As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents btn_ListaVentas As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Action buttons from KLK_ComponentesVisuales, one field per option. Like the items above they
    ''' are WithEvents, so each stays Nothing, and no handler fires for it, until a control is
    ''' assigned to it.
    ''' </summary>
    Friend WithEvents btn_abrir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_descuento As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_ncredito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_retencion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_cobro As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_contingencia As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ConsultaWallet As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ConsultaGiftCard As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CargarCotizacion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_cotizacion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CargaAnticipo As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_reimprimir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Fidelizacion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ReimpresionDespacho As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_merchant As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_paseaboveda As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_cortez As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_ArqueoX As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CargarNotaEntrega As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_NotaEntrega As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_NotaDebito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Egreso As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_FondoCaja As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ReimprimirReciboCobro As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Visor As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ExtraerCorteZ As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ConsultarExistencias As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Calculadora As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    ''' <summary>
    ''' Grouping container from the same library; it is the only container field declared in this
    ''' class.
    ''' </summary>
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox

    ''' <summary>
    ''' Builds the controls through InitializeComponent. Code that reads the fields above must run
    ''' after this call, or it will find them still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base class disposal still runs even if releasing the
        ' container throws.
        Try
            ' The container is released only on explicit disposal, when disposing is True. When
            ' called from a finalizer, disposing is False and managed objects must not be touched.
            ' The Nothing check covers a form that never registered any components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last, so Form releases its own window handle and child controls only after the
            ' container has been released.
            MyBase.Dispose(disposing)
        End Try
    End Sub


#Region "BOTON ABRIR"

#End Region


#Region "BOTON DESCUENTO-AUTORIZAR"

#End Region


#Region "BOTON DE NOTA DE CREDITO"

#End Region

#Region "BOTON RETENCIONES"

#End Region

#Region "BOTON DE COBROS A CLIENTES"

#End Region

#Region "BOTON CONTINGENCIA"

#End Region


#Region "BOTON MERCHANT-BANESCO-DELSUR"

#End Region

#Region "BOTON PASE A BOVEDA"



#End Region


#Region "BOTON CORTEZ"

#End Region

#Region "CONTENIDOS DE CAJA"

#End Region

#Region "BOTON REIMPRESION CORTEZ-MERCHAN"


#End Region

#Region "BOTON NOTA DE DESPACHO"


#End Region

#Region "BOTON REIMPRESION DESPACHO"

#End Region

#Region "BOTON CARGAR PRESUPUESTO"
#End Region

#Region "BOTON CARGAR ANTICIPOS"
#End Region

#Region "BOTON ANULAR FACTURA"


#End Region

#Region "BOTON NOTA DE ENTREGA"
#End Region

#Region "BOTON NOTA DE DEBITO"

#End Region

#Region "BOTON EGRESO AL ISLR"


#End Region


#Region "BOTON FONDO DE LA CAJA"

#End Region


#Region "BOTON SALUDO CLIENTE"


#End Region

#Region "BOTON VISOR"

#End Region

#Region "BOTON EXTRAER CORTE Z"


#End Region

#Region "BOTON CONSULTAR EXISTENCIAS"
#End Region

#Region "BOTON CALCULADORA"
#End Region

#Region "FUNCIONES CARGAR GrillaCLIENTEWEB"

#End Region

#Region "LISTADO DE VENTAS DETALLADO"
#End Region

#Region "LISTADO DE VENTAS RESUMIDO"
#End Region

#Region "LISTADO DE VENTAS AGRUPADO POR FORMAS DE PAGO"
#End Region

#Region "LISTADO GENERAL DE DETALLE DE VENTAS A CREDITO"
#End Region

#Region "LISTADO DE MOVIMIENTOS EN CAJA"
#End Region

#Region "ITEMS ESTACIOANES GENERADOR DE SERVICIOS DE TICKETS Y TURNOS"
#End Region

#Region "VENCEDORES DE TICKETS DE LOTERIA"
#End Region

#Region "CONSULTAS WALLET"

#End Region

#Region "CONSULTAR GIFC CARD"

#End Region

#Region "CONSULTAR PUNTOS DE FIDELIZACION"
#End Region

#Region "BOTON ENCARGADO"
#End Region

#Region "BOTON CANCELAR"


#End Region

#Region "CONTROL DE RELOJ"

#End Region

#Region "FUNCIONES PARA EL FUNCIONAMIENTO DEL APARATO ELECTRICO"

#End Region

#Region "FUNCIONES DEL APARATO LECTOR DE HUELLAS"

#End Region

#Region "BOTON DE SINCRONIZAR"

#End Region


#Region "FUNCIONES ALTAS Y BAJAS EN LECTORES RFID"
#End Region

#Region "COMANDOS DE TECLADO"

#End Region
End Class
