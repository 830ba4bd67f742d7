<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportsLaunchDespacho
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportsLaunchDespacho))
        Me.CRTar = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.SuspendLayout()
        '
        'CRTar
        '
        Me.CRTar.ActiveViewIndex = -1
        Me.CRTar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CRTar.Cursor = System.Windows.Forms.Cursors.Default
        Me.CRTar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CRTar.Location = New System.Drawing.Point(0, 0)
        Me.CRTar.Name = "CRTar"
        Me.CRTar.SelectionFormula = ""
        Me.CRTar.ShowCloseButton = False
        Me.CRTar.ShowGroupTreeButton = False
        Me.CRTar.ShowRefreshButton = False
        Me.CRTar.ShowTextSearchButton = False
        Me.CRTar.Size = New System.Drawing.Size(676, 461)
        Me.CRTar.TabIndex = 0
        Me.CRTar.ViewTimeSelectionFormula = ""
        '
        'ReportsLaunchDespacho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(676, 461)
        Me.Controls.Add(Me.CRTar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ReportsLaunchDespacho"
        Me.Text = "Reporte"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CRTar As CrystalDecisions.Windows.Forms.CrystalReportViewer

End Class
