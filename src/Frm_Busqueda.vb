' Declares the search form's controls and state: a grid, a text filter box, five filter combo
' boxes, two timers and three buttons. It also holds public fields a caller can set or read, plus
' private flags, a table and a cancellation source. Dispose releases the designer container before
' the base form.
Imports System.Threading
Imports KLK_ComponentesVisuales

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Frm_Busqueda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the designer controls so each WithEvents field is assigned before the form is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if releasing the container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, not from a finalizer,
            ' and only if it exists.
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
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new instance to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents Grd_Busqueda As DataGridView
    Friend WithEvents BindingNavigatorSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As ToolStripLabel
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As ToolStripLabel
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents BindingNavigator1 As BindingNavigator
    Friend WithEvents txt_filtro As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Lbl_Buscar As Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ExpandablePanel1 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents LabelX5 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents Cbo_Existencia As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Cbo_Categoria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Cbo_Marca As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Cbo_GrpArtc As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Cbo_Departamento As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TimerSearch As System.Windows.Forms.Timer
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents btn_salir As KLK_ComponentesVisuales.Buttons.RJButton

    ''' <summary>
    ''' Created along with the form, so it is not Nothing unless a caller replaces it.
    ''' </summary>
    Public DatosBusqueda As New DataSet
    Public opcioncase As String
    ''' <summary>
    ''' Caso and FiltroBusqueda start as empty strings, while opcioncase stays Nothing until it is
    ''' assigned.
    ''' </summary>
    Public Caso As String = ""
    Public FiltroBusqueda As String = ""
    Private loaded As Boolean = False
    Private botonAceptarPresionado As Boolean = False
    Private dtMaestra As DataTable
    ''' <summary>
    ''' Stays Nothing until it is assigned. Cancelling a CancellationTokenSource signals every token
    ''' taken from it.
    ''' </summary>
    Private backgroundCts As CancellationTokenSource
    Private ModoHibrido As Boolean = False
    Private TipoHibrido As String = ""

End Class
