' Runs the cash register's X closing when its button is clicked, after checking the counted cash
' against the theoretical totals shown on the form. The handler sums two groups of text boxes in
' Panel1: boxes tagged "T" whose names are in ListaTxt_TeoricosArqueable, and boxes tagged "A".
' From those two totals and Label2 it decides whether to go ahead directly, ask for an
' authorization through Frm_Autorizacion, or stop. Once the closing is allowed, it clears the main
' form's invoice data, copies the comment box into the CIERRE table and calls SumaArqueo. It then
' calls CerrarX for the configured printer model and, on success, either reopens Frm_ArqueoCaja
' for the previous day or moves on to PreguntarCorteZ. The flags Autorizado, CerrarDiaAnterior and
' Arqueo_o_Cierre carry state between this handler and the forms it opens.
Imports EVSAZA.Globales
Imports Newtonsoft.Json

Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Nothing happens unless the first confirmation returns OK. Every later Exit Sub leaves this
    ''' form open with nothing closed, and the invoice data is cleared only after all checks have
    ''' passed.
    ''' </summary>
    Private Sub Btn_cierreX_Click(sender As Object, e As EventArgs) Handles Btn_cierreX.Click
        If FrmMensaje_AceptarCancelar.Show("¿Desea ejecutar el cierre X de caja?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
            ' Both totals start at zero, so a failed sum below leaves zero rather than an unset
            ' value, and that zero then steers the checks further down.
            Dim Total = 0D
            Dim Total_Detallado = 0D

            'Validamos que si no hay nada arqueado pregunta si desea realizar el cierre sin arqueo
            Try
                ' Any error stops the whole sum and is swallowed, which leaves Total at 0. Such an
                ' error can come from a box with no Tag or from text CDec cannot read. If nothing
                ' was counted either, the closing then takes the path with no prompts.
                Total = (From T As TextBox In Panel1.Controls.OfType(Of TextBox)() Where T.Tag.ToString = "T" And ListaTxt_TeoricosArqueable.Contains(UCase(T.Name)) Select CDec(T.Text)).Sum
            Catch ex As Exception

            End Try

            'Validamos que el total de los valores de entrada sea mayor a cero
            Try
                ' Only enabled fields tagged "A" count as counted cash, so a disabled field adds
                ' nothing even if it holds text. A blank enabled field counts as zero, and text
                ' CDec rejects stops the closing with a message.
                Total_Detallado = (From T As TextBox In Panel1.Controls.OfType(Of TextBox)() Where T.Tag.ToString = "A" And T.Enabled Select If(String.IsNullOrWhiteSpace(T.Text), 0D, CDec(T.Text))).Sum
            Catch ex As InvalidCastException
                ' Only InvalidCastException shows this warning. Any other error falls into the
                ' empty Catch below, and Total_Detallado stays at 0.
                MessageBox.Show("Verifique los montos del arqueo.", "Información del Sistema", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Catch ex As Exception

            End Try

            ' FormatNumber rounds to two decimals and returns text, which VB converts back to a
            ' number for the comparison. A count of 0.004 becomes "0.00" and is treated as zero.
            ' For example, a counted total of 0 against a theoretical 150.00 leads to the
            ' not-counted prompt and the CERRAR_SIN_ARQUEAR authorization.
            If FormatNumber(Total_Detallado, 2) = 0 And FormatNumber(Total, 2) <> 0 Then
                If FrmMensaje_AceptarCancelar.Show("El arqueo no se ha realizado ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                    ' ShowDialog blocks until the authorization form closes, so Autorizado is
                    ' already set when it is checked below. In the Else branch the form is already
                    ' open, so it is hidden and shown again modally to wait for it as well.
                    Autorizado = False
                    ' Autorizado was cleared just before this, so an authorization left over from
                    ' an earlier request cannot let this closing through. Both branches set Caso
                    ' and the permission label before the dialog opens, so the form always shows
                    ' the CERRAR_SIN_ARQUEAR request.
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CERRAR_SIN_ARQUEAR"
                        Frm_Autorizacion.lbl_Permiso.Text = "CERRAR CAJA SIN ARQUEAR"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CERRAR_SIN_ARQUEAR"
                        Frm_Autorizacion.lbl_Permiso.Text = "CERRAR CAJA SIN ARQUEAR"
                        Frm_Autorizacion.Hide()
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    End If

                    ' The closing goes on only if Autorizado is True when the dialog returns.
                    ' Cancelling or failing the authorization ends the handler.
                    If Autorizado = False Then
                        Exit Sub
                    End If
                Else
                    ' Declining the not-counted prompt ends the handler without asking for any
                    ' authorization.
                    Exit Sub
                End If
            Else
                ' When both totals round to zero there is nothing to compare, so the closing goes
                ' ahead with no prompt or authorization.
                If FormatNumber(Total_Detallado, 2) = 0 And FormatNumber(Total, 2) = 0 Then
                Else
                    ' A difference is challenged only when Label2 reads exactly "Negativo". Any
                    ' other text lets the closing continue without authorization.
                    If Label2.Text = "Negativo" Then
                        If FrmMensaje_AceptarCancelar.Show("Se realizara el arqueo con una diferencia negativa ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = DialogResult.OK Then
                            ' This uses the same reset and modal authorization as the not-counted
                            ' case, here with the CERRAR_EN_NEGATIVO permission.
                            Autorizado = False
                            If Frm_Autorizacion.Created = False Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "CERRAR_EN_NEGATIVO"
                                Frm_Autorizacion.lbl_Permiso.Text = "CERRAR CAJA EN NEGATIVO"
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "CERRAR_EN_NEGATIVO"
                                Frm_Autorizacion.lbl_Permiso.Text = "CERRAR CAJA EN NEGATIVO"
                                Frm_Autorizacion.Hide()
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            End If

                            ' A negative closing continues only if Autorizado came back True.
                            If Autorizado = False Then
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' This runs only after every check has passed. The main form's invoice data is cleared
            ' before the printer step, whatever that step's outcome.
            Frm_Main.DatosFactura.Clear()

            ' The Tables.Count guard skips an empty DataSet, and the comment text is written into
            ' every CIERRE row. A missing CIERRE table, or an error in SumaArqueo, is swallowed by
            ' the empty Catch and the printer step still runs. An error before SumaArqueo also
            ' means SumaArqueo is skipped.
            Try
                If DataArqueo.Tables.Count > 0 Then
                    If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                        For Each Drow As DataRow In DataArqueo.Tables("CIERRE").Rows
                            Drow.Item("Comentario") = Txt_Comentarios.Text
                        Next
                    End If
                End If

                ' SumaArqueo runs after the comments are written, so it works on rows that already
                ' carry them.
                SumaArqueo()
            Catch ex As Exception

            End Try

            ' Both sides go through UCase, so the model in ConfigCaja matches whatever its letter
            ' case. Every listed model runs the same sequence of steps.
            Select Case UCase(ConfigCaja.ModeloImpresora)
                Case UCase("Desarrollos PNP")
                    ' The progress display opens before CerrarX, and the button is disabled so a
                    ' second click cannot start another closing while this one runs.
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            ' Errors while closing the progress splash are ignored, so they cannot
                            ' block the steps that follow a successful closing.
                            CerrarSplashRobusto()
                        Catch
                        End Try

                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            ' For a previous-day closing, Autorizado is cleared and
                            ' Arqueo_o_Cierre is set to 1 before Frm_ArqueoCaja opens. This form
                            ' stays hidden while that dialog is modal and closes only after it
                            ' returns.
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            ' When the closing is not for the previous day, the flow moves on to
                            ' the Z closing question.
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        ' If CerrarX fails, the splash is closed and the button is enabled again,
                        ' so the user can retry from the same form.
                        Btn_cierreX.Enabled = True
                    End If

                ' This is the same sequence as the Desarrollos PNP branch: progress, disabled
                ' button, CerrarX, then the previous-day reopening or the Z prompt.
                Case UCase("Factory HKA")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' VMAX follows the identical sequence. The button is re-enabled only when CerrarX
                ' returns False.
                Case UCase("VMAX")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try

                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' TORBEVO runs the same steps. On success the button stays disabled because the
                ' form is either closed or handed to the Z prompt.
                Case UCase("TORBEVO")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' BemaTech uses the same closing and splash handling as the models above.
                Case UCase("BemaTech")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' AEG uses the same branch, including the Arqueo_o_Cierre = 1 setting for a
                ' previous-day closing.
                Case UCase("AEG")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' Ticket follows the same steps as the fiscal printer models, with CerrarX doing
                ' the model-specific work.
                Case UCase("Ticket")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' PrinterX runs the same sequence of progress, CerrarX, splash close and the
                ' follow-up choice.
                Case UCase("PrinterX")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' FormaLibre is handled exactly like the other listed models.
                Case UCase("FormaLibre")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If


                ' Factura Elect also goes through CerrarX and the same previous-day or Z closing
                ' choice.
                Case UCase("Factura Elect")
                    Show_Progress(msg_processing, 30)
                    Btn_cierreX.Enabled = False
                    If CerrarX() = True Then

                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try


                        ' Cerrar el día anterior si fue lanzado desde el botón
                        If CerrarDiaAnterior = True Then
                            Autorizado = False
                            Arqueo_o_Cierre = 1
                            Me.Hide()
                            Frm_ArqueoCaja.ShowDialog()
                            Me.Close()
                        Else
                            PreguntarCorteZ()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_cierreX.Enabled = True
                    End If

                ' A model not in this list matches no branch, so CerrarX is never called. The
                ' handler then ends with the button still enabled, after the invoice data was
                ' already cleared and the comments written.
                Case Else

            End Select

        End If

    End Sub

End Class
