' Validates a debit note on this form and saves it without printing, then closes the form when the
' save succeeds. It first checks the printer's article limit and that a reason is chosen, then
' computes totals and fills the header. Serial, controlled-sale, stock, lot and location checks
' then run in order. Only after all of them pass are the buttons disabled and GuardarNotaDebito
' called. Inner catch blocks rethrow to the outer handler, which restores the buttons and shows
' the exception.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    Public Sub GuardarNotaDebitoSinImprimir()
        ' Exceptions in these first two checks are only shown in a message box, after which
        ' execution continues to the row-count check.
        Try

            ' The comparison ignores case. With a limit of 20, a grid of 21 rows is rejected and
            ' one of 20 passes.
            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And grd_articulos.Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                FrmMensaje_SoloAceptar.Show("La cantidad de artículos supera el limite permitido para el modelo de impresora actual", "Información del Sistema")
                Exit Sub
            End If

            ' A reason counts as selected only when SelectedValue is non-null and its text is
            ' non-empty.
            If Cbo_MotivosNDebito.SelectedValue Is Nothing OrElse Cbo_MotivosNDebito.SelectedValue.ToString = "" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un Motivo de Nota de Debito", "Información del Sistema")
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show($"{ex}")
        End Try

        If grd_articulos.Rows.Count <= 0 Then
            ' Errors while closing the splash are swallowed so the buttons are still re-enabled.
            Try : CerrarSplashRobusto() : Catch : End Try
            Btn_guardar.Enabled = True
            Btn_borrar.Enabled = True
            Btn_Cancelar.Enabled = True
            FrmMensaje_SoloAceptar.Show("El documento esta incompleto, no se puede procesar la nota de Débito", "Información de sistema")
        Else
            Try
                'Sumatorias
                SumaNotaDebito()

                ' On False this exits with no message here, and the buttons are left enabled
                ' because nothing has disabled them yet.
                If Not LlenarActualizarDatosCabecera(NumNotaManual, True) Then Exit Sub


                Try
                    'ACTUALIZACION DE ARTICULOS SERIALIZADOS
                    If Not ConfigPOS.AgruparArtSerializados Then
                        ' When serialized articles are not grouped, individual serial records are
                        ' added before the serial validation below.
                        AgregarRegistrosSerialesNoAgrupados()
                    End If

                    ' Serial assignment is validated only when the serialization model is neither
                    ' MIXTO nor DESPACHO and serial or IMEI sales are enabled.
                    If Not (ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "DESPACHO") Then

                        If ConfigPOS.VentArticSerializado = True Or ConfigPOS.VentArticIMEI = True Then

                            If ValidarSerialesAsignados() = False Then
                                KeyPreview = True
                                Exit Sub
                            End If

                        End If

                    End If

                Catch ex As Exception
                    ' A bare Throw keeps the original stack trace and hands the exception to the
                    ' outer Catch.
                    Throw
                End Try


                Try
                    Dim PosEnMensaje As String = String.Empty
                    If ValidarArticulosDeVentaControlada(PosEnMensaje) = False Then
                        KeyPreview = True
                        Exit Sub
                    End If
                Catch ex As Exception
                    Throw
                End Try


                Try
                    Dim Continuarzo As Boolean = False
                    Dim MsgErp As String = String.Empty
                    ' The stock check is skipped when the ERP connector function is on.
                    ' Continuarzo and MsgErp receive outputs that this method does not read
                    ' afterwards.
                    If ConfigPOS.FuncionConectorERP = False Then
                        If ValidarExistencia("Procesar", Continuarzo, MsgErp) = False Then

                            KeyPreview = True
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                    Throw
                End Try

                ' FIFO and LIFO ignore case and skip lot validation. Any other method requires
                ' ValidarLotes to pass.
                If ConfigPOS.MetodoGestionInv.ToUpper = "FIFO" Or ConfigPOS.MetodoGestionInv.ToUpper = "LIFO" Then

                Else
                    Try
                        If ValidarLotes() = False Then
                            KeyPreview = True
                            Exit Sub
                        End If
                    Catch ex As Exception
                        Throw
                    End Try

                End If

                If ConfigPOS.ManejaUbicaciones Then
                    Try
                        If ValidarUbicaciones() = False Then
                            KeyPreview = True
                            Exit Sub
                        End If
                    Catch ex As Exception
                        Throw
                    End Try
                End If


                ' Buttons are disabled only after every validation has passed, so an early Exit
                ' Sub leaves them usable.
                Show_Progress(msg_processing, 30)
                Btn_guardar.Enabled = False
                Btn_borrar.Enabled = False
                Btn_Cancelar.Enabled = False


                If GuardarNotaDebito() Then
                    Try : CerrarSplashRobusto() : Catch : End Try
                    Btn_guardar.Enabled = True
                    Btn_borrar.Enabled = True
                    Btn_Cancelar.Enabled = True

                    ' Controls are cleared before both the options form and this form are closed.
                    LimpiarControles()

                    Frm_Opciones.Close()
                    Me.Close()

                Else
                    ' On a failed save only Btn_guardar is re-enabled, and Btn_borrar and
                    ' Btn_Cancelar stay disabled.
                    Try : CerrarSplashRobusto() : Catch : End Try
                    Btn_guardar.Enabled = True
                    Exit Sub
                End If
            Catch ex As Exception
                ' Any exception from the sums, header, validations or save restores all three buttons and shows
                ' the full exception text.
                Try : CerrarSplashRobusto() : Catch : End Try
                Btn_guardar.Enabled = True
                Btn_borrar.Enabled = True
                Btn_Cancelar.Enabled = True
                FrmMensaje_SoloAceptar.Show($"{ex}", "Información del Sistema")
            End Try
        End If
    End Sub


End Class
