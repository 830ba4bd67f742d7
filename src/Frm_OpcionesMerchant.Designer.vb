<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_OpcionesMerchant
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_OpcionesMerchant))
        Me.Btn_OpcionesCards = New DevComponents.DotNetBar.ButtonX()
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.btn_ultimoCierre = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_cierre = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_precierre = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_voucherProcesado = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_voucherAprobado = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.btn_anular = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_OpcionesCards
        '
        Me.Btn_OpcionesCards.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.Btn_OpcionesCards.AntiAlias = True
        Me.Btn_OpcionesCards.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.Btn_OpcionesCards.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btn_OpcionesCards.Image = Global.EVSAZA.My.Resources.Resources.Gestion
        Me.Btn_OpcionesCards.ImageFixedSize = New System.Drawing.Size(40, 40)
        Me.Btn_OpcionesCards.ImagePosition = DevComponents.DotNetBar.eImagePosition.Top
        Me.Btn_OpcionesCards.Location = New System.Drawing.Point(180, 191)
        Me.Btn_OpcionesCards.Name = "Btn_OpcionesCards"
        Me.Btn_OpcionesCards.Shape = New DevComponents.DotNetBar.RoundRectangleShapeDescriptor(2)
        Me.Btn_OpcionesCards.Size = New System.Drawing.Size(150, 70)
        Me.Btn_OpcionesCards.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.Btn_OpcionesCards.TabIndex = 144
        Me.Btn_OpcionesCards.TabStop = False
        Me.Btn_OpcionesCards.Text = "F7 -> Opciones Cards"
        Me.Btn_OpcionesCards.Visible = False
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.btn_ultimoCierre)
        Me.ColorGroupBox1.Controls.Add(Me.btn_cierre)
        Me.ColorGroupBox1.Controls.Add(Me.btn_precierre)
        Me.ColorGroupBox1.Controls.Add(Me.btn_voucherProcesado)
        Me.ColorGroupBox1.Controls.Add(Me.btn_voucherAprobado)
        Me.ColorGroupBox1.Controls.Add(Me.btn_anular)
        Me.ColorGroupBox1.Location = New System.Drawing.Point(3, 1)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(508, 169)
        Me.ColorGroupBox1.TabIndex = 1168
        Me.ColorGroupBox1.TabStop = False
        '
        'btn_ultimoCierre
        '
        Me.btn_ultimoCierre.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_ultimoCierre.BackColor = System.Drawing.Color.Transparent
        Me.btn_ultimoCierre.BackgroundColor = System.Drawing.Color.White
        Me.btn_ultimoCierre.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_ultimoCierre.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_ultimoCierre.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_ultimoCierre.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_ultimoCierre.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ultimoCierre.BorderRadius = 20
        Me.btn_ultimoCierre.BorderSize = 1
        Me.btn_ultimoCierre.ButtonImage = Global.EVSAZA.My.Resources.Resources.Carpeta
        Me.btn_ultimoCierre.Checked = False
        Me.btn_ultimoCierre.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_ultimoCierre.FlatAppearance.BorderSize = 0
        Me.btn_ultimoCierre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ultimoCierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ultimoCierre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ultimoCierre.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ultimoCierre.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_ultimoCierre.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_ultimoCierre.Location = New System.Drawing.Point(333, 86)
        Me.btn_ultimoCierre.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_ultimoCierre.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_ultimoCierre.Name = "btn_ultimoCierre"
        Me.btn_ultimoCierre.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_ultimoCierre.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_ultimoCierre.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_ultimoCierre.ShortcutText = "F6"
        Me.btn_ultimoCierre.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_ultimoCierre.ShowShortcut = True
        Me.btn_ultimoCierre.Size = New System.Drawing.Size(150, 70)
        Me.btn_ultimoCierre.TabIndex = 1182
        Me.btn_ultimoCierre.Text = "Último Cierre"
        Me.btn_ultimoCierre.TextColor = System.Drawing.Color.Empty
        Me.btn_ultimoCierre.TextColorChecked = System.Drawing.Color.White
        Me.btn_ultimoCierre.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_ultimoCierre.TextColorHover = System.Drawing.Color.Empty
        Me.btn_ultimoCierre.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_ultimoCierre.UseVisualStyleBackColor = False
        '
        'btn_cierre
        '
        Me.btn_cierre.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_cierre.BackColor = System.Drawing.Color.Transparent
        Me.btn_cierre.BackgroundColor = System.Drawing.Color.White
        Me.btn_cierre.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_cierre.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_cierre.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_cierre.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_cierre.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cierre.BorderRadius = 20
        Me.btn_cierre.BorderSize = 1
        Me.btn_cierre.ButtonImage = Global.EVSAZA.My.Resources.Resources.Recibo
        Me.btn_cierre.Checked = False
        Me.btn_cierre.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_cierre.FlatAppearance.BorderSize = 0
        Me.btn_cierre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_cierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cierre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cierre.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_cierre.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_cierre.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_cierre.Location = New System.Drawing.Point(177, 86)
        Me.btn_cierre.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_cierre.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_cierre.Name = "btn_cierre"
        Me.btn_cierre.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_cierre.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_cierre.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_cierre.ShortcutText = "F5"
        Me.btn_cierre.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_cierre.ShowShortcut = True
        Me.btn_cierre.Size = New System.Drawing.Size(150, 70)
        Me.btn_cierre.TabIndex = 1181
        Me.btn_cierre.Text = "Cierre"
        Me.btn_cierre.TextColor = System.Drawing.Color.Empty
        Me.btn_cierre.TextColorChecked = System.Drawing.Color.White
        Me.btn_cierre.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_cierre.TextColorHover = System.Drawing.Color.Empty
        Me.btn_cierre.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_cierre.UseVisualStyleBackColor = False
        '
        'btn_precierre
        '
        Me.btn_precierre.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_precierre.BackColor = System.Drawing.Color.Transparent
        Me.btn_precierre.BackgroundColor = System.Drawing.Color.White
        Me.btn_precierre.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_precierre.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_precierre.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_precierre.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_precierre.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_precierre.BorderRadius = 20
        Me.btn_precierre.BorderSize = 1
        Me.btn_precierre.ButtonImage = Global.EVSAZA.My.Resources.Resources.NotaCredito
        Me.btn_precierre.Checked = False
        Me.btn_precierre.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_precierre.FlatAppearance.BorderSize = 0
        Me.btn_precierre.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_precierre.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_precierre.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_precierre.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_precierre.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_precierre.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_precierre.Location = New System.Drawing.Point(21, 86)
        Me.btn_precierre.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_precierre.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_precierre.Name = "btn_precierre"
        Me.btn_precierre.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_precierre.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_precierre.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_precierre.ShortcutText = "F4"
        Me.btn_precierre.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_precierre.ShowShortcut = True
        Me.btn_precierre.Size = New System.Drawing.Size(150, 70)
        Me.btn_precierre.TabIndex = 1180
        Me.btn_precierre.Text = "Precierre"
        Me.btn_precierre.TextColor = System.Drawing.Color.Empty
        Me.btn_precierre.TextColorChecked = System.Drawing.Color.White
        Me.btn_precierre.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_precierre.TextColorHover = System.Drawing.Color.Empty
        Me.btn_precierre.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_precierre.UseVisualStyleBackColor = False
        '
        'btn_voucherProcesado
        '
        Me.btn_voucherProcesado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_voucherProcesado.BackColor = System.Drawing.Color.Transparent
        Me.btn_voucherProcesado.BackgroundColor = System.Drawing.Color.White
        Me.btn_voucherProcesado.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_voucherProcesado.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_voucherProcesado.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_voucherProcesado.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_voucherProcesado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_voucherProcesado.BorderRadius = 20
        Me.btn_voucherProcesado.BorderSize = 1
        Me.btn_voucherProcesado.ButtonImage = Global.EVSAZA.My.Resources.Resources.Recibo2
        Me.btn_voucherProcesado.Checked = False
        Me.btn_voucherProcesado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_voucherProcesado.FlatAppearance.BorderSize = 0
        Me.btn_voucherProcesado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_voucherProcesado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_voucherProcesado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_voucherProcesado.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_voucherProcesado.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_voucherProcesado.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_voucherProcesado.Location = New System.Drawing.Point(333, 11)
        Me.btn_voucherProcesado.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_voucherProcesado.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_voucherProcesado.Name = "btn_voucherProcesado"
        Me.btn_voucherProcesado.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_voucherProcesado.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_voucherProcesado.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_voucherProcesado.ShortcutText = "F3"
        Me.btn_voucherProcesado.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_voucherProcesado.ShowShortcut = True
        Me.btn_voucherProcesado.Size = New System.Drawing.Size(150, 70)
        Me.btn_voucherProcesado.TabIndex = 1179
        Me.btn_voucherProcesado.Text = " Último Voucher Procesado"
        Me.btn_voucherProcesado.TextColor = System.Drawing.Color.Empty
        Me.btn_voucherProcesado.TextColorChecked = System.Drawing.Color.White
        Me.btn_voucherProcesado.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_voucherProcesado.TextColorHover = System.Drawing.Color.Empty
        Me.btn_voucherProcesado.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_voucherProcesado.UseVisualStyleBackColor = False
        '
        'btn_voucherAprobado
        '
        Me.btn_voucherAprobado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_voucherAprobado.BackColor = System.Drawing.Color.Transparent
        Me.btn_voucherAprobado.BackgroundColor = System.Drawing.Color.White
        Me.btn_voucherAprobado.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_voucherAprobado.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_voucherAprobado.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_voucherAprobado.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_voucherAprobado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_voucherAprobado.BorderRadius = 20
        Me.btn_voucherAprobado.BorderSize = 1
        Me.btn_voucherAprobado.ButtonImage = Global.EVSAZA.My.Resources.Resources.Recuperar2
        Me.btn_voucherAprobado.Checked = False
        Me.btn_voucherAprobado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_voucherAprobado.FlatAppearance.BorderSize = 0
        Me.btn_voucherAprobado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_voucherAprobado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_voucherAprobado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_voucherAprobado.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_voucherAprobado.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_voucherAprobado.ImageSizeCustom = New System.Drawing.Size(30, 30)
        Me.btn_voucherAprobado.Location = New System.Drawing.Point(177, 11)
        Me.btn_voucherAprobado.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_voucherAprobado.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_voucherAprobado.Name = "btn_voucherAprobado"
        Me.btn_voucherAprobado.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_voucherAprobado.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_voucherAprobado.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_voucherAprobado.ShortcutText = "F2"
        Me.btn_voucherAprobado.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_voucherAprobado.ShowShortcut = True
        Me.btn_voucherAprobado.Size = New System.Drawing.Size(150, 70)
        Me.btn_voucherAprobado.TabIndex = 1178
        Me.btn_voucherAprobado.Text = "Último Voucher Aprobado"
        Me.btn_voucherAprobado.TextColor = System.Drawing.Color.Empty
        Me.btn_voucherAprobado.TextColorChecked = System.Drawing.Color.White
        Me.btn_voucherAprobado.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_voucherAprobado.TextColorHover = System.Drawing.Color.Empty
        Me.btn_voucherAprobado.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_voucherAprobado.UseVisualStyleBackColor = False
        '
        'btn_anular
        '
        Me.btn_anular.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btn_anular.BackColor = System.Drawing.Color.Transparent
        Me.btn_anular.BackgroundColor = System.Drawing.Color.White
        Me.btn_anular.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.btn_anular.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.btn_anular.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.btn_anular.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_anular.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_anular.BorderRadius = 20
        Me.btn_anular.BorderSize = 1
        Me.btn_anular.ButtonImage = Global.EVSAZA.My.Resources.Resources.EliminarLinea
        Me.btn_anular.Checked = False
        Me.btn_anular.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_anular.FlatAppearance.BorderSize = 0
        Me.btn_anular.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_anular.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn_anular.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_anular.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btn_anular.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.btn_anular.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.btn_anular.Location = New System.Drawing.Point(21, 11)
        Me.btn_anular.MaximumSize = New System.Drawing.Size(150, 70)
        Me.btn_anular.MinimumSize = New System.Drawing.Size(150, 70)
        Me.btn_anular.Name = "btn_anular"
        Me.btn_anular.ShortcutBackColor = System.Drawing.Color.Empty
        Me.btn_anular.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btn_anular.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopLeft
        Me.btn_anular.ShortcutText = "F1"
        Me.btn_anular.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.btn_anular.ShowShortcut = True
        Me.btn_anular.Size = New System.Drawing.Size(150, 70)
        Me.btn_anular.TabIndex = 1177
        Me.btn_anular.Text = "Anular Transacción"
        Me.btn_anular.TextColor = System.Drawing.Color.Empty
        Me.btn_anular.TextColorChecked = System.Drawing.Color.White
        Me.btn_anular.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.btn_anular.TextColorHover = System.Drawing.Color.Empty
        Me.btn_anular.TextColorPressed = System.Drawing.Color.Empty
        Me.btn_anular.UseVisualStyleBackColor = False
        '
        'Frm_OpcionesMerchant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(512, 171)
        Me.Controls.Add(Me.Btn_OpcionesCards)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximumSize = New System.Drawing.Size(528, 210)
        Me.MinimumSize = New System.Drawing.Size(528, 210)
        Me.Name = "Frm_OpcionesMerchant"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opciones del merchant"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_OpcionesCards As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents btn_anular As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_voucherProcesado As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_voucherAprobado As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_precierre As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_ultimoCierre As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents btn_cierre As KLK_ComponentesVisuales.Buttons.RJButton
End Class
