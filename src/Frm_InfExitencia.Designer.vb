<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_InfExitencia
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LblCodArticulo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lbl_CodAlmacen = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Lbl_Descripcion = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_cantidad = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_precio = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lbl_porc = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lbl_dscto = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbl_impuesto = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lbl_subtotal = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Lbl_CodPromo = New System.Windows.Forms.Label()
        Me.Grd_Existencia = New System.Windows.Forms.DataGridView()
        Me.Btn_Cerrar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Existencia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.Text = "Código"
        '
        'LblCodArticulo
        '
        Me.LblCodArticulo.Location = New System.Drawing.Point(112, 12)
        Me.LblCodArticulo.Name = "LblCodArticulo"
        Me.LblCodArticulo.Size = New System.Drawing.Size(200, 15)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(330, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 15)
        Me.Label2.Text = "Almacén"
        '
        'Lbl_CodAlmacen
        '
        Me.Lbl_CodAlmacen.Location = New System.Drawing.Point(430, 12)
        Me.Lbl_CodAlmacen.Name = "Lbl_CodAlmacen"
        Me.Lbl_CodAlmacen.Size = New System.Drawing.Size(200, 15)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(12, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.Text = "Descripción"
        '
        'Lbl_Descripcion
        '
        Me.Lbl_Descripcion.Location = New System.Drawing.Point(112, 37)
        Me.Lbl_Descripcion.Name = "Lbl_Descripcion"
        Me.Lbl_Descripcion.Size = New System.Drawing.Size(518, 15)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(12, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(95, 15)
        Me.Label4.Text = "Cantidad"
        '
        'lbl_cantidad
        '
        Me.lbl_cantidad.Location = New System.Drawing.Point(112, 62)
        Me.lbl_cantidad.Name = "lbl_cantidad"
        Me.lbl_cantidad.Size = New System.Drawing.Size(200, 15)
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(330, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(95, 15)
        Me.Label5.Text = "Precio"
        '
        'lbl_precio
        '
        Me.lbl_precio.Location = New System.Drawing.Point(430, 62)
        Me.lbl_precio.Name = "lbl_precio"
        Me.lbl_precio.Size = New System.Drawing.Size(200, 15)
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(12, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(95, 15)
        Me.Label6.Text = "% Descuento"
        '
        'lbl_porc
        '
        Me.lbl_porc.Location = New System.Drawing.Point(112, 87)
        Me.lbl_porc.Name = "lbl_porc"
        Me.lbl_porc.Size = New System.Drawing.Size(200, 15)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(330, 87)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 15)
        Me.Label7.Text = "Descuento"
        '
        'lbl_dscto
        '
        Me.lbl_dscto.Location = New System.Drawing.Point(430, 87)
        Me.lbl_dscto.Name = "lbl_dscto"
        Me.lbl_dscto.Size = New System.Drawing.Size(200, 15)
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(12, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 15)
        Me.Label8.Text = "Impuesto"
        '
        'lbl_impuesto
        '
        Me.lbl_impuesto.Location = New System.Drawing.Point(112, 112)
        Me.lbl_impuesto.Name = "lbl_impuesto"
        Me.lbl_impuesto.Size = New System.Drawing.Size(200, 15)
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(330, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 15)
        Me.Label9.Text = "Subtotal"
        '
        'lbl_subtotal
        '
        Me.lbl_subtotal.Location = New System.Drawing.Point(430, 112)
        Me.lbl_subtotal.Name = "lbl_subtotal"
        Me.lbl_subtotal.Size = New System.Drawing.Size(200, 15)
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(12, 137)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(95, 15)
        Me.Label10.Text = "Promoción"
        '
        'Lbl_CodPromo
        '
        Me.Lbl_CodPromo.Location = New System.Drawing.Point(112, 137)
        Me.Lbl_CodPromo.Name = "Lbl_CodPromo"
        Me.Lbl_CodPromo.Size = New System.Drawing.Size(200, 15)
        '
        'Grd_Existencia
        '
        Me.Grd_Existencia.AllowUserToAddRows = False
        Me.Grd_Existencia.AllowUserToDeleteRows = False
        Me.Grd_Existencia.BackgroundColor = System.Drawing.Color.White
        Me.Grd_Existencia.Location = New System.Drawing.Point(12, 165)
        Me.Grd_Existencia.Name = "Grd_Existencia"
        Me.Grd_Existencia.ReadOnly = True
        Me.Grd_Existencia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Existencia.Size = New System.Drawing.Size(616, 180)
        Me.Grd_Existencia.TabIndex = 0
        '
        'Btn_Cerrar
        '
        Me.Btn_Cerrar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Cerrar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Cerrar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cerrar.BorderRadius = 15
        Me.Btn_Cerrar.BorderSize = 1
        Me.Btn_Cerrar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cerrar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cerrar.Location = New System.Drawing.Point(513, 352)
        Me.Btn_Cerrar.Name = "Btn_Cerrar"
        Me.Btn_Cerrar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Cerrar.TabIndex = 1
        Me.Btn_Cerrar.Text = "Cerrar"
        Me.Btn_Cerrar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cerrar.ShortcutText = "ESC"
        Me.Btn_Cerrar.ShowShortcut = True
        Me.Btn_Cerrar.UseVisualStyleBackColor = False
        '
        'Frm_InfExitencia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(640, 405)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LblCodArticulo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Lbl_CodAlmacen)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Lbl_Descripcion)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lbl_cantidad)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lbl_precio)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lbl_porc)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lbl_dscto)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lbl_impuesto)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lbl_subtotal)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Lbl_CodPromo)
        Me.Controls.Add(Me.Grd_Existencia)
        Me.Controls.Add(Me.Btn_Cerrar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_InfExitencia"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Existencia del artículo"
        CType(Me.Grd_Existencia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LblCodArticulo As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CodAlmacen As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Descripcion As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_cantidad As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_precio As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl_porc As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl_dscto As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbl_impuesto As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lbl_subtotal As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Lbl_CodPromo As System.Windows.Forms.Label
    Friend WithEvents Grd_Existencia As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_Cerrar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
