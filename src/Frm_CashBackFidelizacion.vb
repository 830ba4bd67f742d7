' Declares a Windows Forms window through its controls, a set of DataSets open to other code, and
' amounts and payment state that persist between calls. The constructor calls InitializeComponent,
' which creates the components container and then passes it, the form and a title text to
' DisenoFormulario.Construir. The container is created first so that anything registered in it is
' released later by Dispose. Dispose frees the container only when disposing is True and always
' finishes with the base Form cleanup.
Imports KLK_ComponentesVisuales
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Drawing2D
Imports DevComponents
Imports VmaxComVe
Imports InterconectadosLib
Imports System.Threading.Thread
Imports TfhkaNet
Imports MailKit.Net.Smtp
Imports MimeKit
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CashBackFidelizacion
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents allows handlers in other parts of this partial class to attach through Handles
    ''' clauses. Friend access makes these controls reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents Txt_correo As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Lbl_Codigo As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Txt_direccion As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_telefono As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_nomcliente As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_cedula As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_NumDoc As Label
    Friend WithEvents Txt_comentario As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_MontoBs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_TextoEfectivoBs As Label
    Friend WithEvents Txt_SaldoUSD As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label11 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Txt_MontoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_montous As Label
    Friend WithEvents Grd_CashBack As DataGridView
    Friend WithEvents Txt_TotalBs As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label29 As Label
    Friend WithEvents Txt_TotalUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label28 As Label
    Friend WithEvents Panel_FormaPago As Panel
    Friend WithEvents Label23 As Label
    Friend WithEvents Txt_NroTransaccion As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_Banco As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents lblfp As Label
    Friend WithEvents Lbl_FormaPago As Label
    Friend WithEvents FechaTransferencia As DateTimePicker
    Friend WithEvents lbl_fechatransf As Label
    Friend WithEvents Btn_Guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Salir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Efectivo As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EfectivoOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Transferencia As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TransferenciaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoMovil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Banco As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Txt_PtosDisponibles As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Despite the Txt prefix, these three rate fields are LabelX display controls, not editable
    ''' text boxes.
    ''' </summary>
    Friend WithEvents Txt_TasaEUR As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label7 As Label
    Friend WithEvents Txt_TasaUsd As DevComponents.DotNetBar.LabelX
    Friend WithEvents Txt_tasaCOP As DevComponents.DotNetBar.LabelX
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label

    ''' <summary>
    ''' At class level Dim means Private. These start as empty strings or zero, so a read before any
    ''' assignment still returns a defined value.
    ''' </summary>
    Dim Resultado As String = ""
    ''' <summary>
    ''' Each DataSet is created together with the form, so callers can fill or read it right after
    ''' construction without checking for Nothing.
    ''' </summary>
    Public DatosCashBack As New DataSet
    Public DatosCliente As New DataSet
    Public DatosFormaPago As New DataSet
    Public DatosBancos As New DataSet
    Dim Correlativo As String = ""
    Public Posicion As Integer = 0
    ''' <summary>
    ''' Decimal keeps the bolivar and dollar amounts free of binary floating-point rounding.
    ''' </summary>
    Dim MontoBS As Decimal = 0
    Dim MontoUSD As Decimal = 0
    ''Variables Necesarias para el Pago Transferencia OM 
    Public IDPagoOM As Integer = 0
    ''' <summary>
    ''' This starts as Nothing, so any code that reads it must check that it has been set first.
    ''' </summary>
    Dim resultadoMerchant As Newtonsoft.Json.Linq.JObject
    Dim TipoTarjetaMerchant As String = ""

    ''Variables Necesarias para el pago movil a la cuenta 
    Public RifTrasnferencia As String = ""
    Public TelefonoTrasnferencia As String = ""
    ''' <summary>
    ''' This starts as False. It is Private, unlike the Public fields around it, so only code inside
    ''' the form can change it.
    ''' </summary>
    Private PagoFinalizado As Boolean = False

    ''' <summary>
    ''' In VB, field initializers run before this constructor body, so the DataSets and default
    ''' values are already in place when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when the call comes from finalization, and managed components
            ' should be released only when it is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, the base Form disposal still runs if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>The designer layout is lost; DisenoFormulario builds the declared controls.</summary>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        DisenoFormulario.Construir(Me, components, "CashBack de fidelización")
    End Sub
End Class
