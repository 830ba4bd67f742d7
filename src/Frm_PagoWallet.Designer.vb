<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PagoWallet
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
        components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_PagoWallet))
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Txt_RestanUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_PagadoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_APagarUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Grd_Wallet = New System.Windows.Forms.DataGridView()
        Me.BindingNavigator1 = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Txt_Codigo_Wallet = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Monto = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Saldo = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Mensaje = New System.Windows.Forms.StatusStrip()
        Me.Etiqueta = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Txt_Restan = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_Pagado = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_APagar = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_SaldoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Txt_MontoUsd = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ColorGroupBox3 = New KLK_ComponentesVisuales.Containers.ColorGroupBox()
        Me.Btn_Eliminar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Agregar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_guardar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Cancelar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Buscar = New KLK_ComponentesVisuales.Buttons.RJButton()
        CType(Me.Grd_Wallet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BindingNavigator1.SuspendLayout()
        Me.Mensaje.SuspendLayout()
        Me.ColorGroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(310, 331)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 24)
        Me.Label10.TabIndex = 238
        Me.Label10.Text = "Restan"
        '
        'Txt_RestanUsd
        '
        Me.Txt_RestanUsd.BackColor = System.Drawing.Color.Navy
        Me.Txt_RestanUsd.FocusHighlightColor = System.Drawing.Color.White
        Me.Txt_RestanUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_RestanUsd.ForeColor = System.Drawing.Color.White
        Me.Txt_RestanUsd.Location = New System.Drawing.Point(598, 322)
        Me.Txt_RestanUsd.Name = "Txt_RestanUsd"
        Me.Txt_RestanUsd.ReadOnly = True
        Me.Txt_RestanUsd.Size = New System.Drawing.Size(139, 38)
        Me.Txt_RestanUsd.TabIndex = 239
        Me.Txt_RestanUsd.TabStop = False
        Me.Txt_RestanUsd.Text = "0,00"
        Me.Txt_RestanUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(310, 291)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 24)
        Me.Label9.TabIndex = 237
        Me.Label9.Text = "Pago"
        '
        'Txt_PagadoUsd
        '
        Me.Txt_PagadoUsd.BackColor = System.Drawing.Color.White
        Me.Txt_PagadoUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_PagadoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_PagadoUsd.ForeColor = System.Drawing.Color.Black
        Me.Txt_PagadoUsd.Location = New System.Drawing.Point(598, 282)
        Me.Txt_PagadoUsd.Name = "Txt_PagadoUsd"
        Me.Txt_PagadoUsd.ReadOnly = True
        Me.Txt_PagadoUsd.Size = New System.Drawing.Size(139, 38)
        Me.Txt_PagadoUsd.TabIndex = 236
        Me.Txt_PagadoUsd.Text = "0,00"
        Me.Txt_PagadoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(310, 255)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 24)
        Me.Label8.TabIndex = 235
        Me.Label8.Text = "A Pagar"
        '
        'Txt_APagarUsd
        '
        Me.Txt_APagarUsd.BackColor = System.Drawing.Color.White
        Me.Txt_APagarUsd.Enabled = False
        Me.Txt_APagarUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_APagarUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_APagarUsd.Location = New System.Drawing.Point(598, 242)
        Me.Txt_APagarUsd.Name = "Txt_APagarUsd"
        Me.Txt_APagarUsd.Size = New System.Drawing.Size(139, 38)
        Me.Txt_APagarUsd.TabIndex = 234
        Me.Txt_APagarUsd.Text = "0,00"
        Me.Txt_APagarUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Grd_Wallet
        '
        Me.Grd_Wallet.AllowUserToAddRows = False
        Me.Grd_Wallet.AllowUserToDeleteRows = False
        Me.Grd_Wallet.AllowUserToOrderColumns = True
        Me.Grd_Wallet.AllowUserToResizeColumns = False
        Me.Grd_Wallet.AllowUserToResizeRows = False
        Me.Grd_Wallet.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Wallet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Grd_Wallet.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.Grd_Wallet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.Grd_Wallet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grd_Wallet.DefaultCellStyle = DataGridViewCellStyle2
        Me.Grd_Wallet.GridColor = System.Drawing.SystemColors.ControlLightLight
        Me.Grd_Wallet.Location = New System.Drawing.Point(7, 89)
        Me.Grd_Wallet.Name = "Grd_Wallet"
        Me.Grd_Wallet.ReadOnly = True
        Me.Grd_Wallet.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(109, Byte), Integer))
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grd_Wallet.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.Grd_Wallet.RowHeadersVisible = False
        Me.Grd_Wallet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grd_Wallet.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.Grd_Wallet.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Wallet.Size = New System.Drawing.Size(626, 146)
        Me.Grd_Wallet.TabIndex = 233
        '
        'BindingNavigator1
        '
        Me.BindingNavigator1.AddNewItem = Nothing
        Me.BindingNavigator1.CountItem = Nothing
        Me.BindingNavigator1.DeleteItem = Nothing
        Me.BindingNavigator1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BindingNavigator1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BindingNavigatorSeparator, Me.ToolStripLabel1, Me.ToolStripSeparator5, Me.ToolStripLabel2, Me.ToolStripSeparator6, Me.ToolStripLabel3, Me.ToolStripSeparator7, Me.ToolStripLabel4, Me.ToolStripSeparator8})
        Me.BindingNavigator1.Location = New System.Drawing.Point(0, 409)
        Me.BindingNavigator1.MoveFirstItem = Nothing
        Me.BindingNavigator1.MoveLastItem = Nothing
        Me.BindingNavigator1.MoveNextItem = Nothing
        Me.BindingNavigator1.MovePreviousItem = Nothing
        Me.BindingNavigator1.Name = "BindingNavigator1"
        Me.BindingNavigator1.PositionItem = Nothing
        Me.BindingNavigator1.Size = New System.Drawing.Size(752, 25)
        Me.BindingNavigator1.TabIndex = 283
        Me.BindingNavigator1.Text = "BindingNavigator1"
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripLabel1.Text = "F2:Guardar"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(56, 22)
        Me.ToolStripLabel2.Text = "F3:Buscar"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(66, 22)
        Me.ToolStripLabel3.Text = "F4:Cancelar"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(102, Byte), Integer))
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(48, 22)
        Me.ToolStripLabel4.Text = "Esc:Salir"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'Txt_Codigo_Wallet
        '
        Me.Txt_Codigo_Wallet.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Codigo_Wallet.Border.Class = "TextBoxBorder"
        Me.Txt_Codigo_Wallet.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Codigo_Wallet.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Codigo_Wallet.Location = New System.Drawing.Point(119, 5)
        Me.Txt_Codigo_Wallet.MaxLength = 20
        Me.Txt_Codigo_Wallet.Name = "Txt_Codigo_Wallet"
        Me.Txt_Codigo_Wallet.Size = New System.Drawing.Size(371, 38)
        Me.Txt_Codigo_Wallet.TabIndex = 284
        Me.Txt_Codigo_Wallet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Monto
        '
        Me.Txt_Monto.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Monto.Border.Class = "TextBoxBorder"
        Me.Txt_Monto.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Monto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Monto.Location = New System.Drawing.Point(119, 45)
        Me.Txt_Monto.Name = "Txt_Monto"
        Me.Txt_Monto.Size = New System.Drawing.Size(204, 38)
        Me.Txt_Monto.TabIndex = 285
        Me.Txt_Monto.Tag = "MONTO"
        Me.Txt_Monto.Text = "0,00"
        Me.Txt_Monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Saldo
        '
        Me.Txt_Saldo.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Saldo.Border.Class = "TextBoxBorder"
        Me.Txt_Saldo.Enabled = False
        Me.Txt_Saldo.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Saldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_Saldo.Location = New System.Drawing.Point(661, 36)
        Me.Txt_Saldo.Name = "Txt_Saldo"
        Me.Txt_Saldo.ReadOnly = True
        Me.Txt_Saldo.Size = New System.Drawing.Size(76, 38)
        Me.Txt_Saldo.TabIndex = 286
        Me.Txt_Saldo.Text = "0,00"
        Me.Txt_Saldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_Saldo.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(651, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 15)
        Me.Label3.TabIndex = 290
        Me.Label3.Text = "Saldo Actual"
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(7, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 15)
        Me.Label1.TabIndex = 289
        Me.Label1.Text = "Wallet"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(7, 60)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(51, 15)
        Me.Label17.TabIndex = 288
        Me.Label17.Text = "Monto:"
        '
        'Mensaje
        '
        Me.Mensaje.AutoSize = False
        Me.Mensaje.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Mensaje.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Etiqueta})
        Me.Mensaje.Location = New System.Drawing.Point(0, 392)
        Me.Mensaje.Name = "Mensaje"
        Me.Mensaje.Size = New System.Drawing.Size(752, 17)
        Me.Mensaje.TabIndex = 291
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
        'Txt_Restan
        '
        Me.Txt_Restan.BackColor = System.Drawing.Color.Navy
        '
        '
        '
        Me.Txt_Restan.Border.Class = "TextBoxBorder"
        Me.Txt_Restan.FocusHighlightColor = System.Drawing.Color.White
        Me.Txt_Restan.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_Restan.ForeColor = System.Drawing.Color.White
        Me.Txt_Restan.Location = New System.Drawing.Point(400, 322)
        Me.Txt_Restan.Name = "Txt_Restan"
        Me.Txt_Restan.ReadOnly = True
        Me.Txt_Restan.Size = New System.Drawing.Size(195, 38)
        Me.Txt_Restan.TabIndex = 294
        Me.Txt_Restan.TabStop = False
        Me.Txt_Restan.Text = "0,00"
        Me.Txt_Restan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Pagado
        '
        Me.Txt_Pagado.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_Pagado.Border.Class = "TextBoxBorder"
        Me.Txt_Pagado.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_Pagado.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_Pagado.ForeColor = System.Drawing.Color.Black
        Me.Txt_Pagado.Location = New System.Drawing.Point(400, 282)
        Me.Txt_Pagado.Name = "Txt_Pagado"
        Me.Txt_Pagado.ReadOnly = True
        Me.Txt_Pagado.Size = New System.Drawing.Size(195, 38)
        Me.Txt_Pagado.TabIndex = 293
        Me.Txt_Pagado.Text = "0,00"
        Me.Txt_Pagado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_APagar
        '
        Me.Txt_APagar.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_APagar.Border.Class = "TextBoxBorder"
        Me.Txt_APagar.Enabled = False
        Me.Txt_APagar.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_APagar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold)
        Me.Txt_APagar.Location = New System.Drawing.Point(400, 242)
        Me.Txt_APagar.Name = "Txt_APagar"
        Me.Txt_APagar.Size = New System.Drawing.Size(195, 38)
        Me.Txt_APagar.TabIndex = 292
        Me.Txt_APagar.Text = "0,00"
        Me.Txt_APagar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_SaldoUsd
        '
        Me.Txt_SaldoUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_SaldoUsd.Border.Class = "TextBoxBorder"
        Me.Txt_SaldoUsd.Enabled = False
        Me.Txt_SaldoUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_SaldoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_SaldoUsd.Location = New System.Drawing.Point(661, 75)
        Me.Txt_SaldoUsd.Name = "Txt_SaldoUsd"
        Me.Txt_SaldoUsd.ReadOnly = True
        Me.Txt_SaldoUsd.Size = New System.Drawing.Size(76, 38)
        Me.Txt_SaldoUsd.TabIndex = 296
        Me.Txt_SaldoUsd.Text = "0,00"
        Me.Txt_SaldoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Txt_SaldoUsd.Visible = False
        '
        'Txt_MontoUsd
        '
        Me.Txt_MontoUsd.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.Txt_MontoUsd.Border.Class = "TextBoxBorder"
        Me.Txt_MontoUsd.FocusHighlightColor = System.Drawing.Color.Navy
        Me.Txt_MontoUsd.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txt_MontoUsd.Location = New System.Drawing.Point(326, 45)
        Me.Txt_MontoUsd.Name = "Txt_MontoUsd"
        Me.Txt_MontoUsd.Size = New System.Drawing.Size(164, 38)
        Me.Txt_MontoUsd.TabIndex = 295
        Me.Txt_MontoUsd.Tag = "MONTO"
        Me.Txt_MontoUsd.Text = "0,00"
        Me.Txt_MontoUsd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColorGroupBox3
        '
        Me.ColorGroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorGroupBox3.BackColor = System.Drawing.Color.White
        Me.ColorGroupBox3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.ColorGroupBox3.BorderRadius = 15
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Eliminar)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Agregar)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Restan)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_SaldoUsd)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Pagado)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_APagar)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_guardar)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Cancelar)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_MontoUsd)
        Me.ColorGroupBox3.Controls.Add(Me.Label10)
        Me.ColorGroupBox3.Controls.Add(Me.Btn_Buscar)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_RestanUsd)
        Me.ColorGroupBox3.Controls.Add(Me.Label3)
        Me.ColorGroupBox3.Controls.Add(Me.Label9)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Saldo)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_PagadoUsd)
        Me.ColorGroupBox3.Controls.Add(Me.Label8)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Codigo_Wallet)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_APagarUsd)
        Me.ColorGroupBox3.Controls.Add(Me.Txt_Monto)
        Me.ColorGroupBox3.Controls.Add(Me.Label17)
        Me.ColorGroupBox3.Controls.Add(Me.Grd_Wallet)
        Me.ColorGroupBox3.Controls.Add(Me.Label1)
        Me.ColorGroupBox3.Location = New System.Drawing.Point(3, 2)
        Me.ColorGroupBox3.Name = "ColorGroupBox3"
        Me.ColorGroupBox3.Size = New System.Drawing.Size(744, 404)
        Me.ColorGroupBox3.TabIndex = 1163
        Me.ColorGroupBox3.TabStop = False
        '
        'Btn_Eliminar
        '
        Me.Btn_Eliminar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Eliminar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Eliminar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Eliminar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Eliminar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Eliminar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Eliminar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Eliminar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.BorderRadius = 18
        Me.Btn_Eliminar.BorderSize = 1
        Me.Btn_Eliminar.ButtonImage = My.Resources.Resources.Eliminar
        Me.Btn_Eliminar.Checked = False
        Me.Btn_Eliminar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Eliminar.FlatAppearance.BorderSize = 0
        Me.Btn_Eliminar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Eliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Eliminar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Eliminar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Eliminar.Location = New System.Drawing.Point(637, 130)
        Me.Btn_Eliminar.MaximumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Eliminar.MinimumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Eliminar.Name = "Btn_Eliminar"
        Me.Btn_Eliminar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Eliminar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Eliminar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.bottomleft
        Me.Btn_Eliminar.ShortcutText = "F6"
        Me.Btn_Eliminar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Eliminar.ShowShortcut = True
        Me.Btn_Eliminar.Size = New System.Drawing.Size(103, 40)
        Me.Btn_Eliminar.TabIndex = 1214
        Me.Btn_Eliminar.Text = "Eliminar"
        Me.Btn_Eliminar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Eliminar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Eliminar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Eliminar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Eliminar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Eliminar.UseVisualStyleBackColor = False
        '
        'Btn_Agregar
        '
        Me.Btn_Agregar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Agregar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Agregar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Agregar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Agregar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Agregar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Agregar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Agregar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.BorderRadius = 18
        Me.Btn_Agregar.BorderSize = 1
        Me.Btn_Agregar.ButtonImage = My.Resources.Resources.Agregar
        Me.Btn_Agregar.Checked = True
        Me.Btn_Agregar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Agregar.FlatAppearance.BorderSize = 0
        Me.Btn_Agregar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Agregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Agregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_Agregar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Agregar.Location = New System.Drawing.Point(637, 176)
        Me.Btn_Agregar.MaximumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Agregar.MinimumSize = New System.Drawing.Size(103, 40)
        Me.Btn_Agregar.Name = "Btn_Agregar"
        Me.Btn_Agregar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Agregar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Agregar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.bottomleft
        Me.Btn_Agregar.ShortcutText = "F5"
        Me.Btn_Agregar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Agregar.ShowShortcut = True
        Me.Btn_Agregar.Size = New System.Drawing.Size(103, 40)
        Me.Btn_Agregar.TabIndex = 1213
        Me.Btn_Agregar.Text = "Agregar"
        Me.Btn_Agregar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Agregar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Agregar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Agregar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Agregar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Agregar.UseVisualStyleBackColor = False
        '
        'Btn_guardar
        '
        Me.Btn_guardar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_guardar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_guardar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_guardar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_guardar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_guardar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_guardar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_guardar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.BorderRadius = 20
        Me.Btn_guardar.BorderSize = 1
        Me.Btn_guardar.ButtonImage = My.Resources.Resources.Aceptar
        Me.Btn_guardar.Checked = False
        Me.Btn_guardar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_guardar.FlatAppearance.BorderSize = 0
        Me.Btn_guardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_guardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_guardar.ImageAlignCustom = System.Drawing.ContentAlignment.TopCenter
        Me.Btn_guardar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_guardar.Location = New System.Drawing.Point(9, 341)
        Me.Btn_guardar.MaximumSize = New System.Drawing.Size(107, 57)
        Me.Btn_guardar.MinimumSize = New System.Drawing.Size(107, 57)
        Me.Btn_guardar.Name = "Btn_guardar"
        Me.Btn_guardar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_guardar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_guardar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.bottomright
        Me.Btn_guardar.ShortcutText = "F2"
        Me.Btn_guardar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_guardar.ShowShortcut = True
        Me.Btn_guardar.Size = New System.Drawing.Size(107, 57)
        Me.Btn_guardar.TabIndex = 1181
        Me.Btn_guardar.Text = "Aceptar"
        Me.Btn_guardar.TextColor = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_guardar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_guardar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_guardar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_guardar.UseVisualStyleBackColor = False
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
        Me.Btn_Cancelar.Location = New System.Drawing.Point(122, 341)
        Me.Btn_Cancelar.MaximumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.MinimumSize = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.Name = "Btn_Cancelar"
        Me.Btn_Cancelar.ShortcutBackColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Cancelar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.bottomright
        Me.Btn_Cancelar.ShortcutText = "ESC"
        Me.Btn_Cancelar.ShortcutTextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Cancelar.ShowShortcut = True
        Me.Btn_Cancelar.Size = New System.Drawing.Size(107, 57)
        Me.Btn_Cancelar.TabIndex = 1180
        Me.Btn_Cancelar.Text = "Cancelar"
        Me.Btn_Cancelar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Cancelar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Cancelar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Cancelar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Cancelar.UseVisualStyleBackColor = False
        '
        'Btn_Buscar
        '
        Me.Btn_Buscar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Btn_Buscar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Buscar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Buscar.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
        Me.Btn_Buscar.BackgroundColorDisabled = System.Drawing.Color.LightGray
        Me.Btn_Buscar.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.Btn_Buscar.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Btn_Buscar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.BorderRadius = 10
        Me.Btn_Buscar.BorderSize = 1
        Me.Btn_Buscar.ButtonImage = My.Resources.Resources.Lupa2
        Me.Btn_Buscar.Checked = False
        Me.Btn_Buscar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Btn_Buscar.FlatAppearance.BorderSize = 0
        Me.Btn_Buscar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Btn_Buscar.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Buscar.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleCenter
        Me.Btn_Buscar.ImageSizeCustom = New System.Drawing.Size(25, 25)
        Me.Btn_Buscar.Location = New System.Drawing.Point(493, 5)
        Me.Btn_Buscar.MaximumSize = New System.Drawing.Size(38, 38)
        Me.Btn_Buscar.MinimumSize = New System.Drawing.Size(38, 38)
        Me.Btn_Buscar.Name = "Btn_Buscar"
        Me.Btn_Buscar.ShortcutBackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Btn_Buscar.ShortcutFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Buscar.ShortcutLocation = KLK_ComponentesVisuales.Buttons.RJButton.BadgeLocation.bottomright
        Me.Btn_Buscar.ShortcutText = ""
        Me.Btn_Buscar.ShortcutTextColor = System.Drawing.Color.White
        Me.Btn_Buscar.ShowShortcut = False
        Me.Btn_Buscar.Size = New System.Drawing.Size(38, 38)
        Me.Btn_Buscar.TabIndex = 1179
        Me.Btn_Buscar.TextColor = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Buscar.TextColorDisabled = System.Drawing.Color.DarkGray
        Me.Btn_Buscar.TextColorHover = System.Drawing.Color.Empty
        Me.Btn_Buscar.TextColorPressed = System.Drawing.Color.Empty
        Me.Btn_Buscar.UseVisualStyleBackColor = False
        '
        'Frm_PagoWallet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(752, 434)
        Me.ControlBox = False
        Me.Controls.Add(Me.Mensaje)
        Me.Controls.Add(Me.BindingNavigator1)
        Me.Controls.Add(Me.ColorGroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(768, 473)
        Me.MinimumSize = New System.Drawing.Size(768, 473)
        Me.Name = "Frm_PagoWallet"
        Me.Text = "Pago Wallet"
        CType(Me.Grd_Wallet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BindingNavigator1.ResumeLayout(False)
        Me.BindingNavigator1.PerformLayout()
        Me.Mensaje.ResumeLayout(False)
        Me.Mensaje.PerformLayout()
        Me.ColorGroupBox3.ResumeLayout(False)
        Me.ColorGroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Txt_RestanUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_PagadoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_APagarUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Grd_Wallet As System.Windows.Forms.DataGridView
    Friend WithEvents BindingNavigator1 As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Txt_Codigo_Wallet As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Monto As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Saldo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Mensaje As System.Windows.Forms.StatusStrip
    Friend WithEvents Etiqueta As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Txt_Restan As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_Pagado As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_APagar As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_SaldoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Txt_MontoUsd As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ColorGroupBox3 As KLK_ComponentesVisuales.Containers.ColorGroupBox
    Friend WithEvents Btn_guardar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Cancelar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Buscar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton
End Class
