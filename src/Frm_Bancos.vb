' Shows a bank picker for one of six calling forms. Load copies that form's DatosBancos table,
' numbers each row in an added posicion column, binds it to Grd_Busqueda and builds one RJButton
' per bank in FLPanel_Bancos. Typing in txt_Buscar filters the grid by code or name, and each grid
' selection change checks the button whose Tag matches the selected row's posicion, keeping grid
' and buttons in step. Button clicks, cell double-clicks and Enter in the search box or grid all
' end in Procesar, which writes the bank name back into the caller chosen by Caso and closes this
' form. Caso must be set before the form loads.
Imports KLK_ComponentesVisuales.Buttons

Public Class Frm_Bancos
    ''' <summary>
    ''' Private copy of the caller's bank data. Load replaces this empty DataSet, and the other
    ''' methods read its Tables(0).
    ''' </summary>
    Dim Bancos As New DataSet
    ''' <summary>
    ''' Picks the calling form in both Load and Procesar. It is text matched numerically against 1
    ''' to 6, so the caller sets it, for example to "3" for Frm_Vueltos, before showing the form.
    ''' </summary>
    Public Caso As String = ""
    Private Sub Frm_Bancos_Load(sender As Object, e As EventArgs) Handles Me.Load
        FormatearGrid(Grd_Busqueda)

        ' The branches differ only in their source form. DataSet.Copy duplicates structure and
        ' rows, so adding the posicion column never changes the caller's own dataset.
        Select Case Caso
            Case 1
                Bancos = Frm_Pago.DatosBancos.Copy
                Bancos.Tables(0).Columns.Add("posicion", GetType(Integer))
                Grd_Busqueda.DataSource = Bancos.Tables(0)
            Case 2
                Bancos = Frm_PagoCred.DatosBancos.Copy
                Bancos.Tables(0).Columns.Add("posicion", GetType(Integer))
                Grd_Busqueda.DataSource = Bancos.Tables(0)
            Case 3
                Bancos = Frm_Vueltos.DatosBancos.Copy
                Bancos.Tables(0).Columns.Add("posicion", GetType(Integer))
                Grd_Busqueda.DataSource = Bancos.Tables(0)
            Case 4
                Bancos = Frm_CargarAnticipo.DatosBancos.Copy
                Bancos.Tables(0).Columns.Add("posicion", GetType(Integer))
                Grd_Busqueda.DataSource = Bancos.Tables(0)
            Case 5
                Bancos = Frm_Reintegro.DatosBancos.Copy
                Bancos.Tables(0).Columns.Add("posicion", GetType(Integer))
                Grd_Busqueda.DataSource = Bancos.Tables(0)
            Case 6
                Bancos = Frm_CashBackFidelizacion.DatosBancos.Copy
                Bancos.Tables(0).Columns.Add("posicion", GetType(Integer))
                Grd_Busqueda.DataSource = Bancos.Tables(0)
        End Select

        ' Hides every bound column, posicion included, then shows only code and name with readable
        ' headers. The name column fills the remaining width.
        For Each Col As DataGridViewColumn In Grd_Busqueda.Columns
            Col.Visible = False
        Next

        Grd_Busqueda.Columns("CodigoBanco").HeaderText = "Código Banco"
        Grd_Busqueda.Columns("NombreBanco").HeaderText = "Nombre Banco"
        Grd_Busqueda.Columns("NombreBanco").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Busqueda.Columns("CodigoBanco").Visible = True
        Grd_Busqueda.Columns("NombreBanco").Visible = True

        ' Stores each row's original index in posicion. Filtered tables carry this value along, so
        ' a button can still be found when the grid shows only a subset: row 4 of the full list
        ' keeps posicion 4 wherever it appears.
        For i As Integer = 0 To Bancos.Tables(0).Rows.Count - 1
            Bancos.Tables(0).Rows(i).Item("posicion") = i
        Next

        ' Buttons are built only after posicion is filled, because each button's Tag is read from
        ' it.
        CrearBotones()
        txt_Buscar.Focus()
    End Sub

    ''' <summary>
    ''' Rebuilds the panel with one fixed 117x70 button per bank row, in table order. Text holds the
    ''' bank name passed to Procesar, and Tag holds posicion for UbicarBoton. Returns False if any
    ''' step throws, and buttons added before the failure stay in the panel.
    ''' </summary>
    Private Function CrearBotones() As Boolean
        Try
            FLPanel_Bancos.Controls.Clear()

            For i = 0 To Bancos.Tables(0).Rows.Count - 1 Step 1
                Dim Tamano As New Size(30, 30)
                Dim Btn As New RJButton
                Btn.Anchor = System.Windows.Forms.AnchorStyles.None
                Btn.BackColor = System.Drawing.Color.Transparent
                Btn.BackgroundColor = System.Drawing.Color.White
                Btn.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
                Btn.BackgroundColorDisabled = System.Drawing.Color.LightGray
                Btn.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
                Btn.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
                Btn.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                Btn.BorderRadius = 20
                Btn.BorderSize = 1
                Btn.ButtonImage = My.Resources.Resources.Banco2
                Btn.Checked = False
                Btn.Cursor = System.Windows.Forms.Cursors.Hand
                Btn.FlatAppearance.BorderSize = 0
                Btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                Btn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
                Btn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                Btn.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
                Btn.ImageSizeCustom = New System.Drawing.Size(26, 18)
                Btn.Location = New System.Drawing.Point(164, 405)
                Btn.MaximumSize = New System.Drawing.Size(117, 70)
                Btn.MinimumSize = New System.Drawing.Size(117, 70)
                ' Name Btn_i and TabIndex i follow the row index, so tab order matches table
                ' order.
                Btn.Name = String.Format("Btn_{0}", i)
                Btn.Size = New System.Drawing.Size(117, 70)
                Btn.TabIndex = i
                Btn.Text = Bancos.Tables(0).Rows(i).Item("NombreBanco")
                Btn.TextColor = System.Drawing.Color.Empty
                Btn.TextColorChecked = System.Drawing.Color.White
                Btn.TextColorDisabled = System.Drawing.Color.DarkGray
                Btn.TextColorHover = System.Drawing.Color.Empty
                Btn.TextColorPressed = System.Drawing.Color.Empty
                Btn.UseVisualStyleBackColor = False
                Btn.Tag = Bancos.Tables(0).Rows(i).Item("posicion")
                AddHandler Btn.Click, AddressOf Btn_Click

                FLPanel_Bancos.Controls.Add(Btn)

            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes the clicked button's text, which is the NombreBanco set in CrearBotones, to Procesar.
    ''' Exceptions are swallowed, so a failed click does nothing.
    ''' </summary>
    Private Sub Btn_Click(sender As Object, e As EventArgs)
        Try
            Dim Btn As RJButton = sender
            Dim Posicion As Integer = Convert.ToInt32(Btn.Tag)
            Procesar(CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enter accepts the highlighted grid row without leaving the search box. An empty grid does
    ''' nothing. With no current row, the inner catch leaves fila at 0 and the first row is used.
    ''' </summary>
    Private Sub txt_Buscar_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_Buscar.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Grd_Busqueda.RowCount > 0 Then
                Try
                    Dim fila As Integer = 0
                    Try
                        fila = Grd_Busqueda.CurrentRow.Index
                    Catch
                    End Try

                    Procesar(Grd_Busqueda.Rows(fila).Cells("NombreBanco").Value)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every button is unchecked first, then only the one whose Tag equals the posicion of grid row
    ''' Fila is checked. Example: if the filter leaves rows with posicion 3 and 7 and Fila is 1,
    ''' Btn_7 becomes checked. With an empty grid all buttons stay unchecked.
    ''' </summary>
    Private Sub UbicarBoton(ByVal Fila As Integer)
        Try
            Dim Botones = FLPanel_Bancos.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()
            For Each Boton As KLK_ComponentesVisuales.Buttons.RJButton In Botones
                Boton.Checked = False
            Next
            Dim Posicion As Integer = -1
            If Grd_Busqueda.RowCount > 0 Then
                Posicion = CInt(Grd_Busqueda.Rows(Fila).Cells("posicion").Value)

                For Each Boton As KLK_ComponentesVisuales.Buttons.RJButton In Botones
                    If Boton.Tag = Posicion Then
                        Boton.Checked = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Takes the name from CurrentRow, not from the clicked cell's row index. If there is no
    ''' current row, the exception is swallowed and nothing happens.
    ''' </summary>
    Private Sub Grd_Busqueda_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grd_Busqueda.CellDoubleClick
        Try
            Procesar(Grd_Busqueda.CurrentRow.Cells("NombreBanco").Value)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same rule as the search box's Enter handler, so a selection can be confirmed
    ''' from either control.
    ''' </summary>
    Private Sub Grd_Busqueda_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Grd_Busqueda.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Grd_Busqueda.RowCount > 0 Then
                Try
                    Dim fila As Integer = 0
                    Try
                        fila = Grd_Busqueda.CurrentRow.Index
                    Catch
                    End Try

                    Procesar(Grd_Busqueda.Rows(fila).Cells("NombreBanco").Value)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Filters on every keystroke with a trimmed, case-insensitive substring match on code or name,
    ''' so empty text matches all rows. The matches are copied into a new table, and posicion
    ''' travels with them.
    ''' </summary>
    Private Sub txt_Buscar_TextChanged(sender As Object, e As EventArgs) Handles txt_Buscar.TextChanged
        Try
            Dim fccxx As String = Me.txt_Buscar.Text.Trim.ToLower
            Dim Info = From row In Bancos.Tables(0)
                       Where (row.Field(Of String)("CodigoBanco").ToLower.Contains(fccxx) _
                       Or row.Field(Of String)("NombreBanco").ToLower.Contains(fccxx))
            If Info.Any Then
                Grd_Busqueda.DataSource = Info.CopyToDataTable
            Else
                ' CopyToDataTable throws on an empty sequence, so when nothing matches an empty
                ' clone with the same columns is bound instead.
                Grd_Busqueda.DataSource = Bancos.Tables(0).Clone
            End If
            Grd_Busqueda.Update()
        Catch ex As Exception

        End Try
        ' Runs even when filtering failed, and re-checks the button for the first visible row.
        UbicarBoton(0)
    End Sub

    ''' <summary>
    ''' Moving through the grid by mouse or arrow keys re-checks the matching button. fila falls
    ''' back to 0 when there is no current row.
    ''' </summary>
    Private Sub Grd_Busqueda_SelectionChanged(sender As Object, e As EventArgs) Handles Grd_Busqueda.SelectionChanged
        Try
            Dim fila As Integer = 0
            Try
                fila = Grd_Busqueda.CurrentRow.Index
            Catch
            End Try

            UbicarBoton(fila)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hands the chosen name to the caller picked by Caso: it re-enables the caller's Btn_Banco and
    ''' shows the name in Lbl_Banco. Cases 1, 2 and 4 focus the lot field when it is enabled,
    ''' otherwise the transaction number; cases 3, 5 and 6 always focus the transaction number. All
    ''' cases except 3 also start the caller's Timer1 at 100 ms.
    ''' </summary>
    Private Sub Procesar(ByVal Banco As String)
        Select Case Caso
            Case 1
                Frm_Pago.Btn_Banco.Enabled = True
                Frm_Pago.Lbl_Banco.Text = Banco
                If Frm_Pago.Txt_Lote.Enabled Then
                    Frm_Pago.Txt_Lote.Focus()
                Else
                    Frm_Pago.Txt_NroTransaccion.Focus()
                End If
                Frm_Pago.Timer1.Interval = 100
                Frm_Pago.Timer1.Enabled = True
                Frm_Pago.Timer1.Start()
            Case 2
                Frm_PagoCred.Btn_Banco.Enabled = True
                Frm_PagoCred.Lbl_Banco.Text = Banco
                If Frm_PagoCred.Txt_Lote.Enabled Then
                    Frm_PagoCred.Txt_Lote.Focus()
                Else
                    Frm_PagoCred.Txt_NroTransaccion.Focus()
                End If
                Frm_PagoCred.Timer1.Interval = 100
                Frm_PagoCred.Timer1.Enabled = True
                Frm_PagoCred.Timer1.Start()
            Case 3
                Frm_Vueltos.Btn_Banco.Enabled = True
                Frm_Vueltos.Lbl_Banco.Text = Banco
                Frm_Vueltos.Txt_NroTransaccion.Focus()
            Case 4
                Frm_CargarAnticipo.Btn_Banco.Enabled = True
                Frm_CargarAnticipo.Lbl_Banco.Text = Banco
                If Frm_CargarAnticipo.txt_lote.Enabled Then
                    Frm_CargarAnticipo.txt_lote.Focus()
                Else
                    Frm_CargarAnticipo.Txt_NroTransaccion.Focus()
                End If
                Frm_CargarAnticipo.Timer1.Interval = 100
                Frm_CargarAnticipo.Timer1.Enabled = True
                Frm_CargarAnticipo.Timer1.Start()
            Case 5
                Frm_Reintegro.Btn_Banco.Enabled = True
                Frm_Reintegro.Lbl_Banco.Text = Banco
                Frm_Reintegro.Txt_NroTransaccion.Focus()

                Frm_Reintegro.Timer1.Interval = 100
                Frm_Reintegro.Timer1.Enabled = True
                Frm_Reintegro.Timer1.Start()
            Case 6
                Frm_CashBackFidelizacion.Btn_Banco.Enabled = True
                Frm_CashBackFidelizacion.Lbl_Banco.Text = Banco
                Frm_CashBackFidelizacion.Txt_NroTransaccion.Focus()
                Frm_CashBackFidelizacion.Timer1.Interval = 100
                Frm_CashBackFidelizacion.Timer1.Enabled = True
                Frm_CashBackFidelizacion.Timer1.Start()

        End Select

        ' Closing and disposing ends this instance after each choice. A Caso outside 1 to 6 still
        ' reaches this point and closes the form without updating any caller.
        Me.Close()
        MyBase.Dispose()
    End Sub

End Class
