' Closes the cash register when the save button is clicked, after a chain of checks that each can
' end the sub early. Unless the POS model is "FACTURACION", undispatched invoices need an override
' through Frm_Autorizacion. The web service must then confirm the X closes for this opening. Next
' the user confirms the irreversible Z report, and the typed totals are checked. The Autorizado
' flag, set by the authorization dialog, decides every override. Only after the comment is written
' and SumaArqueo succeeds is the printer port reset and the Z report printed.
Imports System.Drawing.Printing
Imports System.Management
Imports EVSAZA.ImpresionBemaTech
Imports System.Net.Http
Imports Newtonsoft.Json
Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Guardar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Guardar.Click

        '*** FACTURAS SIN DESPACHAR ***
        If ConfigPOS.ModeloSerializacion <> "FACTURACION" Then 'Verifica si hay facturas sin despachar antes de Cerrar Caja
            ' Any count above zero for this register starts the override path, since zero means
            ' every invoice is dispatched.
            If Ws.GetValidarFacturasSinDespachar(ConfigCaja.CodCaja) > 0 Then
                ' Button 1 ("Aceptar") asks for a supervisor override; any other result leaves the
                ' close undone.
                If FrmMensaje_AceptarCancelar.Show("No se puede realizar el cierre de caja. Existen facturas sin despachar, realice el despacho e intente nuevamente", msg_app_error, "Aceptar", "Cancelar") = 1 Then
                    ' An already created instance is hidden first, because ShowDialog cannot be
                    ' called on a form that is already visible.
                    If Not Frm_Autorizacion.Created Then
                        With Frm_Autorizacion
                            .StartPosition = FormStartPosition.CenterScreen
                            .Caso = "CERRAR_CAJA_FACT_SIN_DESPACHAR"
                            .lbl_Permiso.Text = "CERRAR CAJA FACT. SIN DESPACHAR"
                            .ShowDialog()
                            .TopMost = True
                        End With
                    Else
                        Frm_Autorizacion.Hide()
                        Frm_Autorizacion.Caso = "CERRAR_CAJA_FACT_SIN_DESPACHAR"
                        Frm_Autorizacion.lbl_Permiso.Text = "CERRAR CAJA FACT. SIN DESPACHAR"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    End If
                    ' Autorizado is read after the modal dialog returns; False stops the close
                    ' here.
                    If Autorizado = False Then
                        Exit Sub
                    End If

                Else

                    Exit Sub

                End If
            End If
        End If
        '*** FACTURAS SIN DESPACHAR ***

        Dim st1 As Boolean = Ws.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura, ConfigCaja.CodCaja)

        ' False means the X close check for CodApertura on this register did not pass, so the
        ' count must be done before closing.
        If st1 = False Then
            FrmMensaje_SoloAceptar.Show("Falta realizar el arqueo de caja", msg_app_error)
            Exit Sub
        End If

        Dim texto As String

        texto = "Al continuar, se emitirá el Reporte Z de la impresora fiscal. Esta acción cerrará las operaciones del día y no podrá ser revertida. ¿Desea continuar?"
        Dim boto1 As String = "SI"
        Dim boto2 As String = "NO"

        ' Only button 1 ("SI") goes on; any other answer ends the sub with nothing saved or
        ' printed.
        If FrmMensaje_AceptarCancelar.Show(texto, "Advertencia de Cierre", boto1, boto2) = 1 Then

            '***Suma Arqueo***

            ' *** Evaluar si el arqueo posee diferencias ***

            Dim tot_real As Decimal = 0.0
            Dim tot_teo As Decimal = 0.0

            Try
                ' Expected total is the sum of "T" tagged boxes whose upper-cased name is in
                ' ListaTxt_TeoricosArqueable. Empty boxes count as 0; any other text that fails
                ' CDec stops the close.
                tot_teo = Panel1.Controls.OfType(Of TextBox)() _
                                .Where(Function(T) Convert.ToString(T.Tag) = "T" And ListaTxt_TeoricosArqueable.Contains(UCase(T.Name))) _
                                .Sum(Function(T) If(T.Text.Trim = "", 0D, CDec(T.Text)))
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show("Los montos teóricos del arqueo no son válidos", msg_app_error)
                Exit Sub
            End Try

            Try
                ' Counted total covers only enabled boxes tagged "A". Empty boxes count as 0; any
                ' other text that fails CDec stops the close.
                tot_real = Panel1.Controls.OfType(Of TextBox)() _
                                .Where(Function(T) Convert.ToString(T.Tag) = "A" And T.Enabled) _
                                .Sum(Function(T) If(T.Text.Trim = "", 0D, CDec(T.Text)))
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show("Los montos del arqueo no son válidos", msg_app_error)
                Exit Sub
            End Try

            ' Both totals are rounded to two decimals before comparing, so 0.004 and 0 both count
            ' as zero and skip the negative check. Apart from this test, the totals are not used.
            If CDbl(FormatNumber(tot_real, 2)) = 0 And CDbl(FormatNumber(tot_teo, 2)) = 0 Then

            Else



                ' The negative case is read from Label2's text, not from comparing tot_real with
                ' tot_teo.
                If Label2.Text = "Negativo" Then

                    If FrmMensaje_AceptarCancelar.Show("Se realizara el cierre de caja con una diferencia negativa ¿Desea continuar?", "Información del Sistema", "SI", "NO") = 1 Then

                        If Not Frm_Autorizacion.Created Then
                            With Frm_Autorizacion
                                .StartPosition = FormStartPosition.CenterScreen
                                .Caso = "CERRAR_EN_NEGATIVO"
                                .lbl_Permiso.Text = "CERRAR CAJA EN NEGATIVO"
                                .ShowDialog()
                                .TopMost = True
                            End With
                        Else
                            Frm_Autorizacion.Hide()
                            Frm_Autorizacion.Caso = "CERRAR_EN_NEGATIVO"
                            Frm_Autorizacion.lbl_Permiso.Text = "CERRAR CAJA EN NEGATIVO"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Autorizado = False Then
                            Exit Sub
                        End If

                    Else

                        Exit Sub

                    End If
                End If

            End If

            ' This is cleared before the save attempt, so it stays empty even if saving fails
            ' below.
            Frm_Main.DatosFactura.Clear()

            Try

                ' DataArqueo.Tables("CIERRE") returns Nothing when that table is missing, so the
                ' Rows access throws and the Catch below stops the close.
                If DataArqueo.Tables.Count > 0 Then
                    If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then
                        For Each row As DataRow In DataArqueo.Tables("CIERRE").Rows
                            ' Every CIERRE row gets the same comment text, and this must happen
                            ' before SumaArqueo saves the count.
                            row("Comentario") = Txt_Comentarios.Text
                        Next
                    End If
                End If
                SumaArqueo()
            Catch ex As Exception
                ' Any failure here ends the sub before the port change and the Z print, so no Z
                ' report is printed for an unsaved count.
                FrmMensaje_SoloAceptar.Show("No se pudo guardar el arqueo de caja: " & ex.Message, msg_app_error)
                Exit Sub
            End Try


            ' The port is switched only when non-fiscal documents of type "F" are used. BemaTech
            ' restores its port through RestaurarPuertoIni, while other models go back to the main
            ' printer port before the Z print.
            If ConfigPOS.ManejaDocNoFiscal = True Then
                If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("BemaTech")
                            RestaurarPuertoIni()

                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                    End Select
                End If
            End If

            ' Printed only when the save block above completed without an exception.
            ImprimirZ(True)

            Try
                ' Errors while closing the splash are ignored, so a close whose Z report was
                ' already printed is not shown as failed.
                CerrarSplashRobusto()
            Catch

            End Try
        End If

    End Sub

End Class
