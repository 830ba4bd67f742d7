Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.IO.Ports
Imports System.Net.Mail
Imports BarcodeStandard
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports GReaderApi
Imports InterconectadosLib
Imports KLK_ComponentesVisuales
Imports KLK_ComponentesVisuales.Buttons
Imports Newtonsoft.Json
Imports SkiaSharp
Imports TfhkaNet.IF.VE
Imports File = System.IO.File
''' <summary>
''' Formulario Principal del Sistema
'''</summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    'Objeto de la Balanza 2
    Private _currentSerialPortManager As ISerialPortManager
    ''' <summary>
    ''' While open, a SerialPort holds the operating system handle for its COM port. A second Open
    ''' on the same port fails until this one is closed or disposed, whether it comes from this
    ''' process or another.
    ''' </summary>
    Private PuertotCOM_Balanza2 As System.IO.Ports.SerialPort
    Dim Value As String
    ''' <summary>
    ''' Every DataSet and DataTable field here but DatosCliente, DatosFactura, RespaldoFactura and EPCDictionary starts as
    ''' Nothing. Reading Tables from one before it is assigned throws NullReferenceException.
    ''' </summary>
    Public DatosCliente As New DataSet
    Public DatosFactura As New DataSet
    Public RespaldoFactura As New DataSet
    Public DatosCorrelativos As DataSet
    Public DatosArticulos As DataSet
    Public CajaAlmacen As DataSet

    Public PorcDescuentoTotal As Decimal
    Public Peso As Decimal
    ''' <summary>
    ''' Boolean fields start as False, so each flag stays off until code sets it.
    ''' </summary>
    Public MontoPeso As Boolean
    Public Codigo1 As String
    Public TipoFacturacion As String
    Private UltimaCedulaValidada As String
    Public ContabilizacionFechasAnteriores As Boolean
    Public ContinuarEmisionContFechasAnt As Boolean

    ''' <summary>
    ''' These are the Windows virtual-key codes for Caps Lock and Num Lock, passed to GetKeyState.
    ''' The API matches keys by number, so these values must stay exactly as they are.
    ''' </summary>
    Private Const VK_CAPSLOCK As Integer = &H14
    Private Const VK_NUMLOCK As Integer = &H90

    Dim ArticulosMax As String
    Private ServicioMax As Boolean


    Public AgenteRetencionIVA As String
    Public PorcentajeRetencionIVA As Decimal
    Public CodigoRetencionIVA As String
    Public NombreRetencionIVA As String

    'Retencion ISLR
    Public AgenteRetencionISLR As Boolean
    ''' <summary>
    ''' An empty String and Nothing are different values for this field; code that checks only one
    ''' of them misses the other.
    ''' </summary>
    Public CodigoRetencionISLRDefault As String

    'Retencion Municipal
    Public AgenteRetencionMunicipal As Boolean
    Public CodigoRetencionMunicipalDefault As String

    ''' <summary>
    ''' Decimal keeps these amounts in base ten, so cent values add exactly: 0.10 + 0.20 gives 0.30,
    ''' where Double would give 0.30000000000000004. Each field starts at 0 until it is assigned.
    ''' </summary>
    Public MontoRetencionIVA As Decimal
    Public MontoRetencionISLR As Decimal
    Public MontoRetencionRRMM As Decimal
    Public TotalRetencion As Decimal

    ''' <summary>
    ''' This is a separate set of fields from the ones above, and nothing in the declarations links
    ''' them. Code that changes one amount has to set its counterpart itself, because no conversion
    ''' happens on its own.
    ''' </summary>
    Public MontoRetencionIVA_Usd As Decimal
    Public MontoRetencionISLR_Usd As Decimal
    Public MontoRetencionRRMM_Usd As Decimal
    Public TotalRetencion_Usd As Decimal

    Public PorcDescFidelizacionCliente As Decimal
    Public PorcDescAdicionalFidelizacion As Decimal
    Public PuntosGastados As Decimal

    Public RFID_UHF As UHFReader18.Reader.RFID_UHFREADER18
    Public EPCDictionary As New DataTable

    Dim RecuperandoRespaldo As Boolean

    Public FormActivo As Form
    ''' <summary>
    ''' Instancia del Almacen
    ''' </summary>
    Public Almacen As New Almacen

    Public DesLogearUser As Boolean
    Public CierreEjecutado As Boolean
    Private inicializafront As Boolean

    Public MsgPromocion As String
    Private PorcDescProSiCant As Decimal


    Private components As System.ComponentModel.IContainer

    Friend WithEvents Lbl_NumFactFiscal As Label
    Friend WithEvents lblfecha As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Chk_NotaEntrega As CheckBox
    Friend WithEvents chk_factcont As CheckBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Chk_FactManual As CheckBox
    Friend WithEvents pgElem As TabPage
    Friend WithEvents Btn_CambiarListaPrecios As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Txt_Repartidor As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label18 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Lbl_Repartidor As Label
    Friend WithEvents Btn_BuscarRepartidor As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Txt_Vendedor As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Cmb_Alm As ComboBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Btn_BuscarVendedor As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Txt_NombreListaPrecios As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents pgCom As TabPage
    Friend WithEvents Label30 As Label
    Friend WithEvents txt_comentario As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents swithBS As KLK_ComponentesVisuales.CustomSwitch
    Friend WithEvents btn_Informacion As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label6 As Label
    Friend WithEvents btn_eventos As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents LabelMoneda As Label
    Friend WithEvents txt_cantidad As DevComponents.DotNetBar.LabelX
    Friend WithEvents BunifuGradientPanel2 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents Btn_Buscarproducto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label1 As Label
    Friend WithEvents Lbl_BuscadorArticulos As Label
    Friend WithEvents txt_barra As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Cbo_MetodoBuscador As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents BunifuPanel11 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents Txt_TasaEUR As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label28 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents txt_tasa As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label21 As Label
    Friend WithEvents Txt_tasaCOP As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label10 As Label
    Friend WithEvents BunifuPanel10 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents BunifuPanel9 As KLK_ComponentesVisuales.CustomPanel
    Friend WithEvents PictBoxUltArticulo As PictureBox
    Friend WithEvents pgElem2 As TabPage
    Friend WithEvents Txt_MedioEnvio As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_MedioEnvio As Label
    Friend WithEvents Btn_MedioEnvio As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Txt_CanalVenta As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_CanalVenta As Label
    Friend WithEvents Btn_CanalVenta As KLK_ComponentesVisuales.Buttons.RJButton

    ''' <summary>
    ''' GetKeyState reads the key state as this thread's input queue sees it, so it can lag behind
    ''' the keyboard until pending key messages have been processed. In the returned Short, the low
    ''' bit is 1 while the key is toggled on and the sign bit is set while the key is held down.
    ''' Test the toggle with And 1 rather than comparing the whole value to 1.
    ''' </summary>
    ' user32 can't be called under Mono: the same toggle bit through Windows Forms.
    Public Shared Function GetKeyState(ByVal ByValnVirtKey As Integer) As Short
        Return If(Control.IsKeyLocked(CType(ByValnVirtKey, Keys)), 1S, 0S)
    End Function
End Class
