' Declares the form's shared state, which is created with each instance: several DataSets, a
' decimal amount, two string lists and a Loaded flag that starts False. The constructor builds the
' designer controls, and Dispose releases them.
Imports EVSAZA.Framework
Imports EVSAZA.Framework.Modelos
Imports EVSAZA.Framework.Modelos.Entidades
Imports EVSAZA.Framework.Modelos.DTO
Imports KLK_ComponentesVisuales
Imports DevComponents.DotNetBar2
Imports Newtonsoft.Json
Imports DevComponents.DotNetBar2.TabStrip
Imports EVSAZA.Framework.Utils
Imports EVSAZA.Framework.Utils.LecturaXML
Imports KLK_ComponentesVisuales.Comunes
Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Public CerrarDiaAnterior As Boolean = False

    Dim Loaded As Boolean = False

    Dim DataMontos As New DataSet
    Dim DataMontosArqueo As New DataSet
    Dim DatosCorrelativos As New DataSet
    Dim DataArqueo As New DataSet
    Dim MontoReintegroDifNotaCredito As Decimal = 0
    Dim ListaTxt_Infomativos As New List(Of String)
    Dim ListaTxt_TeoricosArqueable As New List(Of String)

    ''' <summary>
    ''' Controls exist only after InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only on explicit disposal, and only when the designer
            ' created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base cleanup still runs if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
