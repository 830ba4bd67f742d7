<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_OpcionesSitef
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_OpcionesSitef))
        Me.ColorGroupBox1 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_ConsultarLote = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CierrePunto = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_CierreForzado = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ReporteDetallado = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_ReporteTotal = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_PagosElectronicos = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_UltimosTresVoucher = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_UltimoVoucherProcesado = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Anular = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_HistorialZelle = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.ColorGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColorGroupBox1
        '
        Me.ColorGroupBox1.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox1.BackgroundImageCustom = Nothing
        Me.ColorGroupBox1.BackgroundImageLayoutCustom = System.Windows.Forms.ImageLayout.Tile
        Me.ColorGroupBox1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox1.BorderRadius = 15
        Me.ColorGroupBox1.Controls.Add(Me.Btn_HistorialZelle)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ConsultarLote)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CierrePunto)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_CierreForzado)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ReporteDetallado)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_ReporteTotal)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_PagosElectronicos)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_UltimosTresVoucher)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_UltimoVoucherProcesado)
        Me.ColorGroupBox1.Controls.Add(Me.Btn_Anular)
        Me.ColorGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ColorGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.ColorGroupBox1.Name = "ColorGroupBox1"
        Me.ColorGroupBox1.Size = New System.Drawing.Size(489, 372)
        Me.ColorGroupBox1.TabIndex = 1254
        Me.ColorGroupBox1.TabStop = False
        '
        'Btn_ConsultarLote
        '
        Me.Btn_ConsultarLote.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_ConsultarLote.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ConsultarLote.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ConsultarLote.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ConsultarLote.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ConsultarLote.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ConsultarLote.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ConsultarLote.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultarLote.BorderRadius = 20
        Me.Btn_ConsultarLote.BorderSize = 1
        Me.Btn_ConsultarLote.ButtonImage = Global.EVSAZA.My.Resources.Resources.Lupa
        Me.Btn_ConsultarLote.Checked = False
        Me.Btn_ConsultarLote.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ConsultarLote.FlatAppearance.BorderSize = 0
        Me.Btn_ConsultarLote.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ConsultarLote.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultarLote.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultarLote.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ConsultarLote.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_ConsultarLote.Location = New System.Drawing.Point(325, 188)
        Me.Btn_ConsultarLote.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_ConsultarLote.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_ConsultarLote.Name = "Btn_ConsultarLote"
        Me.Btn_ConsultarLote.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ConsultarLote.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ConsultarLote.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_ConsultarLote.ShortcutText = "F9"
        Me.Btn_ConsultarLote.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ConsultarLote.ShowShortcut = True
        Me.Btn_ConsultarLote.Size = New System.Drawing.Size(150, 79)
        Me.Btn_ConsultarLote.TabIndex = 1190
        Me.Btn_ConsultarLote.Text = "Consultar Lote"
        Me.Btn_ConsultarLote.TextColor = System.Drawing.Color.Empty
        Me.Btn_ConsultarLote.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ConsultarLote.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ConsultarLote.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ConsultarLote.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ConsultarLote.UseVisualStyleBackColor = False
        '
        'Btn_CierrePunto
        '
        Me.Btn_CierrePunto.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_CierrePunto.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CierrePunto.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CierrePunto.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CierrePunto.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CierrePunto.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CierrePunto.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CierrePunto.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CierrePunto.BorderRadius = 20
        Me.Btn_CierrePunto.BorderSize = 1
        Me.Btn_CierrePunto.ButtonImage = Global.EVSAZA.My.Resources.Resources.Recibo
        Me.Btn_CierrePunto.Checked = False
        Me.Btn_CierrePunto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CierrePunto.FlatAppearance.BorderSize = 0
        Me.Btn_CierrePunto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CierrePunto.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CierrePunto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CierrePunto.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CierrePunto.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_CierrePunto.Location = New System.Drawing.Point(169, 189)
        Me.Btn_CierrePunto.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CierrePunto.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CierrePunto.Name = "Btn_CierrePunto"
        Me.Btn_CierrePunto.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CierrePunto.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CierrePunto.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_CierrePunto.ShortcutText = "F8"
        Me.Btn_CierrePunto.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CierrePunto.ShowShortcut = True
        Me.Btn_CierrePunto.Size = New System.Drawing.Size(150, 79)
        Me.Btn_CierrePunto.TabIndex = 1189
        Me.Btn_CierrePunto.Text = "Cierre Punto"
        Me.Btn_CierrePunto.TextColor = System.Drawing.Color.Empty
        Me.Btn_CierrePunto.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CierrePunto.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CierrePunto.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CierrePunto.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CierrePunto.UseVisualStyleBackColor = False
        '
        'Btn_CierreForzado
        '
        Me.Btn_CierreForzado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_CierreForzado.BackColor = System.Drawing.Color.Transparent
        Me.Btn_CierreForzado.BackgroundColor = System.Drawing.Color.White
        Me.Btn_CierreForzado.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_CierreForzado.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_CierreForzado.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_CierreForzado.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_CierreForzado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CierreForzado.BorderRadius = 20
        Me.Btn_CierreForzado.BorderSize = 1
        Me.Btn_CierreForzado.ButtonImage = Global.EVSAZA.My.Resources.Resources.Alerta2
        Me.Btn_CierreForzado.Checked = False
        Me.Btn_CierreForzado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_CierreForzado.FlatAppearance.BorderSize = 0
        Me.Btn_CierreForzado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_CierreForzado.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CierreForzado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CierreForzado.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_CierreForzado.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_CierreForzado.Location = New System.Drawing.Point(12, 188)
        Me.Btn_CierreForzado.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CierreForzado.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_CierreForzado.Name = "Btn_CierreForzado"
        Me.Btn_CierreForzado.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_CierreForzado.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_CierreForzado.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_CierreForzado.ShortcutText = "F7"
        Me.Btn_CierreForzado.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_CierreForzado.ShowShortcut = True
        Me.Btn_CierreForzado.Size = New System.Drawing.Size(150, 79)
        Me.Btn_CierreForzado.TabIndex = 1188
        Me.Btn_CierreForzado.Text = "Cierre Forzado"
        Me.Btn_CierreForzado.TextColor = System.Drawing.Color.Empty
        Me.Btn_CierreForzado.TextColorChecked = System.Drawing.Color.White
        Me.Btn_CierreForzado.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_CierreForzado.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_CierreForzado.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_CierreForzado.UseVisualStyleBackColor = False
        '
        'Btn_ReporteDetallado
        '
        Me.Btn_ReporteDetallado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_ReporteDetallado.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ReporteDetallado.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ReporteDetallado.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ReporteDetallado.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ReporteDetallado.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ReporteDetallado.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ReporteDetallado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReporteDetallado.BorderRadius = 20
        Me.Btn_ReporteDetallado.BorderSize = 1
        Me.Btn_ReporteDetallado.ButtonImage = Global.EVSAZA.My.Resources.Resources.Listado4
        Me.Btn_ReporteDetallado.Checked = False
        Me.Btn_ReporteDetallado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ReporteDetallado.FlatAppearance.BorderSize = 0
        Me.Btn_ReporteDetallado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ReporteDetallado.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReporteDetallado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReporteDetallado.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ReporteDetallado.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_ReporteDetallado.Location = New System.Drawing.Point(325, 103)
        Me.Btn_ReporteDetallado.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_ReporteDetallado.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_ReporteDetallado.Name = "Btn_ReporteDetallado"
        Me.Btn_ReporteDetallado.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ReporteDetallado.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReporteDetallado.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_ReporteDetallado.ShortcutText = "F6"
        Me.Btn_ReporteDetallado.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReporteDetallado.ShowShortcut = True
        Me.Btn_ReporteDetallado.Size = New System.Drawing.Size(150, 79)
        Me.Btn_ReporteDetallado.TabIndex = 1187
        Me.Btn_ReporteDetallado.Text = "Reporte Detallado (Punto)"
        Me.Btn_ReporteDetallado.TextColor = System.Drawing.Color.Empty
        Me.Btn_ReporteDetallado.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ReporteDetallado.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ReporteDetallado.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ReporteDetallado.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ReporteDetallado.UseVisualStyleBackColor = False
        '
        'Btn_ReporteTotal
        '
        Me.Btn_ReporteTotal.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_ReporteTotal.BackColor = System.Drawing.Color.Transparent
        Me.Btn_ReporteTotal.BackgroundColor = System.Drawing.Color.White
        Me.Btn_ReporteTotal.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_ReporteTotal.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_ReporteTotal.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_ReporteTotal.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_ReporteTotal.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReporteTotal.BorderRadius = 20
        Me.Btn_ReporteTotal.BorderSize = 1
        Me.Btn_ReporteTotal.ButtonImage = Global.EVSAZA.My.Resources.Resources.Listado5
        Me.Btn_ReporteTotal.Checked = False
        Me.Btn_ReporteTotal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_ReporteTotal.FlatAppearance.BorderSize = 0
        Me.Btn_ReporteTotal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_ReporteTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReporteTotal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReporteTotal.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_ReporteTotal.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_ReporteTotal.Location = New System.Drawing.Point(169, 104)
        Me.Btn_ReporteTotal.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_ReporteTotal.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_ReporteTotal.Name = "Btn_ReporteTotal"
        Me.Btn_ReporteTotal.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_ReporteTotal.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_ReporteTotal.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_ReporteTotal.ShortcutText = "F5"
        Me.Btn_ReporteTotal.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_ReporteTotal.ShowShortcut = True
        Me.Btn_ReporteTotal.Size = New System.Drawing.Size(150, 79)
        Me.Btn_ReporteTotal.TabIndex = 1186
        Me.Btn_ReporteTotal.Text = "Reporte Total (Punto)"
        Me.Btn_ReporteTotal.TextColor = System.Drawing.Color.Empty
        Me.Btn_ReporteTotal.TextColorChecked = System.Drawing.Color.White
        Me.Btn_ReporteTotal.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_ReporteTotal.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_ReporteTotal.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_ReporteTotal.UseVisualStyleBackColor = False
        '
        'Btn_PagosElectronicos
        '
        Me.Btn_PagosElectronicos.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_PagosElectronicos.BackColor = System.Drawing.Color.Transparent
        Me.Btn_PagosElectronicos.BackgroundColor = System.Drawing.Color.White
        Me.Btn_PagosElectronicos.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_PagosElectronicos.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_PagosElectronicos.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_PagosElectronicos.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_PagosElectronicos.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PagosElectronicos.BorderRadius = 20
        Me.Btn_PagosElectronicos.BorderSize = 1
        Me.Btn_PagosElectronicos.ButtonImage = Global.EVSAZA.My.Resources.Resources.Lupa2
        Me.Btn_PagosElectronicos.Checked = False
        Me.Btn_PagosElectronicos.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_PagosElectronicos.FlatAppearance.BorderSize = 0
        Me.Btn_PagosElectronicos.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_PagosElectronicos.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PagosElectronicos.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PagosElectronicos.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_PagosElectronicos.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_PagosElectronicos.Location = New System.Drawing.Point(12, 103)
        Me.Btn_PagosElectronicos.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_PagosElectronicos.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_PagosElectronicos.Name = "Btn_PagosElectronicos"
        Me.Btn_PagosElectronicos.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_PagosElectronicos.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PagosElectronicos.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_PagosElectronicos.ShortcutText = "F4"
        Me.Btn_PagosElectronicos.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PagosElectronicos.ShowShortcut = True
        Me.Btn_PagosElectronicos.Size = New System.Drawing.Size(150, 79)
        Me.Btn_PagosElectronicos.TabIndex = 1185
        Me.Btn_PagosElectronicos.Text = "Consultar Transacciones Pagos Electronicos"
        Me.Btn_PagosElectronicos.TextColor = System.Drawing.Color.Empty
        Me.Btn_PagosElectronicos.TextColorChecked = System.Drawing.Color.White
        Me.Btn_PagosElectronicos.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_PagosElectronicos.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_PagosElectronicos.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_PagosElectronicos.UseVisualStyleBackColor = False
        '
        'Btn_UltimosTresVoucher
        '
        Me.Btn_UltimosTresVoucher.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_UltimosTresVoucher.BackColor = System.Drawing.Color.Transparent
        Me.Btn_UltimosTresVoucher.BackgroundColor = System.Drawing.Color.White
        Me.Btn_UltimosTresVoucher.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_UltimosTresVoucher.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_UltimosTresVoucher.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_UltimosTresVoucher.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_UltimosTresVoucher.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_UltimosTresVoucher.BorderRadius = 20
        Me.Btn_UltimosTresVoucher.BorderSize = 1
        Me.Btn_UltimosTresVoucher.ButtonImage = Global.EVSAZA.My.Resources.Resources.Recibo2
        Me.Btn_UltimosTresVoucher.Checked = False
        Me.Btn_UltimosTresVoucher.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_UltimosTresVoucher.FlatAppearance.BorderSize = 0
        Me.Btn_UltimosTresVoucher.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_UltimosTresVoucher.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_UltimosTresVoucher.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_UltimosTresVoucher.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_UltimosTresVoucher.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_UltimosTresVoucher.Location = New System.Drawing.Point(325, 19)
        Me.Btn_UltimosTresVoucher.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_UltimosTresVoucher.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_UltimosTresVoucher.Name = "Btn_UltimosTresVoucher"
        Me.Btn_UltimosTresVoucher.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_UltimosTresVoucher.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_UltimosTresVoucher.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_UltimosTresVoucher.ShortcutText = "F3"
        Me.Btn_UltimosTresVoucher.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_UltimosTresVoucher.ShowShortcut = True
        Me.Btn_UltimosTresVoucher.Size = New System.Drawing.Size(150, 79)
        Me.Btn_UltimosTresVoucher.TabIndex = 1184
        Me.Btn_UltimosTresVoucher.Text = "Último 3 Voucher Procesados"
        Me.Btn_UltimosTresVoucher.TextColor = System.Drawing.Color.Empty
        Me.Btn_UltimosTresVoucher.TextColorChecked = System.Drawing.Color.White
        Me.Btn_UltimosTresVoucher.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_UltimosTresVoucher.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_UltimosTresVoucher.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_UltimosTresVoucher.UseVisualStyleBackColor = False
        '
        'Btn_UltimoVoucherProcesado
        '
        Me.Btn_UltimoVoucherProcesado.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_UltimoVoucherProcesado.BackColor = System.Drawing.Color.Transparent
        Me.Btn_UltimoVoucherProcesado.BackgroundColor = System.Drawing.Color.White
        Me.Btn_UltimoVoucherProcesado.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_UltimoVoucherProcesado.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_UltimoVoucherProcesado.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_UltimoVoucherProcesado.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_UltimoVoucherProcesado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_UltimoVoucherProcesado.BorderRadius = 20
        Me.Btn_UltimoVoucherProcesado.BorderSize = 1
        Me.Btn_UltimoVoucherProcesado.ButtonImage = Global.EVSAZA.My.Resources.Resources.Recuperar2
        Me.Btn_UltimoVoucherProcesado.Checked = False
        Me.Btn_UltimoVoucherProcesado.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_UltimoVoucherProcesado.FlatAppearance.BorderSize = 0
        Me.Btn_UltimoVoucherProcesado.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_UltimoVoucherProcesado.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_UltimoVoucherProcesado.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_UltimoVoucherProcesado.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_UltimoVoucherProcesado.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_UltimoVoucherProcesado.Location = New System.Drawing.Point(169, 19)
        Me.Btn_UltimoVoucherProcesado.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_UltimoVoucherProcesado.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_UltimoVoucherProcesado.Name = "Btn_UltimoVoucherProcesado"
        Me.Btn_UltimoVoucherProcesado.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_UltimoVoucherProcesado.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_UltimoVoucherProcesado.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_UltimoVoucherProcesado.ShortcutText = "F2"
        Me.Btn_UltimoVoucherProcesado.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_UltimoVoucherProcesado.ShowShortcut = True
        Me.Btn_UltimoVoucherProcesado.Size = New System.Drawing.Size(150, 79)
        Me.Btn_UltimoVoucherProcesado.TabIndex = 1183
        Me.Btn_UltimoVoucherProcesado.Text = "Último Voucher Procesado"
        Me.Btn_UltimoVoucherProcesado.TextColor = System.Drawing.Color.Empty
        Me.Btn_UltimoVoucherProcesado.TextColorChecked = System.Drawing.Color.White
        Me.Btn_UltimoVoucherProcesado.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_UltimoVoucherProcesado.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_UltimoVoucherProcesado.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_UltimoVoucherProcesado.UseVisualStyleBackColor = False
        '
        'Btn_Anular
        '
        Me.Btn_Anular.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Anular.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Anular.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Anular.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Anular.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Anular.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Anular.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Anular.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Anular.BorderRadius = 20
        Me.Btn_Anular.BorderSize = 1
        Me.Btn_Anular.ButtonImage = Global.EVSAZA.My.Resources.Resources.EliminarLinea
        Me.Btn_Anular.Checked = False
        Me.Btn_Anular.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Anular.FlatAppearance.BorderSize = 0
        Me.Btn_Anular.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Anular.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Anular.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Anular.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_Anular.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_Anular.Location = New System.Drawing.Point(12, 19)
        Me.Btn_Anular.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_Anular.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_Anular.Name = "Btn_Anular"
        Me.Btn_Anular.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Anular.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Anular.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_Anular.ShortcutText = "F1"
        Me.Btn_Anular.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Anular.ShowShortcut = True
        Me.Btn_Anular.Size = New System.Drawing.Size(150, 79)
        Me.Btn_Anular.TabIndex = 1182
        Me.Btn_Anular.Text = "Anular Transacción"
        Me.Btn_Anular.TextColor = System.Drawing.Color.Empty
        Me.Btn_Anular.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Anular.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Anular.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Anular.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Anular.UseVisualStyleBackColor = False
        '
        'Btn_HistorialZelle
        '
        Me.Btn_HistorialZelle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_HistorialZelle.BackColor = System.Drawing.Color.Transparent
        Me.Btn_HistorialZelle.BackgroundColor = System.Drawing.Color.White
        Me.Btn_HistorialZelle.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_HistorialZelle.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_HistorialZelle.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_HistorialZelle.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_HistorialZelle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_HistorialZelle.BorderRadius = 20
        Me.Btn_HistorialZelle.BorderSize = 1
        Me.Btn_HistorialZelle.ButtonImage = Global.EVSAZA.My.Resources.Resources.Lupa2
        Me.Btn_HistorialZelle.Checked = False
        Me.Btn_HistorialZelle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_HistorialZelle.FlatAppearance.BorderSize = 0
        Me.Btn_HistorialZelle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_HistorialZelle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_HistorialZelle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_HistorialZelle.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_HistorialZelle.ImageSizeCustom = New System.Drawing.Size(35, 35)
        Me.Btn_HistorialZelle.Location = New System.Drawing.Point(169, 274)
        Me.Btn_HistorialZelle.MaximumSize = New System.Drawing.Size(150, 79)
        Me.Btn_HistorialZelle.MinimumSize = New System.Drawing.Size(150, 79)
        Me.Btn_HistorialZelle.Name = "Btn_HistorialZelle"
        Me.Btn_HistorialZelle.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_HistorialZelle.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_HistorialZelle.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.TopRight
        Me.Btn_HistorialZelle.ShortcutText = "F10"
        Me.Btn_HistorialZelle.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_HistorialZelle.ShowShortcut = True
        Me.Btn_HistorialZelle.Size = New System.Drawing.Size(150, 79)
        Me.Btn_HistorialZelle.TabIndex = 1191
        Me.Btn_HistorialZelle.Text = "Consultar Transacciones Zelle"
        Me.Btn_HistorialZelle.TextColor = System.Drawing.Color.Empty
        Me.Btn_HistorialZelle.TextColorChecked = System.Drawing.Color.White
        Me.Btn_HistorialZelle.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_HistorialZelle.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_HistorialZelle.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_HistorialZelle.UseVisualStyleBackColor = False
        '
        'Frm_OpcionesSitef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(489, 372)
        Me.Controls.Add(Me.ColorGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(505, 411)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(505, 411)
        Me.Name = "Frm_OpcionesSitef"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Opciones Sitef"
        Me.ColorGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ColorGroupBox1 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_Anular As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ReporteTotal As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagosElectronicos As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_UltimosTresVoucher As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_UltimoVoucherProcesado As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ConsultarLote As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CierrePunto As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_CierreForzado As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_ReporteDetallado As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_HistorialZelle As KLK_ComponentesVisuales.Buttons.RJButton
End Class
