''' <summary>
''' Shows a modal picker of active salespeople, with one button per row returned by
''' Globales.Ws.GetVendedorActivosAll, and records the chosen one once a supervisor authorizes the
''' change. Show creates a fresh instance and blocks on ShowDialog. Load fetches the rows and builds
''' the buttons. Btn_Click opens the authorization dialog. If Globales.Autorizado comes back true,
''' it writes the salesperson into Globales.GVendedorCobro, sets IdBoton and closes. IdBoton and
''' FormularioVendedores are shared, so only one picker's result is held at a time, and Show reads
''' IdBoton as soon as its dialog returns.
''' </summary>
Public Class Frm_Vendedores


    Public Caso As Integer = 1
    ''' <summary>
    ''' Shared so that Show, running on the calling instance, can read the value Btn_Click sets on
    ''' the separate instance that Show created.
    ''' </summary>
    Private Shared IdBoton As Integer = 0
    Dim DatosVendedor As New DataSet
    ''' <summary>
    ''' Replaced on every Show call, because FormClosing disposes the form and an instance cannot be
    ''' shown again.
    ''' </summary>
    Private Shared FormularioVendedores As Frm_Vendedores
    ''' <summary>
    ''' Returns 1 only when a supervisor authorized the change, with the chosen salesperson left in
    ''' GVendedorCobro, and 0 otherwise, including when the dialog is closed without choosing.
    ''' IdBoton is shared, so it is reset first to drop a result left by an earlier call.
    ''' </summary>
    Public Overloads Function Show(ByVal Caso As String) As Integer
        IdBoton = 0
        FormularioVendedores = New Frm_Vendedores
        FormularioVendedores.Caso = Caso
        FormularioVendedores.ShowDialog()
        Return IdBoton
    End Function

    Private Sub Frm_Vendedores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' Buttons are built only when the first table has at least one row. An empty result leaves
        ' the panel empty, and the dialog then returns 0 when closed.
        DatosVendedor = Globales.Ws.GetVendedorActivosAll()
        Me.TopMost = True
        If DatosVendedor.Tables.Count > 0 Then
            If DatosVendedor.Tables(0).Rows.Count > 0 Then
                CrearBotonVendedores()
            End If
        End If
    End Sub

    Private Function CrearBotonVendedores() As Boolean
        Try
            ' Clearing first keeps a rebuild from stacking a second set of buttons after the
            ' first.
            FlowLayoutPanel1.Controls.Clear()
            Dim tamañoBoton As New System.Drawing.Size(30, 30)
            For I As Integer = 0 To DatosVendedor.Tables(0).Rows.Count - 1
                Dim Btn_Cliente As New KLK_ComponentesVisuales.Buttons.RJButton
                Btn_Cliente.Anchor = System.Windows.Forms.AnchorStyles.None
                Btn_Cliente.BackColor = System.Drawing.Color.Transparent
                Btn_Cliente.BackgroundColor = System.Drawing.Color.White
                Btn_Cliente.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
                Btn_Cliente.BackgroundColorDisabled = System.Drawing.Color.LightGray
                Btn_Cliente.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
                Btn_Cliente.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
                Btn_Cliente.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                Btn_Cliente.BorderRadius = 20
                Btn_Cliente.BorderSize = 1
                Btn_Cliente.ButtonImage = My.Resources.Cobros
                Btn_Cliente.Checked = False
                Btn_Cliente.Cursor = System.Windows.Forms.Cursors.Hand
                Btn_Cliente.FlatAppearance.BorderSize = 0
                Btn_Cliente.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                Btn_Cliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
                Btn_Cliente.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                Btn_Cliente.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
                Btn_Cliente.ImageSizeCustom = New System.Drawing.Size(35, 35)
                Btn_Cliente.Location = New System.Drawing.Point(164, 405)
                Btn_Cliente.MaximumSize = New System.Drawing.Size(146, 70)
                Btn_Cliente.MinimumSize = New System.Drawing.Size(146, 70)
                Btn_Cliente.Name = String.Format("Btn_{0}", I)
                Btn_Cliente.Size = New System.Drawing.Size(146, 70)
                Btn_Cliente.TabIndex = I
                Btn_Cliente.Text = DatosVendedor.Tables(0).Rows(I).Item("NombreVendedor")
                Btn_Cliente.TextColor = System.Drawing.Color.Empty
                Btn_Cliente.TextColorChecked = System.Drawing.Color.White
                Btn_Cliente.TextColorDisabled = System.Drawing.Color.DarkGray
                Btn_Cliente.TextColorHover = System.Drawing.Color.Empty
                Btn_Cliente.TextColorPressed = System.Drawing.Color.Empty
                Btn_Cliente.UseVisualStyleBackColor = False

                ' The row index links the button back to its data. For example, the third button
                ' gets Tag 2, and Btn_Click reads Rows(2) of DatosVendedor. DatosVendedor is not
                ' reloaded between building and clicking, so the indexes stay valid.
                Btn_Cliente.Tag = I
                AddHandler Btn_Cliente.Click, AddressOf Btn_Click
                FlowLayoutPanel1.Controls.Add(Btn_Cliente)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Private Sub Btn_Click(sender As Object, e As EventArgs)
        Dim Btn As KLK_ComponentesVisuales.Buttons.RJButton = DirectCast(sender, KLK_ComponentesVisuales.Buttons.RJButton)
        Dim TagBtn As Integer = Convert.ToInt32(Btn.Tag)
        Dim AUX As Boolean = False

        If Not AUX Then

            ' Cleared before asking, so only a grant made during this click lets the selection
            ' through.
            Globales.Autorizado = False
            ' When the authorization form already exists, it is only brought forward and not shown
            ' modally. Globales.Autorizado is then checked at once, before any answer is given.
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "VENDEDOR PARA COBRO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR VENDEDOR COBRO"
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "VENDEDOR PARA COBRO"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR VENDEDOR COBRO"
            End If


            ' On refusal IdBoton stays 0 and the picker stays open, so another salesperson can be
            ' tried.
            If Not Globales.Autorizado Then
                IdBoton = 0
                Exit Sub
            End If
            Globales.Autorizado = True

        End If
        ' The chosen salesperson is what the caller and Frm_Pago read, as CodVendedor and NomVendedor.
        Globales.GVendedorCobro = New DataSet
        ' One table with two columns, code first and name second, matching the value order in the
        ' Rows.Add call below.
        Globales.GVendedorCobro.Tables.Add().Columns.AddRange({New DataColumn("CodVendedor"), New DataColumn("NomVendedor")})
        Globales.GVendedorCobro.Tables(0).Rows.Add(DatosVendedor.Tables(0).Rows(TagBtn).Item("CodigoVendedor"), DatosVendedor.Tables(0).Rows(TagBtn).Item("NombreVendedor"))
        ' Set before Close because Close triggers FormClosing, which disposes this form. Show then
        ' returns 1.
        IdBoton = 1
        Me.Close()
    End Sub

    Private Sub Frm_Vendedores_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on close means each instance serves exactly one dialog.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Turns a database image value into a Bitmap. It falls back to the Vendedores resource for
    ''' Nothing, DBNull, an empty array, a value that is not a byte array, or bytes that do not
    ''' decode as an image.
    ''' </summary>
    Private Function BytesToImage(ByVal imageData As Object) As Image
        If imageData Is Nothing OrElse IsDBNull(imageData) Then
            Return My.Resources.Vendedores
        End If

        Try
            ' Convertir de Object a byte()
            Dim imgBytes As Byte() = DirectCast(imageData, Byte())

            If imgBytes.Length = 0 Then
                Return My.Resources.Vendedores
            End If

            Using ms As New IO.MemoryStream(imgBytes)
                Using img As Image = Image.FromStream(ms)
                    ' Copied into a new Bitmap because an image from FromStream depends on its
                    ' stream, and the stream is disposed when the Using block ends.
                    Return New Bitmap(img)
                End Using
            End Using
        Catch ex As Exception
            Return My.Resources.Vendedores
        End Try
    End Function


End Class
