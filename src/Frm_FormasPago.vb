Imports KLK_ComponentesVisuales.Buttons

''' <summary>
''' Lists the methods of one payment type as buttons for one of six calling screens, chosen by Caso,
''' and reads and writes that screen's data, label and controls directly.
''' </summary>
Public Class Frm_FormasPago
    ''' <summary>
    ''' Set before the form loads: 1 Frm_Pago, 2 Frm_PagoCred, 3 Frm_Vueltos, 4 Frm_CargarAnticipo,
    ''' 5 Frm_Reintegro, 6 Frm_CashBackFidelizacion. Any other value leaves FormaPago with no table,
    ''' so CrearBotones fails quietly, the panel stays empty and closing writes nothing back.
    ''' </summary>
    Public Caso As Integer = 1
    Dim FormaPago As New DataSet
    Dim TipoCobro As String
    ''' <summary>
    ''' Set only by a button click, just before Close, so FormClosing can tell a choice from a
    ''' cancel.
    ''' </summary>
    Dim FPagoselected As Boolean = False

    Private Sub Frm_FormasPago_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A choice becomes the remembered last one. A cancel, by Escape or the close box, puts the
        ' remembered one back on the caller's label, replacing the payment type text it held while
        ' this dialog was open.
        If FPagoselected Then
            Select Case Caso
                Case 1
                    Globales.UltFPago_Seleccionada = Frm_Pago.Lbl_FormaPago.Text
                Case 2
                    Globales.UltFPago_Seleccionada = Frm_PagoCred.Lbl_FormaPago.Text
                Case 3
                    Globales.UltFPago_Seleccionada = Frm_Vueltos.Lbl_FormaPago.Text
                Case 4
                    Globales.UltFPago_Seleccionada = Frm_CargarAnticipo.Lbl_FormaPago.Text
                Case 5
                    Globales.UltFPago_Seleccionada = Frm_Reintegro.Lbl_FormaPago.Text
                Case 6
                    Globales.UltFPago_Seleccionada = Frm_CashBackFidelizacion.Lbl_FormaPago.Text
            End Select
        Else
            Select Case Caso
                Case 1
                    Frm_Pago.Lbl_FormaPago.Text = Globales.UltFPago_Seleccionada
                Case 2
                    Frm_PagoCred.Lbl_FormaPago.Text = Globales.UltFPago_Seleccionada
                Case 3
                    Frm_Vueltos.Lbl_FormaPago.Text = Globales.UltFPago_Seleccionada
                Case 4
                    Frm_CargarAnticipo.Lbl_FormaPago.Text = Globales.UltFPago_Seleccionada
                Case 5
                    Frm_Reintegro.Lbl_FormaPago.Text = Globales.UltFPago_Seleccionada
                Case 6
                    Frm_CashBackFidelizacion.Lbl_FormaPago.Text = Globales.UltFPago_Seleccionada
            End Select
        End If
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Reaches the form even while a button has focus because KeyPreview is on.
    ''' </summary>
    Private Sub Frm_FormasPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub Frm_FormasPago_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.TopMost = True

            ' At this point the caller's label holds the payment type, not a method, and that text
            ' becomes the filter for the buttons.
            Select Case Caso
                Case 1
                    ' A copy, so nothing done here changes the caller's DataSet.
                    FormaPago = Frm_Pago.DatosFormaPago.Copy
                    TipoCobro = Frm_Pago.Lbl_FormaPago.Text
                Case 2
                    FormaPago = Frm_PagoCred.DatosFormaPago.Copy
                    TipoCobro = Frm_PagoCred.Lbl_FormaPago.Text
                Case 3
                    FormaPago = Frm_Vueltos.DatosFormaPago.Copy
                    TipoCobro = Frm_Vueltos.Lbl_FormaPago.Text
                Case 4
                    FormaPago = Frm_CargarAnticipo.DatosFormaPago.Copy
                    TipoCobro = Frm_CargarAnticipo.Lbl_FormaPago.Text
                Case 5
                    FormaPago = Frm_Reintegro.DatosFormaPago.Copy
                    TipoCobro = Frm_Reintegro.Lbl_FormaPago.Text
                Case 6
                    FormaPago = Frm_CashBackFidelizacion.DatosFormaPago.Copy
                    TipoCobro = Frm_CashBackFidelizacion.Lbl_FormaPago.Text
            End Select

            CrearBotones()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Function CrearBotones() As Boolean
        Try
            ' Clearing first keeps a repeated call from duplicating buttons.
            FLPanel_FormaPago.Controls.Clear()

            Dim size As New Size(30, 30)

            ' Only rows whose TipoFPago equals the label text get a button. If none match, the
            ' panel stays empty and Escape is the only way out.
            For x As Integer = 0 To (FormaPago.Tables(0).Rows.Count - 1)
                If FormaPago.Tables(0).Rows(x).Item("TipoFPago") = TipoCobro Then
                    Dim Btn_FormaPago As New RJButton

                    Btn_FormaPago.Anchor = System.Windows.Forms.AnchorStyles.None
                    Btn_FormaPago.BackColor = System.Drawing.Color.Transparent
                    Btn_FormaPago.BackgroundColor = System.Drawing.Color.White
                    Btn_FormaPago.BackgroundColorChecked = SystemColors.Highlight
                    Btn_FormaPago.BackgroundColorDisabled = Color.LightGray
                    Btn_FormaPago.BackgroundColorHover = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
                    Btn_FormaPago.BackgroundColorPressed = Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
                    Btn_FormaPago.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                    Btn_FormaPago.BorderRadius = 20
                    Btn_FormaPago.BorderSize = 1
                    Btn_FormaPago.ButtonImage = My.Resources.Resources.PuntoDeVenta
                    Btn_FormaPago.Checked = False
                    Btn_FormaPago.Cursor = System.Windows.Forms.Cursors.Hand
                    Btn_FormaPago.FlatAppearance.BorderSize = 0
                    Btn_FormaPago.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                    Btn_FormaPago.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
                    Btn_FormaPago.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                    Btn_FormaPago.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
                    Btn_FormaPago.ImageSizeCustom = New System.Drawing.Size(25, 25)
                    Btn_FormaPago.Location = New System.Drawing.Point(164, 405)
                    Btn_FormaPago.MaximumSize = New System.Drawing.Size(116, 70)
                    Btn_FormaPago.MinimumSize = New System.Drawing.Size(116, 70)
                    ' Name, TabIndex and Tag use the row index in the full table, not a button
                    ' count. For example, if only rows 2 and 4 match, the buttons carry 2 and 4.
                    Btn_FormaPago.Name = String.Format("Btn_{0}", x)
                    Btn_FormaPago.Size = New System.Drawing.Size(116, 70)
                    Btn_FormaPago.TabIndex = x
                    Btn_FormaPago.Text = FormaPago.Tables(0).Rows(x).Item("Descripcion")
                    Btn_FormaPago.TextColor = Color.Empty
                    Btn_FormaPago.TextColorChecked = Color.White
                    Btn_FormaPago.TextColorDisabled = Drawing.Color.DarkGray
                    Btn_FormaPago.TextColorHover = Color.Empty
                    Btn_FormaPago.TextColorPressed = Color.Empty
                    Btn_FormaPago.UseVisualStyleBackColor = False
                    ' Btn_Click hands this Tag to the caller as Posicion, so it must stay the
                    ' table row index.
                    Btn_FormaPago.Tag = x
                    AddHandler Btn_FormaPago.Click, AddressOf Btn_Click
                    FLPanel_FormaPago.Controls.Add(Btn_FormaPago)
                End If
            Next
            Return True
        Catch ex As Exception
            ' Load ignores this result, so a failure only leaves fewer or no buttons.
            Return False
        End Try
    End Function

    Private Sub Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim Boton As RJButton = DirectCast(sender, RJButton)
            Dim Index As Integer = Convert.ToInt32(Boton.Tag)

            Select Case Caso
                Case 1
                    ' Enabled comes first because PerformClick further down does nothing on a
                    ' disabled button.
                    Frm_Pago.Btn_Banco.Enabled = True
                    Frm_Pago.Posicion = CType(DirectCast(sender, RJButton).Tag, Integer)
                    Frm_Pago.Lbl_FormaPago.Text = CType(DirectCast(sender, RJButton).Text, String)
                    Frm_Pago.Txt_NroTransaccion.Focus()
                    Frm_Pago.Timer1.Interval = 100
                    Frm_Pago.Timer1.Enabled = True
                    Frm_Pago.Timer1.Start()
                    ' Must be set before Close, since FormClosing reads it during the Close call.
                    FPagoselected = True
                    ' Close does not end this handler, so the checks below still run, reading
                    ' TipoCobro from this closed form's field.
                    Me.Close()

                    ' Ecommerce skips bank selection and mobile payment runs its own check
                    ' instead. Debit and credit cards skip it when NoRequerirBancoTarjeta is set.
                    ' Every other type opens bank selection.
                    If TipoCobro = "Pagos Ecommerce" Then
                        Exit Select
                    ElseIf TipoCobro = "Pago móvil" Then
                        Frm_Pago.ValidarPagoMovilSinPasarelaPago()
                    Else
                        If {"Tarjeta débito", "Tarjeta crédito"}.Contains(TipoCobro) Then
                            If Globales.ConfigPOS.NoRequerirBancoTarjeta Then
                                Exit Select
                            End If
                        End If

                        Frm_Pago.Btn_Banco.PerformClick()
                    End If

                Case 2
                    Frm_PagoCred.Btn_Banco.Enabled = True
                    Frm_PagoCred.Posicion = CType(DirectCast(sender, RJButton).Tag, Integer)
                    Frm_PagoCred.Lbl_FormaPago.Text = CType(DirectCast(sender, RJButton).Text, String)
                    Frm_PagoCred.Txt_NroTransaccion.Focus()
                    Frm_PagoCred.Timer1.Interval = 100
                    Frm_PagoCred.Timer1.Enabled = True
                    Frm_PagoCred.Timer1.Start()
                    FPagoselected = True

                    ' The follow-up dialog opens before this one closes: under Mono a modal form
                    ' disposed in its FormClosing leaves its loop waiting for a quit message that a
                    ' dialog opened meanwhile would take.
                    If TipoCobro = "Pago móvil" Then
                        Frm_PagoCred.ValidarPagoMovilSinPasarelaPago()
                    ElseIf TipoCobro <> "Pagos Ecommerce" AndAlso Not ({"Tarjeta débito", "Tarjeta crédito"}.Contains(TipoCobro) AndAlso Globales.ConfigPOS.NoRequerirBancoTarjeta) Then
                        Frm_PagoCred.Btn_Banco.PerformClick()
                    End If
                    Me.Close()

                ' Unlike the other cases, no timer is started here, and bank selection always
                ' opens whatever the type.
                Case 3
                    Frm_Vueltos.Btn_Banco.Enabled = True
                    Frm_Vueltos.Posicion = CType(DirectCast(sender, RJButton).Tag, Integer)
                    Frm_Vueltos.Lbl_FormaPago.Text = CType(DirectCast(sender, RJButton).Text, String)
                    Frm_Vueltos.Txt_NroTransaccion.Focus()
                    FPagoselected = True
                    Me.Close()
                    Frm_Vueltos.Btn_Banco.PerformClick()

                Case 4
                    Frm_CargarAnticipo.Btn_Banco.Enabled = True
                    Frm_CargarAnticipo.Posicion = CType(DirectCast(sender, RJButton).Tag, Integer)
                    Frm_CargarAnticipo.Lbl_FormaPago.Text = CType(DirectCast(sender, RJButton).Text, String)
                    Frm_CargarAnticipo.Txt_NroTransaccion.Focus()
                    Frm_CargarAnticipo.Timer1.Interval = 100
                    Frm_CargarAnticipo.Timer1.Enabled = True
                    Frm_CargarAnticipo.Timer1.Start()
                    FPagoselected = True
                    Me.Close()

                    ' There is no Ecommerce branch here, so that type opens bank selection in this
                    ' case.
                    If TipoCobro = "Pago móvil" Then
                        Frm_CargarAnticipo.ValidarPagoMovilSinPasarelaPago()
                    Else
                        If {"Tarjeta débito", "Tarjeta crédito"}.Contains(TipoCobro) Then
                            If Globales.ConfigPOS.NoRequerirBancoTarjeta Then
                                Exit Select
                            End If
                        End If

                        Frm_CargarAnticipo.Btn_Banco.PerformClick()
                    End If

                Case 5
                    Frm_Reintegro.Btn_Banco.Enabled = True
                    Frm_Reintegro.Posicion = CType(DirectCast(sender, RJButton).Tag, Integer)
                    Frm_Reintegro.Lbl_FormaPago.Text = CType(DirectCast(sender, RJButton).Text, String)
                    Frm_Reintegro.Txt_NroTransaccion.Focus()
                    Frm_Reintegro.Timer1.Interval = 100
                    Frm_Reintegro.Timer1.Enabled = True
                    Frm_Reintegro.Timer1.Start()
                    FPagoselected = True
                    Me.Close()
                    ' Cases 5 and 6 always open bank selection, regardless of the type.
                    Frm_Reintegro.Btn_Banco.PerformClick()

                Case 6
                    Frm_CashBackFidelizacion.Btn_Banco.Enabled = True
                    Frm_CashBackFidelizacion.Posicion = CType(DirectCast(sender, RJButton).Tag, Integer)
                    Frm_CashBackFidelizacion.Lbl_FormaPago.Text = CType(DirectCast(sender, RJButton).Text, String)
                    Frm_CashBackFidelizacion.Txt_NroTransaccion.Focus()
                    Frm_CashBackFidelizacion.Timer1.Interval = 100
                    Frm_CashBackFidelizacion.Timer1.Enabled = True
                    Frm_CashBackFidelizacion.Timer1.Start()
                    FPagoselected = True
                    Me.Close()
                    Frm_CashBackFidelizacion.Btn_Banco.PerformClick()
            End Select
        Catch ex As Exception

        End Try
    End Sub
End Class
