' Handles leaving the credit-payment form: cancelling the payments and closing it, plus a lookup
' of enabled payment types. Btn_Cancelar_Click asks for confirmation. When change (vueltos) is
' already registered, it also needs either the user's own FRONT_EliminarVueltoEnCobro permission
' or approval through Frm_Autorizacion, and it writes an audit entry. It then resets the shared
' change and foreign-currency state in Globales and calls Close, which runs
' Frm_PagoCred_FormClosing. That handler clears more Globales tables and, when gateway validation
' is on and the merchant was not confirmed, voids a pending charge through the configured gateway.
Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    Private Sub Frm_PagoCred_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Globales.Vueltos.Clear()
        Globales.DatosReIntegro.Clear()
        Globales.EfectivoReIntegroOM.Clear()

        'Anular Cashea SI no se culmino el Pago Satisfactoriamente
        If Globales.ValidarCasheaPorPasarelaDePago Then
            ' While CasheaMerchantConfirmado is False, a pending charge in the Cobros LINE table
            ' is voided on every close path, including the window's own close button.
            If Not CasheaMerchantConfirmado Then
                Dim Lineas = Cobros.Tables("LINE").Select("TipoCobro = 'Cashea'")

                For Each Linea In Lineas
                    ' The code in TipoPasarelaPago picks the void routine, and each gateway takes
                    ' different keys from the line: the card field for M, the card plus
                    ' RifTrasnferencia for S, and NTransaccion plus RifTrasnferencia for I. Any
                    ' other code voids nothing.
                    Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M" 'MEGASOFT
                            Dim TarjetaCasheaMegasoft = CType(Linea("TarjetaCredito"), String)
                            AnularCasheaMegasoft(TarjetaCasheaMegasoft)
                        Case "S" 'SITEF
                            Dim TarjetaCasheaSitef = CType(Linea("TarjetaCredito"), String)
                            Dim RifTransferencia = CType(Linea("RifTrasnferencia"), String)
                            AnularCasheaSitef(TarjetaCasheaSitef, RifTransferencia)
                        Case "I"
                            Dim nTransaccionInstapago = CType(Linea("NTransaccion"), String)
                            Dim RifTransferencia = CType(Linea("RifTrasnferencia"), String)
                            AnularCasheaInstaPago(nTransaccionInstapago, RifTransferencia)
                    End Select
                    ' Exit For stops after the first matching line, so at most one charge is
                    ' voided per close.
                    Exit For
                Next
            End If
        End If
        Me.Dispose()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As System.EventArgs) Handles Btn_Cancelar.Click
        Try
            Dim Resp As Integer

            ' With no rows in Grd_Pagos, nothing is asked and the method goes straight to
            ' resetting state and closing.
            If Grd_Pagos.RowCount > 0 Then
                Resp = FrmMensaje_AceptarCancelar.Show("Se cancelaran todos los pagos agregados ¿Desea continuar?", "Información de sistema", "Aceptar", "Cancelar")
                ' FrmMensaje_AceptarCancelar returns 1 for Aceptar; any other value restores
                ' KeyPreview and leaves the form open.
                If Resp = 1 Then
                    If Globales.Vueltos IsNot Nothing Then
                        If Globales.Vueltos.Tables.Count > 0 Then
                            If Globales.Vueltos.Tables(0).Rows.Count > 0 Then
                                Resp = FrmMensaje_AceptarCancelar.Show("Esta acción eliminara los vueltos registrados. ¿Desea continuar?", "Información de sistema", "Aceptar", "Cancelar")
                                If Resp <> 1 Then
                                    Me.KeyPreview = True
                                    Exit Sub
                                Else
                                    ' Users who hold the permission skip authorization and are
                                    ' recorded as their own authorizer.
                                    Dim Eliminar As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_EliminarVueltoEnCobro")
                                    If Eliminar = False Then
                                        Globales.Autorizado = False
                                        ' Only the newly shown modal dialog can set
                                        ' Globales.Autorizado. If Frm_Autorizacion already exists,
                                        ' it is only brought forward, so Autorizado keeps the
                                        ' False set above and the method returns.
                                        If Frm_Autorizacion.Created = False Then
                                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                            Frm_Autorizacion.Caso = "ELIMINAR VUELTOS COBRO"
                                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA VUELTOS REGISTRADOS"
                                            Frm_Autorizacion.ShowDialog()
                                            Frm_Autorizacion.TopMost = True
                                        Else
                                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                            Frm_Autorizacion.BringToFront()
                                            Frm_Autorizacion.Caso = "ELIMINAR VUELTOS COBRO"
                                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA VUELTOS REGISTRADOS"
                                            Frm_Autorizacion.TopMost = True
                                        End If

                                        If Globales.Autorizado = False Then
                                            Me.KeyPreview = True
                                            Exit Sub
                                        End If
                                        ' Autorizado is reset after use so that a later check does
                                        ' not inherit this approval.
                                        Globales.Autorizado = False
                                    Else
                                        Globales.NombreAutorizado = Globales.Usuario
                                    End If

                                    ' The audit text takes the client id and name from the
                                    ' Frm_CobroFactura labels and the register name from
                                    ' ConfigCaja.
                                    Dim obsAuditoria As String = String.Format("Elimino Forma de Pago con Vueltos generados en Cobro de documento credito del cliente: {0}/{1} en Caja: {2}", Frm_CobroFactura.lbl_idcliente.Text, Frm_CobroFactura.Lbl_nombrecliente.Text, Globales.ConfigCaja.NomCaja)

                                    Globales.CreateAuditoria(Globales.Usuario, "Cobros", obsAuditoria, Date.Now, "Cobros", Globales.NombreAutorizado)
                                End If
                            End If
                        End If
                    End If
                Else
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If

            ' The change tables are cleared only while Btn_vuelto is enabled.
            ' DenominacionEfectivoOM and the dollar change values are reset in every case.
            If Btn_vuelto.Enabled = True Then
                Globales.Vueltos.Clear()
                Globales.Vueltos.Tables.Clear()
            End If

            Globales.DenominacionEfectivoOM.Clear()
            Globales.VueltoDolar = Nothing
            Globales.ValorVueltoDolar = Nothing
            Globales.MontoUsdOm = Nothing

        Catch ex As Exception
            ' Any exception shows its message and keeps the form open, which skips Close.
            MessageBox.Show(ex.Message, "Información de sistema", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.KeyPreview = True
            Exit Sub
        End Try
        ' This runs only after the Try block completes without error. Close
        ' raises FormClosing, which may void a pending Cashea charge.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns True when Fpago matches, ignoring case, the TipoFPago of any row in the first table
    ''' of DatosFormaPago; for example, 'efectivo' matches a row holding 'EFECTIVO'. No table or no
    ''' rows gives False.
    ''' </summary>
    Private Function HabilitaFPago(ByVal Fpago As String) As Boolean

        If DatosFormaPago.Tables.Count = 0 Then Return False
        If DatosFormaPago.Tables(0).Rows.Count = 0 Then Return False

        For i As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            If Fpago.ToUpper = DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToUpper Then
                Return True
            End If
        Next

        Return False

    End Function


End Class
