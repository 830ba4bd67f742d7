<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_MontoAplicarPromoFormaPago
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_MontoAplicarPromoFormaPago))
        Me.Lbl_nombre = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Txt_TotalOriginal = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_TotalOriginalUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_TotalAplicadoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_TotalAplicado = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_MontoAplicar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Total_Posible_Usd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Total_Posible = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_MontoAplicarUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Mensaje.SuspendLayout()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_nombre
        '
        Me.Lbl_nombre.AutoSize = True
        Me.Lbl_nombre.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_nombre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_nombre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Lbl_nombre.Location = New System.Drawing.Point(15, 19)
        Me.Lbl_nombre.Name = "Lbl_nombre"
        Me.Lbl_nombre.Size = New System.Drawing.Size(120, 15)
        Me.Lbl_nombre.TabIndex = 190
        Me.Lbl_nombre.Text = "Monto a Cancelar"
        '
        'Timer1
        '
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 188)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(403, 17)
        Me.Mensaje.TabIndex = 194
        Me.Mensaje.Text = "StatusStrip2"
        Me.Mensaje.Visible = False
        '
        'Etiqueta
        '
        Me.Etiqueta.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Etiqueta.Name = "Etiqueta"
        Me.Etiqueta.Size = New System.Drawing.Size(119, 12)
        Me.Etiqueta.Text = "ToolStripStatusLabel8"
        '
        'Timer2
        '
        '
        'Txt_TotalOriginal
        '
        Me.Txt_TotalOriginal.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_TotalOriginal.Border.Class = "TextBoxBorder"
        Me.Txt_TotalOriginal.Enabled = False
        Me.Txt_TotalOriginal.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_TotalOriginal.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalOriginal.Location = New System.Drawing.Point(170, 115)
        Me.Txt_TotalOriginal.Name = "Txt_TotalOriginal"
        Me.Txt_TotalOriginal.ReadOnly = True
        Me.Txt_TotalOriginal.Size = New System.Drawing.Size(175, 31)
        Me.Txt_TotalOriginal.TabIndex = 199
        Me.Txt_TotalOriginal.Text = " 0,00"
        Me.Txt_TotalOriginal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_TotalOriginal.Visible = False
        '
        'Txt_TotalOriginalUsd
        '
        Me.Txt_TotalOriginalUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_TotalOriginalUsd.Border.Class = "TextBoxBorder"
        Me.Txt_TotalOriginalUsd.Enabled = False
        Me.Txt_TotalOriginalUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_TotalOriginalUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalOriginalUsd.Location = New System.Drawing.Point(389, 115)
        Me.Txt_TotalOriginalUsd.Name = "Txt_TotalOriginalUsd"
        Me.Txt_TotalOriginalUsd.ReadOnly = True
        Me.Txt_TotalOriginalUsd.Size = New System.Drawing.Size(164, 31)
        Me.Txt_TotalOriginalUsd.TabIndex = 200
        Me.Txt_TotalOriginalUsd.Text = " 0,00"
        Me.Txt_TotalOriginalUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_TotalOriginalUsd.Visible = False
        '
        'Txt_TotalAplicadoUsd
        '
        Me.Txt_TotalAplicadoUsd.BackColor = System.Drawing.Color.OldLace
        '
        '
        '
        Me.Txt_TotalAplicadoUsd.Border.Class = "TextBoxBorder"
        Me.Txt_TotalAplicadoUsd.Enabled = False
        Me.Txt_TotalAplicadoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalAplicadoUsd.Location = New System.Drawing.Point(390, 198)
        Me.Txt_TotalAplicadoUsd.Name = "Txt_TotalAplicadoUsd"
        Me.Txt_TotalAplicadoUsd.ReadOnly = True
        Me.Txt_TotalAplicadoUsd.Size = New System.Drawing.Size(164, 31)
        Me.Txt_TotalAplicadoUsd.TabIndex = 201
        Me.Txt_TotalAplicadoUsd.Text = " 0,00"
        Me.Txt_TotalAplicadoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_TotalAplicadoUsd.Visible = False
        '
        'Txt_TotalAplicado
        '
        Me.Txt_TotalAplicado.BackColor = System.Drawing.Color.OldLace
        '
        '
        '
        Me.Txt_TotalAplicado.Border.Class = "TextBoxBorder"
        Me.Txt_TotalAplicado.Enabled = False
        Me.Txt_TotalAplicado.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_TotalAplicado.Location = New System.Drawing.Point(171, 198)
        Me.Txt_TotalAplicado.Name = "Txt_TotalAplicado"
        Me.Txt_TotalAplicado.ReadOnly = True
        Me.Txt_TotalAplicado.Size = New System.Drawing.Size(175, 31)
        Me.Txt_TotalAplicado.TabIndex = 202
        Me.Txt_TotalAplicado.Text = " 0,00"
        Me.Txt_TotalAplicado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_TotalAplicado.Visible = False
        '
        'Txt_MontoAplicar
        '
        Me.Txt_MontoAplicar.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoAplicar.Border.Class = "TextBoxBorder"
        Me.Txt_MontoAplicar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoAplicar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoAplicar.Location = New System.Drawing.Point(179, 10)
        Me.Txt_MontoAplicar.Name = "Txt_MontoAplicar"
        Me.Txt_MontoAplicar.Size = New System.Drawing.Size(175, 31)
        Me.Txt_MontoAplicar.TabIndex = 203
        Me.Txt_MontoAplicar.Tag = "MONTO"
        Me.Txt_MontoAplicar.Text = " 0,00"
        Me.Txt_MontoAplicar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Total_Posible_Usd
        '
        Me.Txt_Total_Posible_Usd.BackColor = System.Drawing.Color.OldLace
        '
        '
        '
        Me.Txt_Total_Posible_Usd.Border.Class = "TextBoxBorder"
        Me.Txt_Total_Posible_Usd.Enabled = False
        Me.Txt_Total_Posible_Usd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Total_Posible_Usd.Location = New System.Drawing.Point(390, 161)
        Me.Txt_Total_Posible_Usd.Name = "Txt_Total_Posible_Usd"
        Me.Txt_Total_Posible_Usd.ReadOnly = True
        Me.Txt_Total_Posible_Usd.Size = New System.Drawing.Size(164, 31)
        Me.Txt_Total_Posible_Usd.TabIndex = 204
        Me.Txt_Total_Posible_Usd.Text = " 0,00"
        Me.Txt_Total_Posible_Usd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_Total_Posible_Usd.Visible = False
        '
        'Txt_Total_Posible
        '
        Me.Txt_Total_Posible.BackColor = System.Drawing.Color.OldLace
        '
        '
        '
        Me.Txt_Total_Posible.Border.Class = "TextBoxBorder"
        Me.Txt_Total_Posible.Enabled = False
        Me.Txt_Total_Posible.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Total_Posible.Location = New System.Drawing.Point(171, 161)
        Me.Txt_Total_Posible.Name = "Txt_Total_Posible"
        Me.Txt_Total_Posible.ReadOnly = True
        Me.Txt_Total_Posible.Size = New System.Drawing.Size(175, 31)
        Me.Txt_Total_Posible.TabIndex = 205
        Me.Txt_Total_Posible.Text = " 0,00"
        Me.Txt_Total_Posible.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_Total_Posible.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(9, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 15)
        Me.Label1.TabIndex = 206
        Me.Label1.Text = "Total Factura"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(352, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 15)
        Me.Label2.TabIndex = 207
        Me.Label2.Text = "Usd"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(139, 133)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 15)
        Me.Label3.TabIndex = 208
        Me.Label3.Text = "Bs"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(352, 170)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 15)
        Me.Label4.TabIndex = 209
        Me.Label4.Text = "Usd"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(360, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 15)
        Me.Label5.TabIndex = 210
        Me.Label5.Text = "Usd"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(352, 207)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(32, 15)
        Me.Label6.TabIndex = 211
        Me.Label6.Text = "Usd"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(139, 170)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 15)
        Me.Label7.TabIndex = 212
        Me.Label7.Text = "Bs"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(147, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 15)
        Me.Label8.TabIndex = 213
        Me.Label8.Text = "Bs"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(139, 207)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(23, 15)
        Me.Label9.TabIndex = 214
        Me.Label9.Text = "Bs"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(7, 207)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 15)
        Me.Label10.TabIndex = 215
        Me.Label10.Text = "Monto A pagar"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(9, 170)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 15)
        Me.Label11.TabIndex = 216
        Me.Label11.Text = "Total Promoción"
        Me.Label11.Visible = False
        '
        'Txt_MontoAplicarUsd
        '
        Me.Txt_MontoAplicarUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoAplicarUsd.Border.Class = "TextBoxBorder"
        Me.Txt_MontoAplicarUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoAplicarUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoAplicarUsd.Location = New System.Drawing.Point(398, 10)
        Me.Txt_MontoAplicarUsd.Name = "Txt_MontoAplicarUsd"
        Me.Txt_MontoAplicarUsd.Size = New System.Drawing.Size(164, 31)
        Me.Txt_MontoAplicarUsd.TabIndex = 217
        Me.Txt_MontoAplicarUsd.Tag = "MONTO"
        Me.Txt_MontoAplicarUsd.Text = " 0,00"
        Me.Txt_MontoAplicarUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_Aceptar
        '
        Me.Btn_Aceptar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Aceptar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Aceptar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Aceptar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Aceptar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Aceptar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Aceptar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.BorderRadius = 20
        Me.Btn_Aceptar.BorderSize = 1
        Me.Btn_Aceptar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_Aceptar.Checked = False
        Me.Btn_Aceptar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Aceptar.FlatAppearance.BorderSize = 0
        Me.Btn_Aceptar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Aceptar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Aceptar.Location = New System.Drawing.Point(20, 54)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Aceptar.TabIndex = 1168
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Aceptar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Aceptar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'Btn_Cancelar
        '
        Me.Btn_Cancelar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Cancelar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Cancelar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Cancelar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Cancelar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Cancelar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Cancelar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Cancelar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.BorderRadius = 20
        Me.Btn_Cancelar.BorderSize = 1
        Me.Btn_Cancelar.ButtonImage = My.Resources.Resources.Cancelar
        Me.Btn_Cancelar.Checked = False
        Me.Btn_Cancelar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Cancelar.FlatAppearance.BorderSize = 0
        Me.Btn_Cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Cancelar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Cancelar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Cancelar.Location = New System.Drawing.Point(124, 54)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(98, 57)
        Me.Btn_Cancelar.TabIndex = 1167
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Aceptar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_TotalOriginalUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_TotalOriginal)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_MontoAplicarUsd)
        Me.ColorGroupBox1.Controls.Add(Me.Txt_MontoAplicar)
        Me.ColorGroupBox1.Controls.Add(Me.Lbl_nombre)
        Me.ColorGroupBox1.Controls.Add(Me.Label5)
        Me.ColorGroupBox1.Controls.Add(Me.Label8)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(1, 2)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(576, 130)
        Me.ColorGroupBox1.TabIndex = 1169
        Me.ColorGroupBox1.TabStop = False
        '
        'Frm_MontoAplicarPromoFormaPago
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(579, 134)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Txt_Total_Posible)
        Me.Controls.Add(Me.Txt_Total_Posible_Usd)
        Me.Controls.Add(Me.Txt_TotalAplicado)
        Me.Controls.Add(Me.Txt_TotalAplicadoUsd)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Controls.Add(Me.Mensaje)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(595, 173)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(595, 173)
        Me.Name = "Frm_MontoAplicarPromoFormaPago"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Monto"
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ColorGroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_nombre As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Mensaje As StatusStrip
    Friend WithEvents Etiqueta As ToolStripStatusLabel
    Friend WithEvents Timer2 As Timer
    Friend WithEvents Txt_TotalOriginal As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_TotalOriginalUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_TotalAplicadoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_TotalAplicado As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_MontoAplicar As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Total_Posible_Usd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Total_Posible As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Txt_MontoAplicarUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
End Class
