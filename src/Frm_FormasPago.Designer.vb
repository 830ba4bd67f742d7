<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_FormasPago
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_FormasPago))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.FLPanel_FormaPago = New System.Windows.Forms.FlowLayoutPanel()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.FLPanel_FormaPago)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(4, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(636, 472)
        Me.ColorGroupBox1.TabIndex = 1207
        Me.ColorGroupBox1.TabStop = False
        '
        'FLPanel_FormaPago
        '
        Me.FLPanel_FormaPago.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.FLPanel_FormaPago.AutoScroll = True
        Me.FLPanel_FormaPago.Location = New System.Drawing.Point(5, 6)
        Me.FLPanel_FormaPago.Name = "FLPanel_FormaPago"
        Me.FLPanel_FormaPago.Size = New System.Drawing.Size(625, 460)
        Me.FLPanel_FormaPago.TabIndex = 43
        '
        'Frm_FormasPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(643, 475)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(659, 514)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(659, 514)
        Me.Name = "Frm_FormasPago"
        Me.Text = "Formas de pago"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents FLPanel_FormaPago As System.Windows.Forms.FlowLayoutPanel
End Class
