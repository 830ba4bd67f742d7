' Partial WinForms form class that declares the form's disposal, its event-bound buttons and its
' state fields, and builds its controls in the constructor. DataSets, amounts and strings start
' empty or at zero and are read and written by code elsewhere in the class. Public fields let
' other code set or read this state directly.
Imports System.Data.SqlClient
Imports System.Management
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports System.Net.Mail
Imports MimeKit
Imports InterconectadosLib.HardwareFactoryLib
Imports InterconectadosLib.FieldReplacer

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_CargarAnticipo
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally guarantees the base Dispose still runs if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), and only if
            ' the container was created.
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
    ''' WithEvents lets Handles clauses bind to these buttons, and assigning a new instance moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents Btn_Transferencia As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Merchant As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TransferenciaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoMovil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BioPago As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaCredito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TarjetaDebito As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_MegaSoft As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Banco As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CargaAnticipo As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_BuscarCliente As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EstadoCuenta As KLK_ComponentesVisuales.Buttons.RJButton

    Dim Resultado As String = ""
    ''' <summary>
    ''' These DataSets are created with the form and start with no tables, so readers must not
    ''' assume data exists.
    ''' </summary>
    Public DatosAnticipo As New DataSet
    Public DatosCliente As New DataSet
    Public DatosFormaPago As New DataSet
    Public DatosBancos As New DataSet
    Dim Correlativo As String = ""
    Public Posicion As Integer = 0
    ''' <summary>
    ''' Both amounts start at zero.
    ''' </summary>
    Dim MontoBS As Decimal = 0
    Dim MontoUSD As Decimal = 0
    Public IDPagoOM As Integer = 0
    Dim resultadoMerchant As JObject
    Dim TipoTarjetaMerchant As String = ""
    Public RifTrasnferencia As String = ""
    Public TelefonoTrasnferencia As String = ""

    ''' <summary>
    ''' InitializeComponent must run first, otherwise the button fields stay Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
