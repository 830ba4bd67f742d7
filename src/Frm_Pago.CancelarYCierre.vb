' Cancels a payment session and tears down the payment form. The cancel handler asks for
' confirmation when payments exist. Before discarding registered change (vueltos) it requires a
' permission or a supervisor authorization and writes an audit entry, then resets the shared
' payment state and closes. Closing the form by any path clears change, reintegration, IGTF and
' promotion data, restores the main form's invoice from its backup and re-totals it, and may void
' a Cashea charge through the configured gateway. HabilitaFPago reports whether a payment type
' appears in the loaded payment-type table.
Imports System.Data.SqlClient
Imports EVSAZA.Globales
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports KLK_ComponentesVisuales.Buttons


Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

#Region "BOTONES"

    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        Try
            If Grd_Pagos.RowCount > 0 Then
                ' Only a return of 1 (Aceptar) continues; any other answer restores KeyPreview and
                ' exits without touching the session.
                If FrmMensaje_AceptarCancelar.Show("Se cancelaran todos los pagos agregados ¿Desea continuar?", "Información de sistema", "Aceptar", "Cancelar") = 1 Then
                    If Vueltos IsNot Nothing AndAlso Vueltos.Tables.Count > 0 AndAlso Vueltos.Tables(0).Rows.Count > 0 Then
                        If FrmMensaje_AceptarCancelar.Show("Esta acción eliminara los vueltos registrados. ¿Desea continuar?", "Información de sistema", "Aceptar", "Cancelar") = 1 Then
                            ' A user without this permission needs a supervisor: the modal
                            ' authorization form is expected to set Autorizado. The flag is
                            ' cleared before the dialog and again after success so an earlier
                            ' approval never carries over.
                            Dim autorizaVuelto As Boolean = Ws.HasAccessFRONT(Globales.Usuario, "FRONT_EliminarVueltoEnCobro")
                            If Not autorizaVuelto Then
                                Autorizado = False
                                ' An existing authorization form is hidden before ShowDialog,
                                ' because ShowDialog cannot be called on a form that is already
                                ' visible.
                                If Not Frm_Autorizacion.Created Then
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
                                    Frm_Autorizacion.Hide()
                                    Frm_Autorizacion.ShowDialog()
                                End If
                                If Not Autorizado Then
                                    Me.KeyPreview = True
                                    Exit Sub
                                Else
                                    Autorizado = False
                                End If
                            Else
                                ' With the user's own permission, the audit records the user as
                                ' the authorizer.
                                NombreAutorizado = Usuario
                            End If
                            Dim mensajeAuditoria As String = $"Elimino Forma de Pago con Vueltos generados: Factura: {Frm_Main.Lbl_NumFactFiscal.Text} del cliente: {Frm_Main.lbl_idcliente.Text}/{Frm_Main.txt_nombre.Text} en Caja: {ConfigCaja.NomCaja}"
                            CreateAuditoria(Usuario, "Cobros", mensajeAuditoria, Date.Now, "Cobros", NombreAutorizado)
                        Else
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If
                Else
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If

            ' Removes the stock-validation audit record for the invoice number found in the first
            ' LINE row, then clears the flag so the deletion is not repeated.
            If DeleteExist = True Then
                Ws.DeleteAuditoriaVentasExis(Globales.Usuario, ValidaExistencia.Tables("LINE").Rows(0)("NumFactura"))
                DeleteExist = False
            End If
            ' Change data is discarded here only while the change button is enabled; FormClosing
            ' clears it again regardless.
            If Btn_vuelto.Enabled = True Then
                Vueltos.Clear()
                Vueltos.Tables.Clear()
            End If
            DenominacionEfectivoOM.Clear()
            VueltoDolar = 0
            ValorVueltoDolar = 0
            MontoUsdOm = 0
            GeneraIgft = True


            ' Replaces the invoice with a copy of the backup taken before payment, discarding
            ' edits made during the session, then rebinds the grid, reformats it and recomputes
            ' totals.
            Frm_Main.DatosFactura = Frm_Main.RespaldoFactura.Copy
            Frm_Main.grd_articulos.DataSource = Frm_Main.DatosFactura.Tables("LINE")
            Frm_Main.DarFormato()
            Frm_Main.SumaFactura()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información de sistema", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' These lines sit outside the Try, so the form closes and focus returns to the barcode box
        ' even after an error.
        AplicaIGTFNC = False
        BaseIGTFNC = 0
        Me.Close()
        Me.Dispose()
        Frm_Main.txt_barra.Focus()
        Frm_Main.btn_borrar.Enabled = True

    End Sub


#End Region


#Region "PROCEDIMIENTOS Y FUNCIONES"

    Private Sub Frm_Pago_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Vueltos.Clear()
        Vueltos.Tables.Clear()
        DatosReIntegro.Clear()
        EfectivoReIntegroOM.Clear()
        AplicaIGTFNC = False

        CobroFinalizado = False
        BaseIGTFNC = 0
        DatosCobroIGTF.Tables.Clear()
        CodPromocionFormaPago = ""
        G_PorcDescPromocionFormaPago = 0
        GListaFormaPagoPromocion.Clear()

        Frm_Main.DatosFactura = Frm_Main.RespaldoFactura.Copy
        Frm_Main.grd_articulos.DataSource = Frm_Main.DatosFactura.Tables("LINE")
        Frm_Main.DarFormato()
        Frm_Main.SumaFactura()

        ' Only when Cashea validation goes through a payment gateway and the merchant confirmation
        ' flag allows it is a pending Cashea charge voided here.
        If ValidarCasheaPorPasarelaDePago Then
            If Not Convert.ToInt64(CasheaMerchantConfirmado) Then
                Dim cobroCashea = Cobros.Tables("LINE").Select("TipoCobro = 'Cashea'")
                For Each itmCashea As DataRow In cobroCashea
                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                            Dim Buyer As String = itmCashea("TarjetaCredito")
                            AnularCasheaMegasoft(Buyer)
                        Case "S"
                            Dim Buyer As String = itmCashea("TarjetaCredito")
                            Dim RifUser As String = itmCashea("RifTrasnferencia")
                            AnularCasheaSitef(Buyer, RifUser)
                        Case "I"
                            Dim NumeroConfirmacion As String = itmCashea("NTransaccion")
                            Dim RifUser As String = itmCashea("RifTrasnferencia")
                            AnularCasheaInstaPago(NumeroConfirmacion, RifUser)
                    End Select
                    Exit For
                Next
            End If
        End If

        ' Restarts the main form's timer that returns focus to the ID field.
        Frm_Main.TimerFocoCedula.Start()
        Me.Dispose()

    End Sub

    Private Function HabilitaFPago(ByVal Fpago As String) As Boolean

        ' A missing table or an empty one means no payment type is enabled.
        If DatosFormaPago.Tables.Count = 0 Then
            Return False
        Else
            If DatosFormaPago.Tables(0).Rows.Count = 0 Then
                Return False
            End If
        End If

        ' The comparison ignores case, so "efectivo" matches a row holding "EFECTIVO". The first
        ' match returns True.
        For Indice = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            If ((Fpago.ToUpper = DatosFormaPago.Tables(0).Rows(Indice).Item("TipoFPago").ToUpper)) Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region


End Class
