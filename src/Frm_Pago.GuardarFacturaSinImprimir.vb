' Saves a sale from the payment form, printing it first when it is a delivery note, and hands
' control back to the form whenever a step fails. GuardarFacturaSinImprimir runs validation and
' then the cash-refund check. It reserves a fiscal number when fiscal documents are configured,
' prepares the data, confirms any Cashea payments with the configured gateway, then saves or
' prints-and-saves. Once Btn_guardar is disabled, each failure exit re-enables it. Successful
' ticket, letter-size and direct saves close and dispose this form and reset Frm_Main, while a
' successful fiscal print only resets Frm_Main.
Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

#Region "Persistencia"

    ''' <summary>
    ''' Entry point for saving. Local state lives only for this call, except what it writes to
    ''' shared members such as AplicaIGTFNC, BaseIGTFNC, Autorizado, Data_Reporte and the Cobros
    ''' rows.
    ''' </summary>
    Public Sub GuardarFacturaSinImprimir()
        ' Validation failure just turns key handling back on so the user can correct the payment
        ' and try again.
        If Not ValidarGuardar(True) Then
            KeyPreview = True
        Else
            Try
                ' Declared before the retry label, so a jump back keeps its True value and the
                ' gateway confirmations are not sent twice.
                Dim CasheaConfirmado As Boolean = False
                ' VERIFICAR SI HUBO PAGO DE REINTEGRO DE EFECTIVO
                If (Not VerificarReintegro()) Then
                    ' The button is still enabled at this point, so only KeyPreview needs
                    ' restoring.
                    KeyPreview = True
                    Exit Sub
                End If
                ' ****************************
                Select Case UCase(ConfigCaja.TipoDocNoFiscal)
                    Case "F" 'Documento Fiscales
                        ' OBTENEMOS UN NUMERO ANTES DE REGISTRAR
ObtenerCorrelativoFiscal:
                        ' Retry target for the fiscal print path. Jumping back here re-runs the
                        ' later steps such as the progress splash and PrepararDataAGuardar; the
                        ' Cashea confirmation loop runs only once.
                        ObtenerCorrelativoFiscalImpresora()
                    Case "R" 'Documento Imprmibles
                End Select

                ' The button is disabled here so a second save cannot start while printing or
                ' gateway calls are running. Each later failure exit re-enables it.
                Show_Progress(msg_processing, 30)
                Btn_guardar.Enabled = False
                Dim NumFactura As String
                ' A delivery note uses the number shown on the main form's fiscal label. Otherwise
                ' FacturaManual is used.
                NumFactura = If(Frm_Main.Chk_NotaEntrega.Checked, Frm_Main.Lbl_NumFactFiscal.Text, FacturaManual)
                If PrepararDataAGuardar(NumFactura, True) = False Then
                    Try
                        ' The splash close is wrapped in an empty Catch throughout, so an error
                        ' while closing it never hides the real outcome of the path being taken.
                        CerrarSplashRobusto()
                    Catch
                    End Try
                    Btn_guardar.Enabled = True
                    KeyPreview = True
                    Exit Sub
                End If

                '*******************************************************************************************
                '*********************** CASHEA ************************************************************

                If ValidarCasheaPorPasarelaDePago = True AndAlso Not CasheaConfirmado Then

                    'SI LA DATA DEL POS SE VALIDO EL PAGO DE CASHEA Y EL PAGO ES POR PASARELA HAY QUE CONFIRMARLO

                    Try
                        CerrarSplashRobusto()
                    Catch
                    End Try

                    ' Only payment rows whose TipoCobro is 'Cashea' are visited. With none, the
                    ' loop body never runs and the confirmation is still marked done.
                    For Each rowCashea As DataRow In Cobros.Tables(1).Select("TipoCobro = 'Cashea'")

                        Select Case ConfigCaja.TipoPasarelaPago.ToUpper

                            'SEGUN EL PROVEEDOR VAMOS A CONFIRMAR EL PAGO
                            Case "M" 'MEGASOFT

                                Dim NTransaccionCashea As String = CStr(rowCashea.Item("NTransaccion"))
                                ' A failed Megasoft confirmation aborts the whole save before
                                ' anything is written. The splash was already closed above, so
                                ' only the button and keys are restored.
                                If Not ConfirmarCasheaMegasoft(CuotaInicialMerchant, NTransaccionCashea) Then
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True
                                    Exit Sub
                                End If

                            Case "S" 'SITEF

                                'Podria ocurrir que en la data del POS se encuentre pagos Cashea pero que no hemos agregado a ninguna factura
                                'por ese motivo no se confirmaron en la etapa del Cobro, si este es el caso no los confirmamos ahora

                                Dim NTransaccionCashea As String = CStr(rowCashea.Item("NTransaccion"))
                                Dim TarjetaCredito As String = CStr(rowCashea.Item("TarjetaCredito"))

                                ' Only the SITEF branch consults EnviadoASAP. A row confirmed on
                                ' an earlier attempt keeps the stored flag, so a repeated save
                                ' skips it instead of confirming twice.
                                If CBool(rowCashea.Item("EnviadoASAP")) = True Then
                                    'ESTA CONFIRMADO EN SITEF
                                    Continue For

                                ElseIf ConfirmarCasheaSitef(CuotaInicialMerchant, CDec(rowCashea.Item("MontoUSD")), NTransaccionCashea, TarjetaCredito) Then
                                    'SE CONFIRMO
                                    rowCashea.Item("EnviadoASAP") = CuotaInicialCasheaConfirmada

                                Else
                                    'ocurrio un problema con la confirmacion (No se pudo confirmar el pago)
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True
                                    Exit Sub

                                End If

                            Case "I" 'INSTAPAGO

                                ' InstaPago confirmation also needs the transfer RIF stored on the
                                ' payment row, along with the USD amount and transaction number.
                                Dim NTransaccionCashea As String = CStr(rowCashea.Item("NTransaccion"))
                                Dim RifTrasnferencia As String = CStr(rowCashea.Item("RifTrasnferencia"))

                                If ConfirmarCasheaInstaPago(CuotaInicialMerchant, CDec(rowCashea.Item("MontoUSD")), NTransaccionCashea, RifTrasnferencia) = False Then
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True
                                    Exit Sub
                                End If

                        End Select

                    Next
                    ' Set only after every Cashea row passed. Any failed row exits earlier and
                    ' leaves it False.
                    CasheaConfirmado = True

                End If

                '*******************************************************************************************
                '*******************************************************************************************

                If Not Frm_Main.Chk_NotaEntrega.Checked Then
                    ' Normal invoices are saved without printing. On success the IGTF credit-note
                    ' state is cleared before the form is closed and the main screen reset.
                    If GuardarFactura() Then
                        AplicaIGTFNC = False
                        BaseIGTFNC = 0
                        Me.Close()
                        Me.Dispose()
                        Frm_Main.Reiniciar()
                        Exit Sub
                    Else
                        ' On a failed save with CobrarIGTF set to N, EliminarIGTFasumido is called
                        ' to undo the assumed IGTF before control returns to the form.
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        Btn_guardar.Enabled = True
                        KeyPreview = True
                        Exit Sub
                    End If

                Else
                    ' Commits pending edits in both data sets, so printing and saving see every
                    ' row as unchanged.
                    Frm_Main.DatosFactura.AcceptChanges()
                    Cobros.AcceptChanges()
                    Try
                        Dim result As Boolean
                        Select Case UCase(ConfigCaja.TipoDocNoFiscal)
                            Case "T" 'TICKET

                                ' The ticket printer receives the invoice and payments with the
                                ' configured printer document type. The save happens only if this
                                ' returns True.
                                result = ImprimirDoc(Frm_Main.DatosFactura, Cobros, ConfigTickera.PrinterTipoDocumento)

                                If result = True Then
                                    'Se proceso la impresion de la factura
                                    'Desea imprimir la copia del Doc Fiscal
                                    If ConfigPOS.AutoImprimirCopiaDocFiscal = True Then
                                        'Copia para Clientes
                                        Try
                                            ' A failure printing the customer copy is swallowed,
                                            ' so the save below still runs.
                                            ReImprimirFacturaNF(Frm_Main.DatosFactura, Cobros, ConfigTickera.PrinterTipoDocumento)
                                        Catch ex As Exception
                                            'No se pudo imprimir la copia del Doc Fiscal
                                        End Try
                                    End If

                                    If GuardarFactura() Then
                                        AplicaIGTFNC = False
                                        BaseIGTFNC = 0
                                        Me.Close()
                                        Me.Dispose()
                                        Frm_Main.Reiniciar()
                                        Exit Sub
                                    Else
                                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                            EliminarIGTFasumido()
                                        End If
                                        Try
                                            CerrarSplashRobusto()
                                        Catch
                                        End Try
                                        Btn_guardar.Enabled = True
                                        KeyPreview = True
                                        Exit Sub
                                    End If

                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    ' Print failure means GuardarFactura is never called, so
                                    ' nothing is stored for this attempt.
                                    FrmMensaje_SoloAceptar.Show("Error imprimiendo factura, por favor verifique", "Información del Sistema")
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True
                                    Exit Sub
                                End If

                            Case "F" 'FISCAL

                                Dim ReintentarImpFiscal As Boolean = False

                                ' The flag is read after the call to decide between retrying from
                                ' the fiscal number step and giving up.
                                result = ImprimirFiscal(ReintentarImpFiscal)

                                If result = True Then
                                    ' The fiscal success path only resets Frm_Main. It does not
                                    ' call GuardarFactura or close this form here.
                                    Frm_Main.Reiniciar()

                                Else
                                    ' Without the retry flag the user gets the form back with the
                                    ' button enabled. No splash close or IGTF cleanup happens on
                                    ' this branch.
                                    If ReintentarImpFiscal = True Then
                                        'REINTENTAR
                                        GoTo ObtenerCorrelativoFiscal
                                    End If
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True
                                    Exit Sub
                                End If

                            Case "R" 'Para Impresora Laser (tamano Carta)

                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try

                                Data_Reporte = Nothing
                                Data_Reporte1 = Nothing

                                ' The FormaLibre printer model uses its own report layout. Any
                                ' other model uses the plain Factura report.
                                If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") Then
                                    Reporte = "FormaLibre_FacturaNF"
                                Else
                                    Reporte = "Factura"
                                End If
                                Dim Moneda As String = "USD"
                                ' Moneda starts as USD, and whatever the selector leaves in it is
                                ' written to MonedaFE on the header row.
                                Dim frt As New Frm_SelectorMonedaFormaLibre
                                ' A newly constructed form is never Created, so the selector is
                                ' always shown here.
                                If Not frt.Created Then
                                    frt.StartPosition = FormStartPosition.CenterScreen
                                    frt.TopMost = True
                                    frt.Show(Moneda)
                                    frt.Dispose()
                                End If
                                Frm_Main.DatosFactura.Tables("HDR").Rows(0).Item("MonedaFE") = Moneda
                                Frm_Main.DatosFactura.AcceptChanges()
                                ' Two independent copies are handed to the report launcher, so
                                ' later edits to DatosFactura do not alter what is printed.
                                Data_Reporte = Frm_Main.DatosFactura.Copy
                                Data_Reporte1 = Frm_Main.DatosFactura.Copy

                                Dim rt As New ReportsLaunch
                                If Not rt.Created Then
                                    ' With automatic printing the report window is opened modeless
                                    ' and left running. Otherwise it is shown modally, then
                                    ' disposed before the save continues.
                                    If ConfigPOS.ImprimirDocAuto Then
                                        rt.Show()
                                    Else
                                        rt.ShowDialog()
                                        rt.Dispose()
                                        rt = Nothing
                                    End If

                                Else
                                    rt.Close()
                                    If ConfigPOS.ImprimirDocAuto Then
                                        rt.Show()
                                    Else
                                        rt.ShowDialog()
                                        rt.Dispose()
                                        rt = Nothing
                                    End If
                                End If

                                Try
                                    CerrarSplashRobusto()
                                Catch
                                End Try

                                ' The save runs only after the report window returns or, in
                                ' modeless mode, right after it opens.
                                If GuardarFactura() Then
                                    AplicaIGTFNC = False
                                    BaseIGTFNC = 0
                                    Me.Close()
                                    Me.Dispose()
                                    Frm_Main.Reiniciar()
                                Else
                                    If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                                        EliminarIGTFasumido()
                                    End If
                                    Try
                                        CerrarSplashRobusto()
                                    Catch
                                    End Try
                                    Btn_guardar.Enabled = True
                                    KeyPreview = True
                                    Exit Sub
                                End If

                            ' Any other document type leaves the delivery note unprinted and
                            ' unsaved, and this form stays open with the button disabled.
                            Case Else
                                'NO IMPRIMIR
                        End Select

                    Catch ex As Exception
                        ' Any exception while printing or saving a delivery note undoes the
                        ' assumed IGTF, closes the splash and shows a generic print error.
                        If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                            EliminarIGTFasumido()
                        End If
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try
                        FrmMensaje_SoloAceptar.Show("Error imprimiendo factura, por favor verifique", "Información del Sistema")
                        Btn_guardar.Enabled = True
                        KeyPreview = True
                        Exit Sub
                    End Try
                End If
            Catch ex As Exception
                ' The outer handler also clears Autorizado and shows the full exception text
                ' instead of a fixed message.
                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                    EliminarIGTFasumido()
                End If
                Autorizado = False
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                Btn_guardar.Enabled = True
            End Try
        End If
    End Sub
#End Region

End Class
