<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_Vueltos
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
        Me.components = New System.ComponentModel.Container()
        Me.Panel_FormaPago = New System.Windows.Forms.Panel()
        Me.Btn_Efectivo = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_EfectivoOM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Transferencia = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_TransferenciaOM = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_PagoMovil = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_AnticipoCliente = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_aPagar = New System.Windows.Forms.TextBox()
        Me.Txt_aPagarUSD = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Txt_Pagado = New System.Windows.Forms.TextBox()
        Me.Txt_PagoUSD = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_Restan = New System.Windows.Forms.TextBox()
        Me.Txt_RestanUSD = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lbl_FormaPago = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Lbl_Banco = New System.Windows.Forms.Label()
        Me.Btn_Banco = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_NroTransaccion = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Txt_Monto = New System.Windows.Forms.TextBox()
        Me.txt_usd = New System.Windows.Forms.TextBox()
        Me.Btn_Agregar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Eliminar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Grd_Lineas = New System.Windows.Forms.DataGridView()
        Me.Btn_Aceptar = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Btn_Salir = New KLK_ComponentesVisuales.Buttons.RJButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_FormaPago.SuspendLayout()
        CType(Me.Grd_Lineas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Btn_Efectivo
        '
        Me.Btn_Efectivo.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Efectivo.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Efectivo.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Efectivo.BorderRadius = 15
        Me.Btn_Efectivo.BorderSize = 1
        Me.Btn_Efectivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Efectivo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Efectivo.Location = New System.Drawing.Point(5, 5)
        Me.Btn_Efectivo.Name = "Btn_Efectivo"
        Me.Btn_Efectivo.Size = New System.Drawing.Size(115, 65)
        Me.Btn_Efectivo.TabIndex = 0
        Me.Btn_Efectivo.Text = "Efectivo"
        Me.Btn_Efectivo.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Efectivo.UseVisualStyleBackColor = False
        '
        'Btn_EfectivoOM
        '
        Me.Btn_EfectivoOM.BackColor = System.Drawing.Color.Transparent
        Me.Btn_EfectivoOM.BackgroundColor = System.Drawing.Color.White
        Me.Btn_EfectivoOM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EfectivoOM.BorderRadius = 15
        Me.Btn_EfectivoOM.BorderSize = 1
        Me.Btn_EfectivoOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_EfectivoOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_EfectivoOM.Location = New System.Drawing.Point(125, 5)
        Me.Btn_EfectivoOM.Name = "Btn_EfectivoOM"
        Me.Btn_EfectivoOM.Size = New System.Drawing.Size(115, 65)
        Me.Btn_EfectivoOM.TabIndex = 1
        Me.Btn_EfectivoOM.Text = "Efectivo OM"
        Me.Btn_EfectivoOM.TextColorChecked = System.Drawing.Color.White
        Me.Btn_EfectivoOM.UseVisualStyleBackColor = False
        '
        'Btn_Transferencia
        '
        Me.Btn_Transferencia.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Transferencia.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Transferencia.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Transferencia.BorderRadius = 15
        Me.Btn_Transferencia.BorderSize = 1
        Me.Btn_Transferencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Transferencia.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Transferencia.Location = New System.Drawing.Point(5, 80)
        Me.Btn_Transferencia.Name = "Btn_Transferencia"
        Me.Btn_Transferencia.Size = New System.Drawing.Size(115, 65)
        Me.Btn_Transferencia.TabIndex = 2
        Me.Btn_Transferencia.Text = "Transferencia"
        Me.Btn_Transferencia.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Transferencia.UseVisualStyleBackColor = False
        '
        'Btn_TransferenciaOM
        '
        Me.Btn_TransferenciaOM.BackColor = System.Drawing.Color.Transparent
        Me.Btn_TransferenciaOM.BackgroundColor = System.Drawing.Color.White
        Me.Btn_TransferenciaOM.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_TransferenciaOM.BorderRadius = 15
        Me.Btn_TransferenciaOM.BorderSize = 1
        Me.Btn_TransferenciaOM.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_TransferenciaOM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_TransferenciaOM.Location = New System.Drawing.Point(125, 80)
        Me.Btn_TransferenciaOM.Name = "Btn_TransferenciaOM"
        Me.Btn_TransferenciaOM.Size = New System.Drawing.Size(115, 65)
        Me.Btn_TransferenciaOM.TabIndex = 3
        Me.Btn_TransferenciaOM.Text = "Transferencia OM"
        Me.Btn_TransferenciaOM.TextColorChecked = System.Drawing.Color.White
        Me.Btn_TransferenciaOM.UseVisualStyleBackColor = False
        '
        'Btn_PagoMovil
        '
        Me.Btn_PagoMovil.BackColor = System.Drawing.Color.Transparent
        Me.Btn_PagoMovil.BackgroundColor = System.Drawing.Color.White
        Me.Btn_PagoMovil.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PagoMovil.BorderRadius = 15
        Me.Btn_PagoMovil.BorderSize = 1
        Me.Btn_PagoMovil.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_PagoMovil.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_PagoMovil.Location = New System.Drawing.Point(5, 155)
        Me.Btn_PagoMovil.Name = "Btn_PagoMovil"
        Me.Btn_PagoMovil.Size = New System.Drawing.Size(115, 65)
        Me.Btn_PagoMovil.TabIndex = 4
        Me.Btn_PagoMovil.Text = "Pago móvil"
        Me.Btn_PagoMovil.TextColorChecked = System.Drawing.Color.White
        Me.Btn_PagoMovil.UseVisualStyleBackColor = False
        '
        'Btn_AnticipoCliente
        '
        Me.Btn_AnticipoCliente.BackColor = System.Drawing.Color.Transparent
        Me.Btn_AnticipoCliente.BackgroundColor = System.Drawing.Color.White
        Me.Btn_AnticipoCliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_AnticipoCliente.BorderRadius = 15
        Me.Btn_AnticipoCliente.BorderSize = 1
        Me.Btn_AnticipoCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_AnticipoCliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_AnticipoCliente.Location = New System.Drawing.Point(125, 155)
        Me.Btn_AnticipoCliente.Name = "Btn_AnticipoCliente"
        Me.Btn_AnticipoCliente.Size = New System.Drawing.Size(115, 65)
        Me.Btn_AnticipoCliente.TabIndex = 5
        Me.Btn_AnticipoCliente.Text = "Anticipo Cliente"
        Me.Btn_AnticipoCliente.TextColorChecked = System.Drawing.Color.White
        Me.Btn_AnticipoCliente.UseVisualStyleBackColor = False
        '
        'Panel_FormaPago
        '
        Me.Panel_FormaPago.Controls.Add(Me.Btn_Efectivo)
        Me.Panel_FormaPago.Controls.Add(Me.Btn_EfectivoOM)
        Me.Panel_FormaPago.Controls.Add(Me.Btn_Transferencia)
        Me.Panel_FormaPago.Controls.Add(Me.Btn_TransferenciaOM)
        Me.Panel_FormaPago.Controls.Add(Me.Btn_PagoMovil)
        Me.Panel_FormaPago.Controls.Add(Me.Btn_AnticipoCliente)
        Me.Panel_FormaPago.Location = New System.Drawing.Point(12, 12)
        Me.Panel_FormaPago.Name = "Panel_FormaPago"
        Me.Panel_FormaPago.Size = New System.Drawing.Size(250, 230)
        Me.Panel_FormaPago.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(380, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 15)
        Me.Label4.Text = "Bs"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(540, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 15)
        Me.Label5.Text = "USD"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(280, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 15)
        Me.Label1.Text = "Total"
        '
        'txt_aPagar
        '
        Me.txt_aPagar.Location = New System.Drawing.Point(380, 35)
        Me.txt_aPagar.Name = "txt_aPagar"
        Me.txt_aPagar.ReadOnly = True
        Me.txt_aPagar.TabStop = False
        Me.txt_aPagar.Size = New System.Drawing.Size(150, 20)
        Me.txt_aPagar.TabIndex = 20
        Me.txt_aPagar.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_aPagarUSD
        '
        Me.Txt_aPagarUSD.Location = New System.Drawing.Point(540, 35)
        Me.Txt_aPagarUSD.Name = "Txt_aPagarUSD"
        Me.Txt_aPagarUSD.ReadOnly = True
        Me.Txt_aPagarUSD.TabStop = False
        Me.Txt_aPagarUSD.Size = New System.Drawing.Size(150, 20)
        Me.Txt_aPagarUSD.TabIndex = 21
        Me.Txt_aPagarUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(280, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 15)
        Me.Label2.Text = "Registrado"
        '
        'Txt_Pagado
        '
        Me.Txt_Pagado.Location = New System.Drawing.Point(380, 65)
        Me.Txt_Pagado.Name = "Txt_Pagado"
        Me.Txt_Pagado.ReadOnly = True
        Me.Txt_Pagado.TabStop = False
        Me.Txt_Pagado.Size = New System.Drawing.Size(150, 20)
        Me.Txt_Pagado.TabIndex = 22
        Me.Txt_Pagado.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_PagoUSD
        '
        Me.Txt_PagoUSD.Location = New System.Drawing.Point(540, 65)
        Me.Txt_PagoUSD.Name = "Txt_PagoUSD"
        Me.Txt_PagoUSD.ReadOnly = True
        Me.Txt_PagoUSD.TabStop = False
        Me.Txt_PagoUSD.Size = New System.Drawing.Size(150, 20)
        Me.Txt_PagoUSD.TabIndex = 23
        Me.Txt_PagoUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(280, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 15)
        Me.Label3.Text = "Restan"
        '
        'txt_Restan
        '
        Me.txt_Restan.Location = New System.Drawing.Point(380, 95)
        Me.txt_Restan.Name = "txt_Restan"
        Me.txt_Restan.ReadOnly = True
        Me.txt_Restan.TabStop = False
        Me.txt_Restan.Size = New System.Drawing.Size(150, 20)
        Me.txt_Restan.TabIndex = 24
        Me.txt_Restan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_RestanUSD
        '
        Me.Txt_RestanUSD.Location = New System.Drawing.Point(540, 95)
        Me.Txt_RestanUSD.Name = "Txt_RestanUSD"
        Me.Txt_RestanUSD.ReadOnly = True
        Me.Txt_RestanUSD.TabStop = False
        Me.Txt_RestanUSD.Size = New System.Drawing.Size(150, 20)
        Me.Txt_RestanUSD.TabIndex = 25
        Me.Txt_RestanUSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(280, 138)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 15)
        Me.Label6.Text = "Forma de pago"
        '
        'Lbl_FormaPago
        '
        Me.Lbl_FormaPago.Location = New System.Drawing.Point(380, 138)
        Me.Lbl_FormaPago.Name = "Lbl_FormaPago"
        Me.Lbl_FormaPago.Size = New System.Drawing.Size(230, 15)
        Me.Lbl_FormaPago.Text = "-"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(280, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(95, 15)
        Me.Label7.Text = "Banco"
        '
        'Lbl_Banco
        '
        Me.Lbl_Banco.Location = New System.Drawing.Point(380, 165)
        Me.Lbl_Banco.Name = "Lbl_Banco"
        Me.Lbl_Banco.Size = New System.Drawing.Size(230, 15)
        Me.Lbl_Banco.Text = "-"
        '
        'Btn_Banco
        '
        Me.Btn_Banco.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Banco.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Banco.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Banco.BorderRadius = 15
        Me.Btn_Banco.BorderSize = 1
        Me.Btn_Banco.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Banco.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Banco.Location = New System.Drawing.Point(620, 150)
        Me.Btn_Banco.Name = "Btn_Banco"
        Me.Btn_Banco.Size = New System.Drawing.Size(70, 35)
        Me.Btn_Banco.TabIndex = 7
        Me.Btn_Banco.Text = "Banco"
        Me.Btn_Banco.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Banco.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(280, 198)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 15)
        Me.Label8.Text = "Nro. transacción"
        '
        'Txt_NroTransaccion
        '
        Me.Txt_NroTransaccion.Location = New System.Drawing.Point(380, 195)
        Me.Txt_NroTransaccion.MaxLength = 30
        Me.Txt_NroTransaccion.Name = "Txt_NroTransaccion"
        Me.Txt_NroTransaccion.Size = New System.Drawing.Size(310, 20)
        Me.Txt_NroTransaccion.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(280, 228)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 15)
        Me.Label9.Text = "Monto"
        '
        'Txt_Monto
        '
        Me.Txt_Monto.Location = New System.Drawing.Point(380, 225)
        Me.Txt_Monto.Name = "Txt_Monto"
        Me.Txt_Monto.Size = New System.Drawing.Size(150, 20)
        Me.Txt_Monto.TabIndex = 9
        Me.Txt_Monto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt_usd
        '
        Me.txt_usd.Location = New System.Drawing.Point(540, 225)
        Me.txt_usd.Name = "txt_usd"
        Me.txt_usd.ReadOnly = True
        Me.txt_usd.TabStop = False
        Me.txt_usd.Size = New System.Drawing.Size(150, 20)
        Me.txt_usd.TabIndex = 26
        Me.txt_usd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Btn_Agregar
        '
        Me.Btn_Agregar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Agregar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Agregar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.BorderRadius = 15
        Me.Btn_Agregar.BorderSize = 1
        Me.Btn_Agregar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Agregar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Agregar.Location = New System.Drawing.Point(12, 255)
        Me.Btn_Agregar.Name = "Btn_Agregar"
        Me.Btn_Agregar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Agregar.TabIndex = 10
        Me.Btn_Agregar.Text = "Agregar"
        Me.Btn_Agregar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Agregar.ShortcutText = "F5"
        Me.Btn_Agregar.ShowShortcut = True
        Me.Btn_Agregar.UseVisualStyleBackColor = False
        '
        'Btn_Eliminar
        '
        Me.Btn_Eliminar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Eliminar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Eliminar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.BorderRadius = 15
        Me.Btn_Eliminar.BorderSize = 1
        Me.Btn_Eliminar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Eliminar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Eliminar.Location = New System.Drawing.Point(137, 255)
        Me.Btn_Eliminar.Name = "Btn_Eliminar"
        Me.Btn_Eliminar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Eliminar.TabIndex = 11
        Me.Btn_Eliminar.Text = "Eliminar"
        Me.Btn_Eliminar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Eliminar.ShortcutText = "F6"
        Me.Btn_Eliminar.ShowShortcut = True
        Me.Btn_Eliminar.UseVisualStyleBackColor = False
        '
        'Grd_Lineas
        '
        Me.Grd_Lineas.AllowUserToAddRows = False
        Me.Grd_Lineas.AllowUserToDeleteRows = False
        Me.Grd_Lineas.BackgroundColor = System.Drawing.Color.White
        Me.Grd_Lineas.Location = New System.Drawing.Point(12, 310)
        Me.Grd_Lineas.Name = "Grd_Lineas"
        Me.Grd_Lineas.ReadOnly = True
        Me.Grd_Lineas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grd_Lineas.Size = New System.Drawing.Size(736, 110)
        Me.Grd_Lineas.TabIndex = 12
        '
        'Btn_Aceptar
        '
        Me.Btn_Aceptar.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Aceptar.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Aceptar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.BorderRadius = 15
        Me.Btn_Aceptar.BorderSize = 1
        Me.Btn_Aceptar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Aceptar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Aceptar.Location = New System.Drawing.Point(512, 428)
        Me.Btn_Aceptar.Name = "Btn_Aceptar"
        Me.Btn_Aceptar.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Aceptar.TabIndex = 13
        Me.Btn_Aceptar.Text = "Aceptar"
        Me.Btn_Aceptar.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Aceptar.ShortcutText = "F2"
        Me.Btn_Aceptar.ShowShortcut = True
        Me.Btn_Aceptar.UseVisualStyleBackColor = False
        '
        'Btn_Salir
        '
        Me.Btn_Salir.BackColor = System.Drawing.Color.Transparent
        Me.Btn_Salir.BackgroundColor = System.Drawing.Color.White
        Me.Btn_Salir.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Salir.BorderRadius = 15
        Me.Btn_Salir.BorderSize = 1
        Me.Btn_Salir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Btn_Salir.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
        Me.Btn_Salir.Location = New System.Drawing.Point(633, 428)
        Me.Btn_Salir.Name = "Btn_Salir"
        Me.Btn_Salir.Size = New System.Drawing.Size(115, 45)
        Me.Btn_Salir.TabIndex = 14
        Me.Btn_Salir.Text = "Salir"
        Me.Btn_Salir.TextColorChecked = System.Drawing.Color.White
        Me.Btn_Salir.ShortcutText = "ESC"
        Me.Btn_Salir.ShowShortcut = True
        Me.Btn_Salir.UseVisualStyleBackColor = False
        '
        'Frm_Vueltos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(760, 485)
        Me.Controls.Add(Me.Panel_FormaPago)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_aPagar)
        Me.Controls.Add(Me.Txt_aPagarUSD)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Txt_Pagado)
        Me.Controls.Add(Me.Txt_PagoUSD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_Restan)
        Me.Controls.Add(Me.Txt_RestanUSD)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Lbl_FormaPago)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Lbl_Banco)
        Me.Controls.Add(Me.Btn_Banco)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Txt_NroTransaccion)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Txt_Monto)
        Me.Controls.Add(Me.txt_usd)
        Me.Controls.Add(Me.Btn_Agregar)
        Me.Controls.Add(Me.Btn_Eliminar)
        Me.Controls.Add(Me.Grd_Lineas)
        Me.Controls.Add(Me.Btn_Aceptar)
        Me.Controls.Add(Me.Btn_Salir)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_Vueltos"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vueltos"
        Me.Panel_FormaPago.ResumeLayout(False)
        CType(Me.Grd_Lineas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_FormaPago As System.Windows.Forms.Panel
    Friend WithEvents Btn_Efectivo As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_EfectivoOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Transferencia As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_TransferenciaOM As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_PagoMovil As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_AnticipoCliente As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_aPagar As System.Windows.Forms.TextBox
    Friend WithEvents Txt_aPagarUSD As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_Pagado As System.Windows.Forms.TextBox
    Friend WithEvents Txt_PagoUSD As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_Restan As System.Windows.Forms.TextBox
    Friend WithEvents Txt_RestanUSD As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lbl_FormaPago As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Banco As System.Windows.Forms.Label
    Friend WithEvents Btn_Banco As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_NroTransaccion As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_Monto As System.Windows.Forms.TextBox
    Friend WithEvents txt_usd As System.Windows.Forms.TextBox
    Friend WithEvents Btn_Agregar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Eliminar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Grd_Lineas As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_Aceptar As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Btn_Salir As KLK_ComponentesVisuales.Buttons.RJButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
