' Records a cash-back payout of loyalty points and can print a voucher for it. Saving checks the
' customer fields and amount, builds one header row in the "HDR" table of DatosCashBack from the
' form, the customer and loyalty data and the register configuration, then asks for a token before
' passing the dataset to Ws.CreateTicketCashBackFidelizacion. Only a "0" result marks the payment
' finished, offers printing through Imprimir, and closes the form. Imprimir picks a print path
' from the configured printer model, and every path reads the saved row from DatosCashBack. The
' two amount boxes keep each other in step through the USD exchange rate, and Enter moves focus or
' triggers Btn_Agregar.
Partial Public Class Frm_CashBackFidelizacion
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Guardar_Click(sender As Object, e As EventArgs) Handles Btn_Guardar.Click
        ' Checks run in order (ID number, name, then amount), and each failure leaves before any
        ' data is built.
        If Txt_cedula.Text = "" Then
            frmMensaje_SoloAceptar.Show("Debe ingresar una cedula", "Información del Sistema")
            Txt_cedula.Focus()
            Exit Sub
        End If
        If Txt_nomcliente.Text = "" Then
            frmMensaje_SoloAceptar.Show("Debe ingresar un Nombre", "Información del Sistema")
            Txt_nomcliente.Focus()
            Exit Sub
        End If
        ' A zero cash-back amount is refused. The same Txt_TotalUsd text is stored below as
        ' MontoUSD.
        If CDec(Txt_TotalUsd.Text) = 0 Then
            FrmMensaje_SoloAceptar.Show("El monto de CashBack debe ser mayor a cero", "Información del Sistema")
            Exit Sub
        End If
        Try
            ' Clearing HDR leaves room for only the row built below. After a refused token or a
            ' failed save, the next attempt starts here without resending the old row.
            If DatosCashBack.Tables("HDR").Rows.Count > 0 Then
                DatosCashBack.Tables("HDR").Clear()
            End If
            ' Points = USD amount / USD per point. For example, 10 USD at 0.5 USD per point gives
            ' 20 points.
            Dim PuntosConsumidos As Decimal = CDec(Txt_TotalUsd.Text) / DatosFidelizacion.Tables(0).Rows(0)("MontoUsdPorCadaPtsCashBack")
            ' When the whole USD balance is redeemed, the customer's stored accumulated points
            ' replace the quotient, so the recorded points match the full balance exactly.
            If CDec(Txt_TotalUsd.Text) = CDec(Txt_SaldoUSD.Text) Then
                PuntosConsumidos = CDec(DatosCliente.Tables(0).Rows(0)("PtosAcumulados"))
            End If
            Dim rowHDR As DataRow = DatosCashBack.Tables("HDR").NewRow
            rowHDR("NroDoc") = Lbl_NumDoc.Text
            rowHDR("CodCliente") = DatosCliente.Tables(0).Rows(0)("CodCliente")
            rowHDR("Rif") = DatosCliente.Tables(0).Rows(0)("RifCliente")
            rowHDR("NomCliente") = Txt_nomcliente.Text
            rowHDR("Telefono") = Txt_telefono.Text
            rowHDR("Direccion") = Txt_direccion.Text
            rowHDR("CodApertura") = CodApertura
            rowHDR("CodCaja") = ConfigCaja.CodCaja
            rowHDR("NombreVendedorPOS") = NombreVendedorPOS
            rowHDR("CodigoVendedorPOS") = CodigoVendedorPOS
            rowHDR("Monto") = Txt_TotalBs.Text
            rowHDR("MontoUSD") = Txt_TotalUsd.Text
            rowHDR("PuntosFidelizacionGastados") = PuntosConsumidos
            rowHDR("Comentario") = Txt_comentario.Text
            ' Date.Today stores the date with no time of day.
            rowHDR("Fecha") = Date.Today
            rowHDR("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            rowHDR("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            rowHDR("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
            rowHDR("Anulado") = "N"
            rowHDR("FechaAnulacion") = DBNull.Value
            rowHDR("NumDocAfectado") = DBNull.Value
            ' IDTrans joins the document number and the opening code as text. Document "105" with
            ' opening 7 gives "1057".
            rowHDR("IDTrans") = Lbl_NumDoc.Text & CodApertura
            rowHDR("IDTransDocAfec") = DBNull.Value
            rowHDR("NroTurno") = NroTurno
            rowHDR("NCorteZ") = ConfigCaja.TicketFiscal
            rowHDR("Usuario") = Usuario
            DatosCashBack.Tables("HDR").Rows.Add(rowHDR)
            ' The token is asked for after the row is built but before anything is sent. A refusal
            ' returns silently and leaves the row in HDR for the clearing step above.
            If Not ValidarToken() Then Return
            ' The result is compared as the string "0". Any other value is shown to the user as
            ' the error text.
            Resultado = Ws.CreateTicketCashBackFidelizacion(DatosCashBack, DenominacionEfectivoOM, False)
            If Resultado = "0" Then
                PagoFinalizado = True
                ' Imprimir runs before Close and Dispose because it still reads DatosCashBack and
                ' the form's settings.
                If FrmMensaje_AceptarCancelar.Show("¿Desea imprimir el voucher?", "Información del Sistema", "Aceptar", "Cancelar") = vbOK Then
                    Imprimir()
                End If
                Me.Close()
                Me.Dispose()
            Else
                frmMensaje_SoloAceptar.Show(String.Format("Error al guardar Ticket CashBack.{0}Error: {1}", vbCrLf, Resultado), "Información del Sistema")
            End If
        Catch ex As Exception
            frmMensaje_SoloAceptar.Show(String.Format("Error al guardar Ticket CashBack.{0}Error: {1}", vbCrLf, ex.Message), "Información del Sistema")
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when Autorizado became True while the authorization form was up. The flag
    ''' is reset before showing the form and again after approval, so one approval covers a single
    ''' save.
    ''' </summary>
    Private Function ValidarToken()
        Autorizado = False
        If Frm_Autorizacion.Created = False Then
            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_Autorizacion.Caso = "TOKEN CASHBACK FIDELIDAD"
            Frm_Autorizacion.lbl_Permiso.Text = "INGRESE TOKEN PARA USO DE PUNTOS FIDELIDAD"
            Frm_Autorizacion.ShowDialog()
            Frm_Autorizacion.TopMost = True
        Else
            Frm_Autorizacion.BringToFront()
            Frm_Autorizacion.Caso = "TOKEN CASHBACK FIDELIDAD"
            Frm_Autorizacion.lbl_Permiso.Text = "INGRESE TOKEN PARA USO DE PUNTOS FIDELIDAD"
            Frm_Autorizacion.TopMost = True
        End If
        If Autorizado = False Then Return False Else Autorizado = False
        Return True
    End Function
    Private Sub Imprimir()
        ' Both sides are upper-cased, so letter case in the configured model name does not matter.
        Select Case UCase(ConfigCaja.ModeloImpresora)
            Case UCase("Desarrollos PNP")
                ' The loop repeats while printing reports failure and the operator answers Cancel
                ' to whether the voucher printed. The port is closed before each retry, and
                ' failing to open the port ends the loop with no message.
                Do
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) = False Then Exit Do
                    If Not ImpresionPNP.TicketCashBack(DatosCashBack) Then
                        If FrmMensaje_AceptarCancelar.Show("¿SE IMPRIMIÒ EL VOUCHER CORRECTAMENTE?", "Información del Sistema", "Aceptar", "Cancelar") = vbOK Then
                            ImpresionPNP.CerrarpuertoPNP()
                            Exit Do
                        End If
                    Else
                        ImpresionPNP.CerrarpuertoPNP()
                        Exit Do
                    End If
                    ImpresionPNP.CerrarpuertoPNP()
                Loop
            Case UCase("Factory HKA")
                Try
                    ' Any port left open is closed first, with errors ignored, so the open below
                    ' starts from a closed port.
                    CerrarPuertoFHKA()
                Catch ex As Exception

                End Try
                If AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) = True Then
                    Dim status As Integer = 0
                    Dim estado As Integer = 0
                    Dim ErrorTXT As String = ""
                    ' The printer status is checked before printing. If the check fails,
                    ' ErrorPrinter turns status and estado into the message text and the port is
                    ' closed without printing.
                    If ImpresionHKA_DotNET.ValidarStatus(status, estado) Then
                        If Not ImpresionHKA.TicketCashBack(DatosCashBack) Then
                            FrmMensaje_SoloAceptar.Show("Ha ocurrido un error al intentar imprimir el voucher", "Información del Sistema")
                        End If
                        CerrarPuertoFHKA()
                    Else
                        ErrorTXT = ErrorPrinter(status, estado)
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal: " & vbNewLine & ErrorTXT, "Información del sistema")
                        CerrarPuertoFHKA()
                        Exit Sub
                    End If
                Else
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    Exit Sub
                End If
            Case UCase("VMAX")
                Try
                    CerrarpuertoVMAX()
                Catch ex As Exception

                End Try
                ' AbrirpuertoVMAX reports success with 0. Any other result skips printing with no
                ' message.
                If AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                    If Not ImpresionVMAX.TicketCashBack(DatosCashBack) Then
                        FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                        CerrarpuertoVMAX()
                    Else
                        CerrarpuertoVMAX()
                    End If
                End If
            ' A TORBEVO model matches here and prints nothing.
            Case UCase("TORBEVO")
            Case UCase("BemaTech")
                Try
                    CerrarPuertoBemaTech()
                Catch ex As Exception

                End Try
                If AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) Then
                    If ImpresionBemaTech.TicketCashBack(DatosCashBack) Then
                        CerrarPuertoBemaTech()
                    Else
                        FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                        CerrarPuertoBemaTech()
                    End If
                Else
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    Exit Sub
                End If
            Case UCase("AEG")
                ' This path prints straight away, with no port to open or close.
                If ImpresionAEG.TicketCashBack(DatosCashBack) Then
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                Else
                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                    Exit Sub
                End If
            Case UCase("Ticket")
                Try
                    ' Builds a two-line text from the saved row in the current culture's number
                    ' format. MontoUSD 10 and 20 points give "Monto CashBack: $10.00" and "Puntos
                    ' Consumidos: 20.00".
                    Dim txtVoucher As String = String.Format("Monto CashBack: ${0}{1}", FormatNumber(DatosCashBack.Tables("HDR").Rows(0).Item("MontoUSD"), 2), vbCrLf)
                    txtVoucher += String.Format("Puntos Consumidos: {0}", FormatNumber(DatosCashBack.Tables("HDR").Rows(0).Item("PuntosFidelizacionGastados"), 2))
                    Dim FrmPrintDocTicket As New Frm_PrintDocTicket
                    FrmPrintDocTicket.DatosImpresion = Nothing
                    FrmPrintDocTicket.Caso = "CashBack"
                    FrmPrintDocTicket.tempMensajeVoucher = txtVoucher
                    FrmPrintDocTicket.TopMost = True
                    FrmPrintDocTicket.StartPosition = FormStartPosition.Manual
                    ' Despite their names, these hold the left and bottom edges of the working
                    ' area of the screen showing Frm_Main. The ticket window is placed 5 pixels
                    ' left of that edge, with its bottom on the area's bottom.
                    Dim screenWidth = Screen.GetWorkingArea(Frm_Main).Left
                    Dim screenHeight = Screen.GetWorkingArea(Frm_Main).Bottom
                    FrmPrintDocTicket.Location = New System.Drawing.Point(screenWidth - 5, screenHeight - FrmPrintDocTicket.Height)
                    FrmPrintDocTicket.ShowDialog()
                Catch ex As Exception
                    FrmMensaje_SoloAceptar.Show("Error Imprimiendo voucher en la impresora, por favor verifique", msg_app_error)
                End Try
            Case Else
                ' Any other model goes through the report viewer, which gets its report name and a
                ' copy of the data through the shared Reporte and Data_Reporte values set before
                ' it is created.
                Show_Progress(msg_loading, 30)
                Data_Reporte = Nothing
                Reporte = "ReciboCashBackFidelizacion"
                Data_Reporte = DatosCashBack.Copy
                Dim FrmReportes As New ReportsLaunch
                If Not FrmReportes.Created Then
                    ' With automatic printing the viewer is shown modeless and left open.
                    ' Otherwise it is shown modally and then disposed.
                    If ConfigPOS.ImprimirDocAuto Then
                        FrmReportes.Show()
                    Else
                        FrmReportes.ShowDialog()
                        FrmReportes.Dispose()
                        FrmReportes = Nothing
                    End If
                Else
                    FrmReportes.Close()
                    If ConfigPOS.ImprimirDocAuto Then
                        FrmReportes.Show()
                    Else
                        FrmReportes.ShowDialog()
                        FrmReportes.Dispose()
                        FrmReportes = Nothing
                    End If
                End If
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Both amount boxes share the same key filtering.
    ''' </summary>
    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontoUsd.KeyPress, Txt_MontoBs.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' After SoloNum runs, Enter in either amount box is marked handled and clicks Btn_Agregar.
    ''' </summary>
    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoUsd.KeyDown, Txt_MontoBs.KeyDown
        SoloNum(sender, e)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.Handled = True
        Btn_Agregar.PerformClick()
    End Sub

    Private Sub Txt_MontoBs_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoBs.TextChanged
        Try
            ' Only the box the user is typing in converts. Setting the other box's text fires its
            ' TextChanged too, but that box lacks focus, so the two handlers do not trigger each
            ' other endlessly.
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    MontoBS = CDec(sender.Text)
                    ' Bs / rate, for example 365 Bs at 36.5 gives 10 USD. Non-numeric text sets
                    ' both amounts to 0. Any error from the division or the formatting is caught,
                    ' and the other box is left unchanged.
                    MontoUSD = MontoBS / ConfigPOS.TasaCambio.TasaUsd
                    Txt_MontoUsd.Text = FormatNumber(MontoUSD, -1)
                Else
                    MontoBS = 0
                    MontoUSD = 0
                    Txt_MontoUsd.Text = FormatNumber(MontoUSD, -1)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Txt_Usd_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoUsd.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    MontoUSD = CDec(sender.Text)
                    ' USD * rate, for example 10 USD at 36.5 gives 365 Bs.
                    MontoBS = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
                    Txt_MontoBs.Text = FormatNumber(MontoBS, -1)
                Else
                    MontoBS = 0
                    MontoUSD = 0
                    Txt_MontoBs.Text = FormatNumber(MontoBS, -1)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Txt_Monto_Leave(sender As Object, e As EventArgs) Handles Txt_MontoUsd.Leave, Txt_MontoBs.Leave
        ' A blank or whitespace-only box shows zero with two decimals when focus leaves it.
        If Trim(sender.text).Length = 0 Then
            sender.text = FormatNumber(0, 2)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the transaction number with its text selected.
    ''' </summary>
    Private Sub Txt_Lote_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.Handled = True
        Txt_NroTransaccion.Focus()
        Txt_NroTransaccion.SelectAll()
    End Sub
    ''' <summary>
    ''' The text is selected on click and on focus, so the next typing replaces the whole value.
    ''' </summary>
    Private Sub Txt_NroTransaccion_Click(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.Click
        Txt_NroTransaccion.SelectAll()
    End Sub

    Private Sub Txt_NroTransaccion_GotFocus(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.GotFocus
        Txt_NroTransaccion.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter moves to the USD amount box when it is enabled, otherwise to the Bs box, with the text
    ''' selected for overwriting.
    ''' </summary>
    Private Sub Txt_NroTransaccion_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroTransaccion.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.Handled = True
        If Txt_MontoUsd.Enabled Then
            Txt_MontoUsd.Focus()
            Txt_MontoUsd.SelectAll()
        Else
            Txt_MontoBs.Focus()
            Txt_MontoBs.SelectAll()
        End If
    End Sub
End Class
