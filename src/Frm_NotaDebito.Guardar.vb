' Handles the save button of the debit-note form. It first checks the document, then runs a fixed
' sequence of validations. It then prints or transmits the note through the path chosen by the
' register's printer model, and stores it with GuardarNotaDebito only after that path reports
' success or the operator agrees to continue after a connection error. The data every branch works
' on is DatosNotaDebito, whose header row receives fields such as MonedaFE, NroControl or
' strongId, and whose pending changes are committed with AcceptChanges before saving. The three
' action buttons are disabled before output starts and are turned back on by failure branches,
' directly or through RestaurarBotonesNotaDebito, while a successful save clears the controls and
' closes both this form and Frm_Opciones.
Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    Private Sub Btn_guardar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_guardar.Click

        ' When the manual debit-note mode is checked, nothing may be sent to a printer, so the
        ' click ends here before any validation, totals or data change takes place.
        If Chk_NDManual.Checked = True Then
            FrmMensaje_SoloAceptar.Show("Modalidad de Nota de Débito manual activa, no es posible enviar nota de Débito a impresora con esta opción", "Información de sistema")
            Exit Sub
        End If

        Try
            ' Both sides pass through UCase, so the model test ignores letter case; with the
            ' free-form model a grid holding more rows than ConfigPOS.CantidadArticulosFormaLibre
            ' is refused, e.g. a limit of 20 with 21 rows stops here while 20 rows pass.
            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And grd_articulos.Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                FrmMensaje_SoloAceptar.Show("La cantidad de artículos supera el limite permitido para el modelo de impresora actual", "Información del Sistema")
                Exit Sub
            End If
            ' A reason must be picked: a SelectedValue that is Nothing or whose text is empty both
            ' stop the save, and OrElse keeps ToString from running on Nothing.
            If Cbo_MotivosNDebito.SelectedValue Is Nothing OrElse Cbo_MotivosNDebito.SelectedValue.ToString() = "" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un Motivo de Nota de Debito", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show($"{ex}")
        End Try

        ' With no rows there is no document to process; the splash is closed and the three buttons
        ' enabled before the warning, the same recovery the failure paths below use.
        If grd_articulos.Rows.Count <= 0 Then
            Try
                ' Errors raised while closing the splash are swallowed so they can't block the
                ' message and button recovery that follow; this empty Try pattern is repeated at
                ' every CerrarSplashRobusto call.
                CerrarSplashRobusto()
            Catch
            End Try
            Btn_guardar.Enabled = True
            Btn_borrar.Enabled = True
            Btn_Cancelar.Enabled = True
            FrmMensaje_SoloAceptar.Show("El documento esta incompleto, no se puede procesar la nota de Débito", "Información de sistema")
        Else


            ' Each validation block below rethrows what it catches, so an exception from the
            ' totals through the printer dispatch lands in this Try's final Catch, except in the
            ' free-form branch, which has its own handler.
            Try

                'Primero realizamos la suma total de la nota debito para sacar los cobros
                Call SumaNotaDebito()

                ' procedemos a actualizar los datos de la nota de Débito antes de enviarlo a la impresora
                If LlenarActualizarDatosCabecera(Lbl_NumNotaDebitoFiscal.Text, False) = False Then Exit Sub
                '-------------------------------------------------------------------------
                Try
                    ' When serialized items are not grouped, individual serial records are added
                    ' before the serial-assignment check runs.
                    If ConfigPOS.AgruparArtSerializados = False Then Call AgregarRegistrosSerialesNoAgrupados()
                    '-------------------------------------------------------------------
                    If ConfigPOS.ModeloSerializacion <> "MIXTO" And ConfigPOS.ModeloSerializacion <> "DESPACHO" Then
                        ' Serial assignment is checked only when the serialization model is
                        ' neither MIXTO nor DESPACHO and selling serialized or IMEI items is
                        ' enabled; in this single-line If both KeyPreview = True and Exit Sub
                        ' belong to the inner Then, so they run only on a False result.
                        If ConfigPOS.VentArticSerializado = True Or ConfigPOS.VentArticIMEI = True Then If ValidarSerialesAsignados() = False Then KeyPreview = True : Exit Sub
                    End If
                Catch
                    Throw
                End Try


                '-----------------------------------------------------------------------
                Try
                    Dim msg As String = ""
                    ' A False result from the controlled-sale item check stops the save; the
                    ' buttons are still enabled at this point because they are only disabled
                    ' further down.
                    If ValidarArticulosDeVentaControlada(msg) = False Then KeyPreview = True : Exit Sub
                Catch
                    Throw
                End Try
                '-----------------------------------------------------------------------
                Try
                    Dim bb As Boolean = False
                    Dim msg As String = ""
                    ' Stock existence is checked in the "Procesar" mode only while the ERP
                    ' connector function is off; with it on, this check is skipped entirely.
                    If ConfigPOS.FuncionConectorERP = False Then
                        If ValidarExistencia("Procesar", bb, msg) = False Then KeyPreview = True : Exit Sub
                    End If

                Catch
                    Throw
                End Try
                '-----------------------------------------------------------------------
                If ConfigPOS.MetodoGestionInv.ToUpper = "FIFO" Or ConfigPOS.MetodoGestionInv.ToUpper = "LIFO" Then
                    '---------Sabe el backend el lote en estos casos
                Else
                    Try
                        ' Lot validation runs only for inventory methods other than FIFO and LIFO,
                        ' compared in upper case so stored casing does not matter.
                        If ValidarLotes() = False Then
                            KeyPreview = True
                            Exit Sub
                        End If
                    Catch
                        Throw
                    End Try
                End If
                '-----------------------------------------------------------------------
                If ConfigPOS.ManejaUbicaciones = True Then
                    Try
                        ' Location validation applies only when ConfigPOS.ManejaUbicaciones is
                        ' True; a False result stops the save like the checks above.
                        If ValidarUbicaciones() = False Then
                            KeyPreview = True
                            Exit Sub
                        End If

                    Catch
                        Throw
                    End Try
                End If
                '-------------------------------------------------------------------------
                DatosNotaDebito.AcceptChanges()
                DatosNotaDebito.GetChanges()

                '-------------------------------------------------------------------------
                'enviamos a imprimir la nota de debito a la impresora correspondiente
                Call Show_Progress(msg_processing, 30)
                ' From here on the buttons are off so the note can't be submitted twice while
                ' output is in progress; the branches below turn them back on when they stop, some
                ' of them re-enabling only Btn_guardar.
                Btn_guardar.Enabled = False
                Btn_borrar.Enabled = False
                Btn_Cancelar.Enabled = False

                ' The printer model chooses the output path, compared in upper case on both sides;
                ' models this form can't print to are refused, and any string not listed reaches
                ' Case Else.
                Select Case UCase(ConfigCaja.ModeloImpresora)
                    Case UCase("Desarrollos PNP")

                        ' Refused models go through RestaurarBotonesNotaDebito, which closes the
                        ' splash and undoes the button disabling done just above, before the
                        ' notice is shown.
                        RestaurarBotonesNotaDebito()
                        FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                        Exit Sub

                    Case UCase("Factory HKA")

                        ' Sub-models listed in ModelosHKAComandoOld are refused in the Else below;
                        ' only other sub-models continue to port-based printing.
                        If Not ModelosHKAComandoOld.Contains(UCase(ConfigCaja.SudModeloImpresora)) Then
                            Try
                                ' The port is closed first, ignoring any error, so the open that
                                ' follows starts from a closed state.
                                CerrarPuertoFHKA()
                            Catch ex As Exception

                            End Try

                            If AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) = True Then
                                ' Status and ErrorStatus start at 0 and are handed to
                                ' ValidarStatus; when the check fails the same two variables go to
                                ' ErrorPrinter, which builds the text appended to the error
                                ' message.
                                Dim Status, ErrorStatus As Integer
                                Dim msg As String = ""
                                Status = 0 : ErrorStatus = 0

                                DatosNotaDebito.AcceptChanges()
                                If ImpresionHKA_DotNET.ValidarStatus(Status, ErrorStatus) = False Then
                                    msg = ErrorPrinter(Status, ErrorStatus)
                                    Try
                                        CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & msg, "Información del sistema")
                                    Btn_guardar.Enabled = True
                                    ' On this status failure the port is closed and only
                                    ' Btn_guardar comes back; Btn_borrar and Btn_Cancelar stay
                                    ' disabled.
                                    CerrarPuertoFHKA()
                                    KeyPreview = True
                                    Exit Sub
                                Else
                                    DatosNotaDebito.AcceptChanges()
                                    'ahora si, imprimimos la nota de debito
                                    If ImpresionHKA.ImprimirNotaDebitoFHKA(DatosNotaDebito) = True Then
                                        '---------------------
                                        CerrarPuertoFHKA()

                                        ' The port was closed right after the original printed, so
                                        ' the automatic copy reopens it and rechecks status;
                                        ' whether the copy prints or fails, the note is still
                                        ' saved below, and a failed reopen skips the copy without
                                        ' any message.
                                        If ConfigPOS.AutoImprimirCopiaDocFiscal Then
                                            If AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then
                                                If Not ImpresionHKA_DotNET.ValidarStatus(Status, ErrorStatus) Then
                                                    msg = ErrorPrinter(Status, ErrorStatus)
                                                    CerrarPuertoFHKA()
                                                Else
                                                    ' The copy is requested with the NumTicketFiscal
                                                    ' value of the first HDR row, and both outcomes only
                                                    ' close the port, so the copy result never affects
                                                    ' saving.
                                                    If ImpresionHKA.ReImprimirNotaDebitoFHKA(DatosNotaDebito.Tables("HDR").Rows(0)("NumTicketFiscal")) Then
                                                        CerrarPuertoFHKA()
                                                    Else
                                                        CerrarPuertoFHKA()
                                                    End If
                                                End If
                                            End If
                                        End If
                                        ' The note is stored only after the printer accepted it;
                                        ' on success the controls are cleared and both forms
                                        ' close, while a failed save keeps this form open with
                                        ' only Btn_guardar enabled, and clicking it again reruns
                                        ' the whole validation and print sequence.
                                        If GuardarNotaDebito() Then
                                            Try
                                                CerrarSplashRobusto()
                                            Catch
                                            End Try

                                            Btn_guardar.Enabled = True
                                            Btn_borrar.Enabled = True
                                            Btn_Cancelar.Enabled = True

                                            Call LimpiarControles()
                                            Frm_Opciones.Close()
                                            Me.Close()
                                        Else
                                            Try
                                                CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_guardar.Enabled = True
                                            Exit Sub
                                        End If

                                    Else
                                        Try
                                            CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        ' Printing the original failed: the splash is closed, the
                                        ' message shown, Btn_guardar re-enabled and the port
                                        ' closed before leaving.
                                        FrmMensaje_SoloAceptar.Show("Error imprimiendo Nota de Debito, por favor verifique", "Información del Sistema")
                                        Btn_guardar.Enabled = True
                                        CerrarPuertoFHKA()
                                        KeyPreview = True
                                        Exit Sub
                                    End If
                                End If

                            Else
                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try
                                ' Opening the configured port failed, so nothing was sent; the
                                ' port name is included in the message for the operator to check.
                                FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                                Btn_guardar.Enabled = True
                                KeyPreview = True
                                Exit Sub
                            End If
                        Else
                            ' Sub-models in the ModelosHKAComandoOld list end here with the
                            ' buttons restored.
                            RestaurarBotonesNotaDebito()
                            FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                            Exit Sub
                        End If

                    Case UCase("VMAX") 'Impresora VMAX
                        RestaurarBotonesNotaDebito()
                        FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                        Exit Sub

                    Case UCase("TORBEVO")
                        RestaurarBotonesNotaDebito()
                        FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                        Exit Sub

                    Case UCase("BemaTech")
                        RestaurarBotonesNotaDebito()
                        FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                        Exit Sub

                    Case UCase("AEG")
                        '-------------------------------------------------------------------------------------------------------------------------------------
                        'invocamos metodo para validar los Status de la impresora
                        If ImpresionAEG.ValidarStatus() = False Then
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            KeyPreview = True
                            Exit Sub
                        End If
                        '-------------------------------------------------------------------------------------------------
                        If ImpresionAEG.ImprimirNotaDebitoAEG(DatosNotaDebito) Then
                            'testeado ok Provisional AEG
                            '----------------------------------------------------------------------------------------
                            If ConfigPOS.AutoImprimirCopiaDocFiscal = True Then
                                ' The automatic copy is attempted only if the status check passes
                                ' again after printing, and its result is ignored, so a failed
                                ' copy never blocks the save below.
                                If ImpresionAEG.ValidarStatus() = True Then
                                    Call ImpresionAEG.ReImprimirNotaDebitoAEG(-1)
                                End If
                            End If

                            '-----------------------------------------------------------------------------------------
                            If GuardarNotaDebito() Then
                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Btn_borrar.Enabled = True
                                Btn_Cancelar.Enabled = True

                                Call LimpiarControles()
                                Frm_Opciones.Close()
                                Me.Close()
                            Else
                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Exit Sub
                            End If
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            FrmMensaje_SoloAceptar.Show("Error imprimiendo Nota de Debito, por favor verifique", "Información del Sistema")
                            Btn_guardar.Enabled = True
                            KeyPreview = True
                            Exit Sub

                        End If
                    Case UCase("Ticket")
                        RestaurarBotonesNotaDebito()
                        FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")
                        Exit Sub

                    ' This branch has no Exit Sub, but End Select and the end of the Try follow,
                    ' so the method ends the same way as the other refused models.
                    Case UCase("PrinterX")
                        RestaurarBotonesNotaDebito()
                        FrmMensaje_SoloAceptar.Show("Esta opción no se encuentra disponible para esta impresora", "Informacion del sistema")

                    ' Free-form printing runs as an open-ended Do loop that ends only through Exit
                    ' Do after a confirmed and saved print, an Exit Sub, or an exception caught by
                    ' the Catch of this branch.
                    Case UCase("FormaLibre")
                        Try
                            Do
                                ' Each pass asks Ws for this register's next control number and
                                ' keeps it in NControlND, which the prompt below shows as its
                                ' starting text.
                                NControlND = Ws.GetNextNroControl(ConfigCaja.CodCaja)

                                ' When GetVerificarNcontrolDocRegistrado returns True,
                                ' UpdateCorrelativoCajaNroControl is called with that number and
                                ' the loop asks again, e.g. three True results in a row mean three
                                ' update calls before any prompt appears.
                                If Ws.GetVerificarNcontrolDocRegistrado(NControlND) = True Then
                                    Dim Actualizado As String = Ws.UpdateCorrelativoCajaNroControl(ConfigCaja.CodCaja, NControlND)
                                Else
                                    ' ContiuarEmisionNcontrol is cleared before the dialog and
                                    ' tested after it, so only a True set while the dialog is open
                                    ' lets emission go on; it is cleared again at once so the next
                                    ' pass can't reuse it.
                                    ContiuarEmisionNcontrol = False
                                    Dim jj = New Frm_SelcNumCorrelativo
                                    ' A form built on the line above is not yet Created, so this
                                    ' branch runs: the dialog is prefilled with NControlND,
                                    ' limited to 25 characters, set to refuse decimals, has its
                                    ' cancel button hidden and is shown modally, then disposed.
                                    If Not jj.Created Then
                                        jj.StartPosition = FormStartPosition.CenterScreen
                                        jj.TopMost = True
                                        jj.Text = "Ingrese Numero de Control"
                                        jj.txt_filtro.MaxLength = 25
                                        jj.txt_filtro.Text = NControlND
                                        jj.Lbl_nombre.Text = "NControl"
                                        jj.PermiteDecimal = False
                                        jj.Caso = "NroControlNotaDebito"
                                        jj.Label1.Text = "N Control"
                                        jj.Btn_Cancelar.Visible = False
                                        jj.txt_filtro.SelectAll()
                                        jj.txt_filtro.Focus()
                                        jj.ShowDialog()
                                        jj.Dispose()
                                    Else
                                        jj.BringToFront()
                                        jj.TopMost = True
                                        jj.Text = "Ingrese Peso"
                                        jj.txt_filtro.MaxLength = 25
                                        jj.Lbl_nombre.Text = "NControl"
                                        jj.PermiteDecimal = False
                                        jj.Caso = "NroControlNotaDebito"
                                        jj.Label1.Text = "N Control"
                                        jj.Btn_Cancelar.Visible = False
                                        jj.txt_filtro.SelectAll()
                                        jj.txt_filtro.Focus()
                                    End If
                                    If Not ContiuarEmisionNcontrol Then Exit Sub
                                    ContiuarEmisionNcontrol = False

                                    '-----------------------------------------------
                                    '---------------- Inicio
                                    Dim monedaReporte As String = "USD"
                                    ' monedaReporte starts as "USD" and is passed to the currency
                                    ' selector's Show; whatever value it holds afterwards is
                                    ' written to the header's MonedaFE below.
                                    Dim FrmSelctMon As New Frm_SelectorMonedaFormaLibre
                                    If Not FrmSelctMon.Created Then
                                        FrmSelctMon.StartPosition = FormStartPosition.CenterScreen
                                        FrmSelctMon.TopMost = True

                                        FrmSelctMon.Show(monedaReporte)

                                        FrmSelctMon.Dispose()
                                    Else

                                    End If

                                    DatosNotaDebito.Tables("HDR").Rows(0).Item("MonedaFE") = monedaReporte

                                    ' The currency change is committed before the dataset is
                                    ' copied for the report, so the copies carry no pending row
                                    ' states.
                                    DatosNotaDebito.AcceptChanges()

                                    '------------ Inicio 2
                                    Reporte = "FormaLibre_NotaDebito"
                                    ' Reporte and the two report datasets are set before
                                    ' ReportsLaunch is created; DataSet.Copy gives each its own
                                    ' schema and data, so later edits to DatosNotaDebito don't
                                    ' change them.
                                    Data_Reporte = Nothing : Data_Reporte1 = Nothing
                                    Data_Reporte = DatosNotaDebito.Copy
                                    Data_Reporte1 = DatosNotaDebito.Copy

                                    Dim F = New ReportsLaunch
                                    F.MonedaReporte = monedaReporte

                                    If Not F.Created Then
                                        ' With ImprimirDocAuto the report window opens modeless
                                        ' and the question below appears at once; otherwise
                                        ' ShowDialog waits until the report window closes.
                                        If ConfigPOS.ImprimirDocAuto Then F.Show() Else F.ShowDialog()
                                    Else
                                        F.Close()
                                        If ConfigPOS.ImprimirDocAuto Then F.Show() Else F.ShowDialog()
                                    End If
                                    '------------ Fin 2
                                    '---------------- Fin

                                    Try
                                        CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    ' Only a result of 1 leads to saving; any other answer falls
                                    ' to the end of the loop body, so the next pass fetches a new
                                    ' control number, prompts again and relaunches the report.
                                    If FrmMensaje_AceptarCancelar.Show("¿Se ha impreso el Documento correctamente?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                                        ' After a successful save the form closes and Exit Do ends
                                        ' the loop; a failed save leaves the method with only
                                        ' Btn_guardar enabled.
                                        If GuardarNotaDebito() Then
                                            Try
                                                CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_guardar.Enabled = True
                                            Btn_borrar.Enabled = True
                                            Btn_Cancelar.Enabled = True

                                            Call LimpiarControles()
                                            Frm_Opciones.Close()
                                            Me.Close()
                                        Else
                                            Try
                                                CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_guardar.Enabled = True
                                            Exit Sub
                                        End If

                                        Exit Do
                                    End If
                                End If
                            Loop

                        Catch ex As Exception
                            ' Any exception inside the free-form branch is handled here rather
                            ' than by the outer Catch: all three buttons return and a generic
                            ' print error is shown without the exception details.
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try
                            Btn_guardar.Enabled = True
                            Btn_borrar.Enabled = True
                            Btn_Cancelar.Enabled = True
                            FrmMensaje_SoloAceptar.Show("Error imprimiendo nota de Débito, por favor verifique", "Información del Sistema")
                            Exit Sub
                        End Try

                    Case UCase("Factura Elect")
                        ' The electronic-document provider is chosen by sub-model, again compared
                        ' in upper case on both sides.
                        Select Case UCase(ConfigCaja.SudModeloImpresora)
                            Case UCase("NOVUS")
                                ' The currency is chosen the same way as in the free-form path and
                                ' written to the header's MonedaFE before the document is built.
                                Dim monedaReporte As String = "USD"
                                Dim FrmSelctMon As New Frm_SelectorMonedaFormaLibre
                                If Not FrmSelctMon.Created Then
                                    FrmSelctMon.StartPosition = FormStartPosition.CenterScreen
                                    FrmSelctMon.TopMost = True

                                    FrmSelctMon.Show(monedaReporte)

                                    FrmSelctMon.Dispose()
                                Else

                                End If

                                DatosNotaDebito.Tables("HDR").Rows(0).Item("MonedaFE") = monedaReporte
                                DatosNotaDebito.AcceptChanges()
                                ' Cobros is committed together with the note data before the
                                ' provider call.
                                Cobros.AcceptChanges()

                                Dim FrmSltDigital As New Frm_SelectorFormatoDigital
                                If Not FrmSltDigital.Created Then
                                    FrmSltDigital.StartPosition = FormStartPosition.CenterScreen
                                    FrmSltDigital.TopMost = True
                                    FrmSltDigital.Show("1")
                                    FrmSltDigital.Dispose()
                                End If

                                ' The returned table's first row carries the success flag, so the
                                ' table must hold at least one row or Rows(0) throws and the outer
                                ' Catch takes over.
                                Dim dt As DataTable =
                        FacturaElectronicaNOVUS.CrearDocumentoElectNovus(DatosNotaDebito, 2, Nothing, Nothing)

                                If dt.Rows(0)("success") = True Then
                                    '--------------------Luego guarda el cabezal completo del documento
                                    ''-- Dentro de este funcion se realiza el descargo al stock de los articulos que se estan facturand(ventas)
                                    ''-- por lo que ya esta validando el stock en ese metodo.
                                    ''--------------------------------------------
                                    If DatosNotaDebito.Tables.Count > 0 Then
                                        ' On success the provider's numerodocumento becomes
                                        ' NroControl in the first row of the first table and
                                        ' EnviadoFactElect is set, then both are committed before
                                        ' saving.
                                        If DatosNotaDebito.Tables(0).Rows.Count > 0 Then
                                            DatosNotaDebito.Tables(0).Rows(0).Item("NroControl") = dt.Rows(0)("numerodocumento")
                                            DatosNotaDebito.Tables(0).Rows(0).Item("EnviadoFactElect") = True
                                        End If

                                        DatosNotaDebito.AcceptChanges()
                                    End If

                                    ' Save-and-close as in the other branches; a failed save
                                    ' leaves only Btn_guardar enabled.
                                    If GuardarNotaDebito() Then
                                        Try
                                            CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_guardar.Enabled = True
                                        Btn_borrar.Enabled = True
                                        Btn_Cancelar.Enabled = True

                                        Call LimpiarControles()
                                        Frm_Opciones.Close()
                                        Me.Close()
                                    Else
                                        Try
                                            CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_guardar.Enabled = True
                                        Exit Sub
                                    End If
                                Else

                                    ' Each error row's ERROR text is matched with Like "*text*", a
                                    ' substring test, against the localized message for a remote
                                    ' name that could not be resolved; one matching row is enough
                                    ' to treat the failure as a connection problem.
                                    Dim valEnviarADefault As String = "No se puede resolver el nombre remoto:"
                                    Dim HuboErorConexion As Boolean = False
                                    For Each rowError As DataRow In dt.Rows
                                        If rowError("ERROR").ToString() Like "*" & valEnviarADefault & "*" Then
                                            HuboErorConexion = True
                                        End If
                                    Next

                                    If HuboErorConexion = True Then
                                        ' On a connection problem the operator may store the note
                                        ' without the electronic document; a successful save
                                        ' resets Globales.AplicaIGTFNC and closes and disposes the
                                        ' form, without the splash close and control clearing of
                                        ' the normal success path, while declining falls through
                                        ' to the error message below.
                                        If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

                                            If GuardarNotaDebito() Then

                                                Globales.AplicaIGTFNC = False

                                                Me.Close()
                                                Me.Dispose()
                                            Else
                                                Try
                                                    CerrarSplashRobusto()
                                                Catch
                                                End Try
                                                Btn_guardar.Enabled = True
                                                KeyPreview = True
                                                Exit Sub
                                            End If

                                            Exit Sub
                                        End If
                                    End If

                                    ' Any other failure, or a declined connection prompt, restores
                                    ' all three buttons and shows the ERROR text of the first
                                    ' returned row.
                                    Try
                                        CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    Btn_borrar.Enabled = True
                                    Btn_Cancelar.Enabled = True

                                    FrmMensaje_SoloAceptar.Show($"Error enviando nota de debito: {dt.Rows(0)("ERROR")}", "Información del Sistema")
                                    Exit Sub

                                End If
                            Case UCase("UNIDIGITAL")
                                Dim monedaReporte As String = "USD"
                                Dim FrmSelctMon As New Frm_SelectorMonedaFormaLibre
                                If Not FrmSelctMon.Created Then
                                    FrmSelctMon.StartPosition = FormStartPosition.CenterScreen
                                    FrmSelctMon.TopMost = True

                                    FrmSelctMon.Show(monedaReporte)

                                    FrmSelctMon.Dispose()
                                Else

                                End If

                                DatosNotaDebito.Tables("HDR").Rows(0).Item("MonedaFE") = monedaReporte
                                DatosNotaDebito.AcceptChanges()

                                ' This provider receives the note, Cobros and the string "ND";
                                ' success is judged by a "result" table with at least one row,
                                ' whose first value is stored as strongId in the first row of the
                                ' first table.
                                Dim ds As DataSet = FacturaElectronicaUNIDIGITAL.CrearDocumentoElect(DatosNotaDebito, Cobros, "ND")
                                If ds.Tables.Contains("result") Then
                                    If ds.Tables("result").Rows.Count > 0 Then
                                        If DatosNotaDebito.Tables.Count > 0 Then
                                            If DatosNotaDebito.Tables(0).Rows.Count > 0 Then
                                                DatosNotaDebito.Tables(0).Rows(0).Item("strongId") = ds.Tables("result").Rows(0)("result")
                                                DatosNotaDebito.Tables(0).Rows(0).Item("EnviadoFactElect") = True
                                            End If
                                            DatosNotaDebito.AcceptChanges()
                                        End If

                                        If GuardarNotaDebito() Then
                                            Try
                                                CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_guardar.Enabled = True
                                            Btn_borrar.Enabled = True
                                            Btn_Cancelar.Enabled = True

                                            Call LimpiarControles()
                                            Frm_Opciones.Close()
                                            Me.Close()
                                        Else
                                            Try
                                                CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_guardar.Enabled = True
                                            Exit Sub
                                        End If
                                    Else

                                        ' A "result" table with no rows counts as a failure: the
                                        ' messages in the "Error" table are searched for the
                                        ' name-resolution text exactly as in the other provider
                                        ' path.
                                        Dim valEnviarADefault As String = "No se puede resolver el nombre remoto:"
                                        Dim HuboErorConexion As Boolean = False
                                        For Each rowError As DataRow In ds.Tables("Error").Rows
                                            If rowError("message").ToString() Like "*" & valEnviarADefault & "*" Then
                                                HuboErorConexion = True
                                            End If
                                        Next

                                        If HuboErorConexion = True Then
                                            ' Unlike the other provider path, declining here
                                            ' re-enables only Btn_guardar and leaves without an
                                            ' error message; accepting saves without the
                                            ' electronic document and closes the form.
                                            If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

                                                If GuardarNotaDebito() Then

                                                    Globales.AplicaIGTFNC = False

                                                    Me.Close()
                                                    Me.Dispose()
                                                Else
                                                    Try
                                                        CerrarSplashRobusto()
                                                    Catch
                                                    End Try
                                                    Btn_guardar.Enabled = True
                                                    KeyPreview = True
                                                    Exit Sub
                                                End If
                                            Else
                                                Try
                                                    CerrarSplashRobusto()
                                                Catch
                                                End Try
                                                Btn_guardar.Enabled = True
                                                KeyPreview = True
                                                Exit Sub
                                            End If
                                        End If
                                        ' Without a name-resolution match, the first Error row's
                                        ' message is shown and the method ends.
                                        FrmMensaje_SoloAceptar.Show(ds.Tables("Error").Rows(0)("message"), "Información del Sitema")
                                        Exit Sub
                                    End If
                                Else
                                    ' When no "result" table comes back at all, the "Error" table
                                    ' is handled the same way as above.
                                    Dim valEnviarADefault As String = "No se puede resolver el nombre remoto:"
                                    Dim HuboErorConexion As Boolean = False
                                    For Each rowError As DataRow In ds.Tables("Error").Rows
                                        If rowError("message").ToString() Like "*" & valEnviarADefault & "*" Then
                                            HuboErorConexion = True
                                        End If
                                    Next

                                    If HuboErorConexion = True Then
                                        If FrmMensaje_AceptarCancelar.Show("Error en Conexión ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then

                                            If GuardarNotaDebito() Then

                                                Globales.AplicaIGTFNC = False

                                                Me.Close()
                                                Me.Dispose()
                                            Else
                                                Try
                                                    CerrarSplashRobusto()
                                                Catch
                                                End Try
                                                Btn_guardar.Enabled = True
                                                KeyPreview = True
                                                Exit Sub
                                            End If
                                        Else
                                            Try
                                                CerrarSplashRobusto()
                                            Catch
                                            End Try
                                            Btn_guardar.Enabled = True
                                            KeyPreview = True
                                            Exit Sub
                                        End If
                                    End If
                                    FrmMensaje_SoloAceptar.Show(ds.Tables("Error").Rows(0)("message"), "Información del Sitema")
                                    Exit Sub
                                End If
                            Case UCase("FHKA ELECT")
                        End Select


                    ' Any model string not matched above is refused with the buttons restored.
                    Case Else

                        RestaurarBotonesNotaDebito()
                        FrmMensaje_SoloAceptar.Show("No se ha encontrado un tipo de impresora Valida", "Informacion del sistema")
                        Exit Sub
                End Select

            Catch ex As Exception
                ' Final handler for everything rethrown above: the splash is closed, all three
                ' buttons return and the full exception text, including its stack trace, is shown.
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                Btn_guardar.Enabled = True
                Btn_borrar.Enabled = True
                Btn_Cancelar.Enabled = True
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shared recovery for refused printer models: closes the splash, ignoring any error from that
    ''' call, then re-enables all three action buttons so the operator can edit, clear or cancel.
    ''' </summary>
    Private Sub RestaurarBotonesNotaDebito()
        Try
            CerrarSplashRobusto()
        Catch
        End Try
        Btn_guardar.Enabled = True
        Btn_borrar.Enabled = True
        Btn_Cancelar.Enabled = True
    End Sub

End Class
