<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frm_EfectivoOM_Anticipo
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Btn_p2000 As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_p1000 As KLK_ComponentesVisuales.Buttons.RJButton

    ''' <summary>
    ''' Dim at class level makes this field Private, unlike the Public amounts below.
    ''' </summary>
    Dim ValorUsd As Decimal
    ''' <summary>
    ''' Decimal keeps money amounts exact in base ten. These Public fields start at zero and callers
    ''' can read or set them.
    ''' </summary>
    Public MontoTemp As Decimal
    Public totalD As Decimal


    Private RequiereSerial As Boolean = False
    Dim CodMoneda As String = ""
    ''' <summary>
    ''' Each form instance gets its own DataSet, which holds no tables until filled.
    ''' </summary>
    Private EfectivoOM As New DataSet 'esta tabla contien la fila actual de la tabla tempOM
    ''' <summary>
    ''' Caso is Nothing until a caller assigns it.
    ''' </summary>
    Public Caso As String

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control below stays Nothing
    ''' until it is assigned there, and Handles clauses attach only at that assignment.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Form release its window handle and child controls even if
        ' disposing the component container throws.
        Try
            ' Components are released only on explicit disposal, because during finalization other
            ' managed objects may already be collected. The Nothing check covers a container that
            ' was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
