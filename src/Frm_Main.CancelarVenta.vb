' Handles the cancel button of the sale screen. After a confirmation, it sorts the recovered
' document (Globales.DatosDocRecuperado) or the current invoice into a case code, based on the
' register's process type and the document type. Depending on the case, it may delete the held
' document through the web service and checks the cancel permission. It then clears sales audit
' data, calls ActualizarSeriales and resets the form. ValidarPermisoCancelarVenta relies on the
' Globales.Autorizado flag being set by the authorization dialog, and each consumer clears that
' flag after use.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Management
Imports System.Windows.Forms
Imports BarcodeStandard
Imports DevComponents.DotNetBar
Imports KLK_ComponentesVisuales
Imports Microsoft.SqlServer
Imports Newtonsoft.Json.Linq

#End Region

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancelar_Click(sender As System.Object, e As System.EventArgs) Handles btn_cancelar.Click
        Try
            ' With no grid rows and no header rows there is nothing to cancel, so the form is
            ' reset without confirmation or permission checks.
            If (grd_articulos.RowCount = 0 And DatosFactura.Tables("HDR").Rows.Count = 0) Then
                Reiniciar()
                Exit Sub
            End If
            If (FrmMensaje_AceptarCancelar.Show("Se cancelara el documento actual, ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1) Then
                ' Valor picks the branch below: 0 is a held invoice, 1 a held order, 2 a CT
                ' document, 3 an unsaved invoice with header data, and -1 anything else. For
                ' example, a recovered "FA" gives 1 in Pedido mode but 0 otherwise.
                Dim Valor As Integer = 0
                'Verificar el tipo de interaccion en la venta 
                If Globales.ConfigCaja.TipoProceso = "Pedido" Then

                    If (Globales.DatosDocRecuperado.Rows.Count > 0) Then 'VERIFICAR SI EL DOCUMENTO ES UN PEDIDO O UN CONTROL DE PRECIO 
                        If (Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "CT") Then
                            Valor = 2
                        ElseIf ((Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "P")) Then
                            Valor = 1
                        ElseIf ((Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "FA")) Then
                            Valor = 1
                        Else
                            Valor = -1
                        End If
                    Else
                        Valor = -1
                    End If
                Else
                    If (Globales.DatosDocRecuperado.Rows.Count > 0) Then 'VERIFICAR SI EL DOCUMENTO ES UN PEDIDO O UN CONTROL DE PRECIO 
                        If (Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "NE") Then
                            Valor = -1
                        ElseIf ((Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "FA")) Then
                            Valor = 0
                        ElseIf ((Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "P")) Then
                            Valor = 1
                        ElseIf (Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "CT") Then
                            Valor = 2
                        Else
                            Valor = -1
                        End If
                    Else
                        ' With no recovered document but existing header rows, the invoice was
                        ' never held, so case 3 adds a warning that it cannot be recovered.
                        If DatosFactura.Tables("HDR").Rows.Count > 0 Then
                            Valor = 3
                        Else
                            Valor = -1
                        End If
                    End If
                End If

                Dim MsgS As String
                Select Case Valor
                    Case 0
                        ' Declining the deletion still cancels the sale after the permission
                        ' check; only the server-side held document is kept.
                        If (FrmMensaje_AceptarCancelar.Show("¿Desea eliminar la factura en espera?", "Información del Sistema", "Aceptar", "Cancelar") = 1) Then
                            ' The permission is checked before the web service delete, so an
                            ' unauthorized user cannot remove the held document.
                            If Not ValidarPermisoCancelarVenta() Then Exit Sub
                            MsgS = Globales.Ws.DeleteFacturasEnEspera(Globales.DatosDocRecuperado.Rows(0)("NumDoc"), Globales.DatosDocRecuperado.Rows(0)("Rif"), Globales.DatosDocRecuperado.Rows(0)("CodApertura"))
                        Else
                            If Not ValidarPermisoCancelarVenta() Then Exit Sub
                        End If
                    Case 1
                        If (FrmMensaje_AceptarCancelar.Show("¿Desea anular el pedido en espera?", "Información del Sistema", "Aceptar", "Cancelar") = 1) Then
                            If Not ValidarPermisoCancelarVenta() Then Exit Sub
                            MsgS = Globales.Ws.DeleteFacturasEnEspera(Globales.DatosDocRecuperado.Rows(0)("NumDoc"), Globales.DatosDocRecuperado.Rows(0)("Rif"), Globales.DatosDocRecuperado.Rows(0)("CodApertura"))
                        Else
                            If Not ValidarPermisoCancelarVenta() Then Exit Sub
                        End If
                    ' Case 2 has no body, so CT documents skip both the extra prompt and the
                    ' permission check and go straight to the cleanup below.
                    Case 2
                    Case 3
                        If (FrmMensaje_AceptarCancelar.Show("La factura no podra ser recuperada ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar") = 1) Then
                            If Not ValidarPermisoCancelarVenta() Then Exit Sub
                        Else
                            ' Unlike cases 0 and 1, declining here aborts the whole cancellation.
                            Exit Sub
                        End If
                    Case Else
                        If Not ValidarPermisoCancelarVenta() Then Exit Sub
                End Select

                ' When DeleteExist is set and lines exist, audit records for the first line's
                ' NumFactura are deleted for the current user; the flag is reset either way.
                If Globales.DeleteExist Then
                    If DatosFactura.Tables("LINE").Rows.Count = 0 Then
                    Else
                        Globales.Ws.DeleteAuditoriaVentasExis(Globales.Usuario, DatosFactura.Tables("LINE").Rows(0)("NumFactura"))
                    End If
                    Globales.DeleteExist = False
                End If

                ' Clears any authorization so it does not carry over to the next protected action.
                Globales.Autorizado = False
                ActualizarSeriales(True)
                Reiniciar()

            Else
                Globales.Autorizado = False
            End If
        Catch ex As Exception
            ' On any exception the message is shown and the form is not reset.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True directly when the user holds FRONT_CancelarVenta; otherwise the result depends
    ''' on Globales.Autorizado after the authorization dialog.
    ''' </summary>
    Private Function ValidarPermisoCancelarVenta() As Boolean
        Dim ResultAccess = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_CancelarVenta")
        If Not ResultAccess Then
            If Not Frm_Autorizacion.Created Then

                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CANCELAR VENTA"
                Frm_Autorizacion.lbl_Permiso.Text = "CANCELAR VENTA"
                ' ShowDialog blocks until the dialog closes, so the flag checked below reflects
                ' its outcome.
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.Caso = "CANCELAR VENTA"
                Frm_Autorizacion.lbl_Permiso.Text = "CANCELAR VENTA"
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.TopMost = True
            End If

            If Not Globales.Autorizado Then Return False

            ' The approval is consumed here so that it authorizes only this one cancellation.
            Globales.Autorizado = False
            Return True
        Else
            Return True
        End If
    End Function

End Class
