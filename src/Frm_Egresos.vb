''' <summary>
''' Registers cash withdrawals from the till and can cancel them. On load it binds the withdrawal
''' types from the web service to the combo, shows the next withdrawal number and moves focus to the
''' combo. Accepting checks, in order, the number, the type, that the amount is numeric and above
''' zero, and that it does not exceed the cash available for the current opening. Only then does it
''' save through Guardar, whose "0" reply means success, and print a receipt. Cancelling needs the
''' user's own permission or an authorization through the shared Autorizado flag, then voids the
''' number shown.
''' </summary>
Public Class Frm_Egresos

    ''' <summary>
    ''' The shortcuts call PerformClick on the buttons, so each key goes through the same validation
    ''' and permission checks as a mouse click.
    ''' </summary>
    Private Sub Frm_Egresos_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.F3
                Btn_Anular.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    ''' <summary>
    ''' Kept for the form's lifetime because Guardar looks up the SAP account of the selected type
    ''' in table 0.
    ''' </summary>
    Dim DatosTipoEgreso As New DataSet
    Private Sub Frm_Egresos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Atajos dinámicos
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        DatosTipoEgreso = Ws.GetTipoEgresoAll
        Cmb_tipo.DataSource = DatosTipoEgreso.Tables(0)
        Cmb_tipo.DisplayMember = Trim(DatosTipoEgreso.Tables(0).Columns("TipoEgreso").ColumnName.ToString)
        Cmb_tipo.ValueMember = Trim(DatosTipoEgreso.Tables(0).Columns("CodTipoEgreso").ColumnName.ToString)
        ' Starting with no type selected makes Btn_Aceptar refuse to save until the cashier picks
        ' one.
        Cmb_tipo.SelectedIndex = -1

        LimpiarControles()
    End Sub

    Private Sub LimpiarControles()
        ' Reads the first cell of the first row for this register. It runs after each save or
        ' cancellation, so the box always offers the next free number.
        Txt_codigo.Text = Ws.GetEgresoCorrelativo(ConfigCaja.CodCaja).Tables(0).Rows(0).Item(0)
        Txt_monto.Text = FormatNumber(0, 2)
        Cmb_tipo.SelectedIndex = -1
        Txt_comentario.Text = ""

        ' Focus is not set here directly: the timer waits 100 ms, then its tick focuses the combo
        ' and stops itself.
        Timer1.Interval = 100
        Timer1.Enabled = True
        Timer1.Start()
    End Sub

    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
        ' Enter (key code 13) moves on to the comment. Handled keeps the key from being processed
        ' further.
        If e.KeyCode = 13 Then
            e.Handled = True
            Txt_comentario.Focus()
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Cancelling also closes Frm_Opciones, not only this form.
        Frm_Opciones.Close()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Dim resp As String = ""

        If Txt_codigo.Text.Trim.Length = 0 Then
            FrmMensaje_SoloAceptar.Show("El campo código esta vacio", "Información de sistema")
            Exit Sub
        Else
            Try
                If Cmb_tipo.SelectedIndex < 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de egreso", "Información de sistema")
                    Cmb_tipo.Focus()
                    Exit Sub
                Else
                    If Not IsNumeric(Txt_monto.Text) Then
                        FrmMensaje_SoloAceptar.Show("Debe ingresar el monto del egreso", "Información de sistema")
                        Txt_monto.Focus()
                        Exit Sub
                    Else
                        ' Any amount that rounds to zero is rejected here, for example "0.00". An
                        ' amount of "0.01" passes on to the cash check.
                        If CDbl(CDec(Txt_monto.Text)) < 0.000001 Then
                            FrmMensaje_SoloAceptar.Show("El monto del egreso debe ser mayor a cero", "Información de sistema")
                            Txt_monto.Focus()
                            Exit Sub
                        Else
                            Dim MontoDisponible As Decimal = 0
                            Dim DtsMontos As DataSet
                            DtsMontos = New DataSet

                            ' A missing table, an empty table or a DBNull value all count as 0
                            ' available, so any positive amount is then refused.
                            DtsMontos = Ws.GetEfectivoDisponibleEgresosCaja(CodApertura, ConfigCaja.CodCaja)

                            If DtsMontos.Tables.Count > 0 Then
                                If DtsMontos.Tables(0).Rows.Count > 0 Then
                                    If IsDBNull(DtsMontos.Tables(0).Rows(0).Item(0)) Then
                                        MontoDisponible = 0
                                    Else
                                        MontoDisponible = DtsMontos.Tables(0).Rows(0).Item(0)
                                    End If
                                Else
                                    MontoDisponible = 0
                                End If
                            Else
                                MontoDisponible = 0
                            End If

                            ' The test is strict: with 150.00 available, 150 is accepted and
                            ' 150.01 is refused.
                            If CDec(Txt_monto.Text) > MontoDisponible Then
                                FrmMensaje_SoloAceptar.Show("El monto del egreso es mayor al monto disponible en caja", "Información de sistema")
                                Exit Sub
                            End If
                        End If
                    End If
                End If


                Try
                    ' The withdrawal is stored first; the receipt report runs only once Guardar
                    ' has succeeded.
                    resp = Guardar()

                    ' Any reply other than "0" is either the server's text or an exception message
                    ' from Guardar. It is shown raw after the generic notice.
                    If resp <> "0" Then
                        FrmMensaje_SoloAceptar.Show("No se pudo guardar el egreso de caja", "Información de sistema")
                        MsgBox(resp)
                        Exit Sub
                    End If

                    ' These shared report values are reset and the report name set before
                    ' ReportsLaunch is created.
                    Data_Reporte = Nothing
                    Data_Reporte1 = Nothing
                    Reporte = "ReciboEgreso"
                    Dim RForm As New ReportsLaunch
                    If RForm.Created = False Then
                        ' With automatic printing on, the report opens modeless and the form goes
                        ' on at once. Otherwise ShowDialog blocks until the cashier closes the
                        ' report.
                        If ConfigPOS.ImprimirDocAuto = True Then
                            RForm.Show()
                        Else
                            RForm.ShowDialog()
                            RForm.Dispose()
                            RForm = Nothing
                        End If
                    Else
                        RForm.Close()
                        If ConfigPOS.ImprimirDocAuto = True Then
                            RForm.Show()
                        Else
                            RForm.ShowDialog()
                            RForm.Dispose()
                            RForm = Nothing
                        End If
                    End If

                    ' Cerramos el splash si está abierto tras guardar el egreso
                    Try
                        ' A failure closing the splash is swallowed, so it cannot stop the form
                        ' from resetting.
                        CerrarSplashRobusto()
                    Catch
                    End Try

                    LimpiarControles()

                Catch ex As Exception
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error imprimiendo, por favor verifique", "Información del Sistema")
                    Me.KeyPreview = True
                    Exit Sub
                End Try

                ' Reached only after saving, printing and clearing have all finished.
                Me.Close()
                Me.Dispose()
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
            End Try
        End If
    End Sub

    Private Function Guardar() As String
        Try
            Dim resp As String
            Dim TipoEgreso As String = ""
            Dim CodCtaSap As String = ""

            ' SelectedValue holds CodTipoEgreso. If no row matches, First throws, and the catch
            ' returns the message, which the caller treats as a failed save.
            TipoEgreso = CType(Cmb_tipo.SelectedValue, String)
            CodCtaSap = DatosTipoEgreso.Tables(0).Select(String.Format("CodTipoEgreso = '{0}'", TipoEgreso)).First.Item("CodCtaSAP")

            ' The amount typed is taken as dollars. For example, 10 at a TasaUsd of 36.5 gives 365
            ' in bolívares. Both amounts are sent along with all three exchange rates.
            Dim MontoBsRecibido As Decimal = CDec(Txt_monto.Text) * ConfigPOS.TasaCambio.TasaUsd
            Dim MontoUsdRecibido As Decimal = CDec(Txt_monto.Text)

            resp = Ws.CreateUpdateArqueoCaja_Egresos(Txt_codigo.Text, Date.Today, CodApertura, ConfigCaja.CodCaja, CodigoVendedorPOS, Orden, _
                                                     TipoEgreso, Cmb_tipo.Text, CodCtaSap, MontoBsRecibido, MontoUsdRecibido, _
                                                     Usuario, NombreVendedorPOS, Txt_comentario.Text, ConfigPOS.TasaCambio.TasaUsd, ConfigPOS.TasaCambio.TasaEuro, ConfigPOS.TasaCambio.TasaPesos, NroTurno)

            Return resp
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping after the first tick makes the deferred focus happen only once per
        ' LimpiarControles.
        Cmb_tipo.Focus()
        Timer1.Stop()
    End Sub

    Private Sub Cmb_tipo_KeyDown(sender As Object, e As KeyEventArgs) Handles Cmb_tipo.KeyDown
        ' Enter steps from type to amount, then to the comment, whose Enter then fires Accept.
        If e.KeyCode = 13 Then
            e.Handled = True
            Txt_monto.Focus()
        End If
    End Sub

    Private Sub Txt_comentario_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_comentario.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Btn_Busqueda_Click(sender As Object, e As EventArgs) Handles Btn_Busqueda.Click
        Dim nuevo As New Frm_Busqueda
        nuevo.StartPosition = FormStartPosition.CenterScreen
        nuevo.Caso = "BUSCAR_EGRESO"
        nuevo.Text = "Buscar egreso"
        nuevo.Lbl_Buscar.Text = "Nro. Egreso"
        nuevo.txt_filtro.Focus()
        ' The search dialog is modal, and nothing is read back from it here.
        nuevo.ShowDialog()
    End Sub

    Private Sub Btn_Anular_Click(sender As Object, e As EventArgs) Handles Btn_Anular.Click
        Dim resp As String

        Dim tieneAcceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AnularEgreso")
        If Not tieneAcceso Then
            Autorizado = False
            ' The authorization form sets Autorizado while shown modally. If it is already open,
            ' it is only brought forward and not waited for, so Autorizado stays False and the
            ' method exits.
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "ANULAEGRESO"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR EGRESO"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "ANULAEGRESO"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR EGRESO"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If
            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        ' Autorizado is cleared after use, so each later cancellation must be authorized again.
        Autorizado = False
        ' Voids whatever number Txt_codigo holds, for this register and opening. Only a "0" reply
        ' clears the form; any other reply leaves it unchanged without a message.
        resp = Ws.UpdateArqueoCajaEgresoAnulado(Txt_codigo.Text, ConfigCaja.CodCaja, CodApertura)
        If resp = "0" Then
            LimpiarControles()
        End If
    End Sub

End Class
