' Looks up a client through the web service and caches its blocking and retention settings on the
' form. It also saves a credit note along one of several paths, chosen by the save button's
' shortcut text and two check boxes. The default path validates the note, totals it, reads the
' fiscal printer's correlative, fills the header and checks the refund before printing fiscally.
' F9 saves a delivery-note return without the fiscal printer, and F12 asks for authorization and
' then opens a form for a manual number. Failures generally close the splash and re-enable at
' least the save button.
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports InterconectadosLib
Imports System.Linq
Imports System.Threading
Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

#Region "DATOS DE CLIENTE"

    ''' <summary>
    ''' Buscar Clientes
    ''' </summary>
    Public Function BuscarClientes(ByVal Codigo As String) As Boolean
        Dim FilRif As String = Codigo
        Try
            Dim Tbl_Zonas As New DataSet
            ' The service result replaces the empty DataSet. If the call throws or returns no
            ' table, the Catch below shows the generic read error and returns False.
            Tbl_Zonas = Globales.Ws.GetClienteSelectRif(FilRif)
            ' The global id is set before the row count and the blocked flag are checked, so it
            ' changes even when the lookup finds nothing or the client is refused.
            Globales.RifCliente = FilRif
            If Tbl_Zonas.Tables(0).Rows.Count > 0 Then

                If Tbl_Zonas.Tables(0).Rows.Count > 0 Then

                    ' A null Bloqueado is treated as not blocked. Only a true value stops the sale
                    ' and returns False, and DatosCliente keeps the previous client.
                    If IsDBNull(Tbl_Zonas.Tables(0).Rows(0).Item("Bloqueado")) = True Then

                    Else
                        ' A non-null value is converted to Boolean implicitly. A value that cannot
                        ' convert throws, and the Catch then returns False.
                        If Tbl_Zonas.Tables(0).Rows(0).Item("Bloqueado") Then

                            ' The message offers Aceptar and Cancelar, but its result is not read,
                            ' so the sale is refused either way.
                            FrmMensaje_AceptarCancelar.Show("El cliente se encuetra bloqueado, no se permiten ventas al cliente seleccionado", "Información del Sistema", "Aceptar", "Cancelar")

                            Return False
                        End If
                    End If
                    ' Copy takes a separate copy of the schema and rows, so DatosCliente does not
                    ' share tables with the service result.
                    DatosCliente = Tbl_Zonas.Copy
                    ' Each retention field falls back to a neutral value when null: rate 0.0,
                    ' empty code and name, and False for both agent flags. For example, a row with
                    ' tasa 75 and a null codigoret gives PorcentajeRetencionIVA 75 and
                    ' CodigoRetencionIVA "".
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("tasa")) = True Then
                        PorcentajeRetencionIVA = 0.0
                    Else
                        PorcentajeRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("tasa")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("codigoret")) = True Then
                        CodigoRetencionIVA = ""
                    Else
                        CodigoRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("codigoret")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreRetencion")) = True Then
                        NombreRetencionIVA = ""
                    Else
                        NombreRetencionIVA = DatosCliente.Tables(0).Rows(0).Item("NombreRetencion")
                    End If
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")) = True Then
                        AgenteRetencionISLR = False
                    Else
                        AgenteRetencionISLR = DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")
                    End If

                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")) = True Then
                        AgenteRetencionMunicipal = False
                    Else
                        AgenteRetencionMunicipal = DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")
                    End If

                End If
                ' True is returned only after DatosCliente and all five retention values have been
                ' assigned.
                Return True
            Else
                ' An empty first table shows the same message as the exception path, so the caller
                ' cannot tell a missing client from a failed read.
                FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
                Return False
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
            Return False
        End Try
    End Function


#End Region

    ''' <summary>
    ''' ShortcutText selects the mode. F9 goes to the non-printed save only when ManejaDocNoFiscal
    ''' is on and the delivery-note box is checked. F12 goes to the manual permission request. Any
    ''' other text, or F9 with ManejaDocNoFiscal off, falls through to the fiscal-printer path
    ''' below.
    ''' </summary>
    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        If Btn_guardar.ShortcutText = "F9" Then
            If ConfigPOS.ManejaDocNoFiscal Then
                If Chk_DevolucionNotaEntrega.Checked = False Then
                    FrmMensaje_SoloAceptar.Show("Modalidad de devolución de Nota de Entrega desactivada, no es posible guardar sin imprimir", "Información de sistema")
                    Exit Sub
                Else

                    GuardarNotaCreditoSinImprimir(False)
                    Exit Sub
                End If
            End If
        ElseIf Btn_guardar.ShortcutText = "F12" Then
            SolicitarPermisoNCManual()
            Exit Sub
        End If

        ' The fiscal path refuses to run while either manual mode or delivery-note mode is
        ' checked. Those notes are not sent to the fiscal printer from here.
        If Chk_NCManual.Checked = True Then
            FrmMensaje_SoloAceptar.Show("Modalidad de Nota de Crédito manual activa, no es posible enviar nota de crédito a impresora con esta opción", "Información de sistema")
            Exit Sub
        End If
        If Chk_DevolucionNotaEntrega.Checked = True Then
            FrmMensaje_SoloAceptar.Show("Modalidad de Nota de Entrega activa, no es posible enviar nota de crédito a impresora con esta opción", "Información de sistema")
            Exit Sub
        End If

        If ValidarGuardar(False) = False Then Exit Sub
        Try
            ' Totals are computed and the printer's correlative is read before the header is
            ' filled, and the header receives the current text of Lbl_NumNCFiscal.
            SumaNotaCredito()
            ObtenerCorrelativoFiscalImpresora()
            ' These start at zero and False. They are handed to LlenarActualizarDatosCabecera,
            ' then on to VerificarReintegro and ImprimirFiscal.
            Dim NumNotaBD As Decimal = 0
            Dim NumNotaFiscal As Decimal = 0
            Dim SerieFiscalPOSN As Boolean = False

            ' An early exit here happens before the splash appears and before the buttons are
            ' disabled, so nothing needs restoring.
            If LlenarActualizarDatosCabecera(Lbl_NumNCFiscal.Text, False, NumNotaBD, NumNotaFiscal, SerieFiscalPOSN) = False Then Exit Sub
            If VerificarReintegro(NumNotaBD, NumNotaFiscal) = False Then Exit Sub

            ' The buttons are disabled while the printer works, so a second click cannot start
            ' another save.
            Show_Progress(msg_processing, progress_bar.Infinity)
            Btn_guardar.Enabled = False
            Btn_borrar.Enabled = False
            Btn_Cancelar.Enabled = False
            Try
                ' On a False result only the save button is re-enabled and KeyPreview is turned
                ' on. The splash and the other two buttons are left as ImprimirFiscal leaves them.
                If ImprimirFiscal(NumNotaBD, NumNotaFiscal, SerieFiscalPOSN) = False Then
                    Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Exit Sub
                End If
            Catch ex As Exception
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                ' The web service timeout is set back to 100000 only in this inner handler. The
                ' outer handler leaves it unchanged.
                Ws.Timeout = 100000
                Btn_guardar.Enabled = True
                Btn_borrar.Enabled = True
                Btn_Cancelar.Enabled = True
                ' ex.ToString shows the exception type, message and stack trace to the user.
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                Exit Sub
            End Try

        Catch ex As Exception
            ' Catches failures in totals, the correlative, the header or the refund check, and any
            ' rethrown after the splash has been shown.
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
    End Sub

    ''' <summary>
    ''' Requires manual mode to be checked. Autorizado is read after the authorization form, then
    ''' reset to False, so one grant covers only one request.
    ''' </summary>
    Public Sub SolicitarPermisoNCManual()

        If Chk_NCManual.Checked = False Then
            FrmMensaje_SoloAceptar.Show("Modalidad de Nota de Crédito manual desactivada, no es posible guardar sin imprimir", "Información de sistema")
            Exit Sub
        End If

        ' When the authorization form does not exist yet, it is shown modally and this method
        ' waits for it. When it exists, it is only brought to the front and execution continues at
        ' once to the Autorizado check.
        If Frm_Autorizacion.Created = False Then
            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_Autorizacion.Caso = "GUARDARNC"
            Frm_Autorizacion.lbl_Permiso.Text = "EMISION DE NOTA DE CREDITO MANUAL"
            Frm_Autorizacion.ShowDialog()
            Frm_Autorizacion.TopMost = True
        Else
            Frm_Autorizacion.BringToFront()
            Frm_Autorizacion.Caso = "GUARDARNC"
            Frm_Autorizacion.lbl_Permiso.Text = "EMISION DE NOTA DE CREDITO MANUAL"
            Frm_Autorizacion.TopMost = True
        End If

        If Autorizado = False Then Exit Sub
        Autorizado = False

        Dim Frm As New Frm_SelcNumCorrelativo

        If Frm.Created = False Then
            Frm.StartPosition = FormStartPosition.CenterScreen
            ' The number form is shown non-modally, so this method returns while the user types.
            ' The form's number entry is limited to 15 characters, and Caso NOTACREDITOMANUAL and
            ' Fila 1 are set for that form to read.
            Frm.Show()
            Frm.TopMost = True
            Frm.Text = "Ingrese N° Nota Credito"
            Frm.txt_filtro.MaxLength = 15
            Frm.Lbl_nombre.Text = "Nota Credito"
            Frm.Caso = "NOTACREDITOMANUAL"
            Frm.Label1.Text = "Nota Credito Manual N°"
            Frm.txt_filtro.Enabled = True
            Frm.txt_filtro.Text = ""
            Frm.txt_filtro.Text = ""
            Frm.Fila = 1
            Frm.BringToFront()
            Frm.txt_filtro.SelectAll()
            Frm.txt_filtro.Focus()

        Else
            Frm.BringToFront()
            Frm.TopMost = True
            Frm.Text = "Ingrese N° Nota Credito"
            Frm.txt_filtro.MaxLength = 15
            Frm.Lbl_nombre.Text = "Nota Credito"
            Frm.Caso = "NOTACREDITOMANUAL"
            Frm.Label1.Text = "Nota Credito Manual N°"
            Frm.txt_filtro.Enabled = True

            Frm.txt_filtro.Text = ""
            Frm.txt_filtro.Text = ""
            Frm.Fila = 1
            Frm.txt_filtro.SelectAll()
            Frm.txt_filtro.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Manual is passed to both ValidarGuardar and the header. The header number comes from
    ''' Lbl_NumNCFiscal in delivery-note mode and from NumNotaManual otherwise.
    ''' </summary>
    Public Sub GuardarNotaCreditoSinImprimir(Manual As Boolean)
        If ValidarGuardar(Manual) = False Then Exit Sub
        Try

            SumaNotaCredito()

            Dim NumNotaBD As Decimal = 0
            Dim NumNotaFiscal As Decimal = 0
            Dim SerieFiscalPOSN As Boolean = False

            If LlenarActualizarDatosCabecera(If(Chk_DevolucionNotaEntrega.Checked = True, Lbl_NumNCFiscal.Text, NumNotaManual), Manual, NumNotaBD, NumNotaFiscal, SerieFiscalPOSN) = False Then Exit Sub
            If VerificarReintegro(NumNotaBD, NumNotaFiscal) = False Then Exit Sub

            Show_Progress(msg_processing, progress_bar.Infinity)
            Btn_guardar.Enabled = False
            Btn_borrar.Enabled = False
            Btn_Cancelar.Enabled = False
            Try

                ' Outside delivery-note mode, the note is saved with no printing. On success the
                ' controls are cleared and both Frm_Opciones and this form are closed.
                If Chk_DevolucionNotaEntrega.Checked = False Then
                    If GuardarNotaCredito(NumNotaBD, NumNotaFiscal, SerieFiscalPOSN) = True Then
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        Btn_borrar.Enabled = True
                        Btn_Cancelar.Enabled = True
                        LimpiarControles()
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
                        ' TipoDocNoFiscal is compared in upper case. T prints the items on the
                        ' ticket printer and saves only if printing succeeded. F goes to
                        ' ImprimirFiscal and does not call GuardarNotaCredito in this method. R
                        ' shows a report and then saves. Any other value restores the buttons
                        ' without saving.
                        If UCase(ConfigCaja.TipoDocNoFiscal) = "T" Then
                            If ImprimirArticulos(DatosNotaCredito, ConfigTickera.PrinterTipoDocumento) = True Then
                                If GuardarNotaCredito(NumNotaBD, NumNotaFiscal, SerieFiscalPOSN) = True Then
                                    Try
                                        CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    Btn_borrar.Enabled = True
                                    Btn_Cancelar.Enabled = True
                                    LimpiarControles()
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
                                FrmMensaje_SoloAceptar.Show("Error imprimiendo factura, por favor verifique", "Información del Sistema")
                                Btn_guardar.Enabled = True
                                Exit Sub
                            End If
                        ElseIf UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                            If ImprimirFiscal(NumNotaBD, NumNotaFiscal, SerieFiscalPOSN) = False Then
                                Btn_guardar.Enabled = True
                                Me.KeyPreview = True
                                Exit Sub
                            End If
                        ElseIf UCase(ConfigCaja.TipoDocNoFiscal) = "R" Then

                            ' The report name depends on whether the configured printer model
                            ' equals FormaLibre, ignoring case.
                            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") Then
                                Reporte = "FormaLibre_NotaCreditoNF"
                            Else
                                Reporte = "NotaCredito"
                            End If

                            ' Both report data sets receive their own copy of DatosNotaCredito.
                            Data_Reporte = Nothing
                            Data_Reporte1 = Nothing
                            Data_Reporte = DatosNotaCredito.Copy
                            Data_Reporte1 = DatosNotaCredito.Copy
                            Dim frm As New ReportsLaunch()
                            If frm.Created = False Then
                                ' With ImprimirDocAuto on, the report opens non-modally and the
                                ' save continues at once. Otherwise the save waits until the
                                ' report window closes and is disposed.
                                If ConfigPOS.ImprimirDocAuto Then
                                    frm.Show()
                                Else
                                    frm.ShowDialog()
                                    frm.Dispose()
                                    frm = Nothing
                                End If
                            Else
                                frm.Close()
                                If ConfigPOS.ImprimirDocAuto Then
                                    frm.Show()
                                Else
                                    frm.ShowDialog()
                                    frm.Dispose()
                                    frm = Nothing
                                End If
                            End If

                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try


                            ' In R mode the save runs after the report window, whether or not the
                            ' report was actually printed.
                            If GuardarNotaCredito(NumNotaBD, NumNotaFiscal, SerieFiscalPOSN) = True Then
                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try
                                Btn_guardar.Enabled = True
                                Btn_borrar.Enabled = True
                                Btn_Cancelar.Enabled = True
                                LimpiarControles()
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
                            RestaurarBotonesNotaCredito()
                            Exit Sub
                        End If
                    Catch ex As Exception
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error imprimiendo factura, por favor verifique", "Información del Sistema")
                        Btn_guardar.Enabled = True
                        Exit Sub
                    End Try
                End If


            Catch ex As Exception
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                ' An exception here comes after the splash and button lockout, so all three
                ' buttons are restored and the timeout is reset.
                Ws.Timeout = 100000
                Btn_guardar.Enabled = True
                Btn_borrar.Enabled = True
                Btn_Cancelar.Enabled = True
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                Exit Sub
            End Try

        Catch ex As Exception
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

    End Sub

    ''' <summary>
    ''' Closes the splash, ignoring any error from that call, and re-enables all three buttons. It
    ''' is used when TipoDocNoFiscal matches no known type.
    ''' </summary>
    Private Sub RestaurarBotonesNotaCredito()
        Try
            CerrarSplashRobusto()
        Catch
        End Try
        Btn_guardar.Enabled = True
        Btn_borrar.Enabled = True
        Btn_Cancelar.Enabled = True
    End Sub
End Class
