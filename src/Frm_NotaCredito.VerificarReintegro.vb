' Decides whether a credit note's balance is refunded to the customer, and records the outcome on
' the note's header row. The single method reads the first row of the "HDR" table in
' DatosNotaCredito. It copies that row's amounts, exchange rates and note numbers into
' Frm_Reintegro and shows that form modally. After the dialog closes, the RespuestaReintegro field
' tells it whether the refund went through, and the method then resets that field and updates the
' Devuelto and Aplicable flags. The header row must exist before the call, because every path
' indexes Rows(0).
Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False in two cases: the user chooses a refund but the refund form reports no
    ''' success, or any exception occurs. Every other path returns True. MontoAFavor is never read.
    ''' </summary>
    Private Function VerificarReintegro(ByVal MontoAFavorUSD As Decimal, ByVal MontoAFavor As Decimal) As Boolean
        Try
            ' Only a positive USD balance offers a refund. Zero or a negative value skips the
            ' prompt and goes straight to marking the note not applicable.
            If MontoAFavorUSD > 0 Then
                ' Cancelling this prompt leaves the note applicable and only marks it as not
                ' returned.
                If FrmMensaje_AceptarCancelar.Show("¿Desea realizar el reintegro de dinero al cliente?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then

                    ' The first use configures the refund form and shows it modally. Later uses
                    ' refresh its fields and show it modally again.
                    If Frm_Reintegro.Created = False Then
                        Frm_Reintegro.StartPosition = FormStartPosition.CenterScreen
                        Frm_Reintegro.TopMost = True
                        Frm_Reintegro.DatosCliente = Me.DatosCliente.Copy
                        ' The peso amount is the applicable amount plus the IGTF amount, formatted
                        ' to two decimals, so 1000 and 30 show as 1,030.00. The same sum fills the
                        ' amount, to-pay and remaining boxes.
                        Frm_Reintegro.txt_aPagar.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2)
                        Frm_Reintegro.Txt_Monto.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2)
                        Frm_Reintegro.txt_Restan.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2)
                        Frm_Reintegro.TasaCambioUSD_ReInt = DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact")
                        Frm_Reintegro.TasaCambioEUR_ReInt = DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaEurFact")
                        Frm_Reintegro.TasaCambioCOP_ReInt = DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaCopFact")
                        Frm_Reintegro.Cedula = txt_cedula.Text
                        Frm_Reintegro.NomCliente = txt_nombre.Text
                        Frm_Reintegro.NroNotaCredito = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumNota")
                        Frm_Reintegro.NroNotaCreditoFiscal = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumTicketFiscal")
                        ' MontoReintegro and MontoOriginal take the same two-decimal text parsed
                        ' back to Decimal, so both start equal.
                        Frm_Reintegro.MontoReintegro = CDec(FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2))
                        Frm_Reintegro.MontoOriginal = CDec(FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2))
                        ' The USD boxes divide the full sum by the invoice USD rate; for example,
                        ' 1,030 at a rate of 40 gives 25.75.
                        Frm_Reintegro.Txt_aPagarUSD.Text = FormatNumber((DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF"))) / DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact"), 2)
                        Frm_Reintegro.Txt_RestanUSD.Text = FormatNumber((DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF"))) / DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact"), 2)
                        ' Unlike the other USD boxes, this one takes the stored MontoAplicableUSD
                        ' and adds only the IGTF amount converted at the invoice rate, instead of
                        ' converting the whole sum.
                        Frm_Reintegro.txt_usd.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicableUSD") + (CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")) / DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact")), 2)
                        Frm_Reintegro.ShowDialog()
                    Else
                        ' This branch refreshes the same values as the first-use branch but does
                        ' not reassign DatosCliente or StartPosition. The form keeps the values it
                        ' received on its first use.
                        Frm_Reintegro.txt_aPagar.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2)
                        Frm_Reintegro.Txt_Monto.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2)
                        Frm_Reintegro.txt_Restan.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2)
                        Frm_Reintegro.TasaCambioUSD_ReInt = DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact")
                        Frm_Reintegro.TasaCambioEUR_ReInt = DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaEurFact")
                        Frm_Reintegro.TasaCambioCOP_ReInt = DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaCopFact")
                        Frm_Reintegro.Cedula = txt_cedula.Text
                        Frm_Reintegro.NomCliente = txt_nombre.Text
                        Frm_Reintegro.NroNotaCredito = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumNota")
                        Frm_Reintegro.NroNotaCreditoFiscal = DatosNotaCredito.Tables("HDR").Rows(0).Item("NumTicketFiscal")
                        Frm_Reintegro.MontoReintegro = CDec(FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2))
                        Frm_Reintegro.MontoOriginal = CDec(FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")), 2))
                        Frm_Reintegro.Txt_aPagarUSD.Text = FormatNumber((DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF"))) / DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact"), 2)
                        Frm_Reintegro.Txt_RestanUSD.Text = FormatNumber((DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicable") + CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF"))) / DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact"), 2)
                        Frm_Reintegro.txt_usd.Text = FormatNumber(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoAplicableUSD") + (CDec(DatosNotaCredito.Tables("HDR").Rows(0).Item("MontoIGTF")) / DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUsdFact")), 2)
                        Frm_Reintegro.TopMost = True
                        Frm_Reintegro.ShowDialog()
                    End If

                    ' RespuestaReintegro is read only after the modal dialog has closed. A False
                    ' answer discards the refund data and cash entries collected in DatosReIntegro
                    ' and EfectivoReIntegroOM.
                    If RespuestaReintegro = False Then
                        DatosReIntegro.Clear()
                        EfectivoReIntegroOM.Clear()
                        Return False
                    End If

                    ' Resetting the flag stops a later call from seeing this refund's True answer.
                    RespuestaReintegro = False
                    DatosNotaCredito.Tables("HDR").Rows(0).Item("Devuelto") = True
                    DatosNotaCredito.Tables("HDR").Rows(0).Item("Aplicable") = False
                    ' After AcceptChanges the edited flags become the row's unchanged state, so
                    ' they no longer appear as pending changes.
                    DatosNotaCredito.AcceptChanges()
                    DatosNotaCredito.GetChanges()
                Else
                    DatosNotaCredito.Tables("HDR").Rows(0).Item("Devuelto") = False
                    DatosNotaCredito.AcceptChanges()
                    DatosNotaCredito.GetChanges()
                End If
            Else
                ' A note without a positive USD balance is marked not applicable, and Devuelto is
                ' left as it was.
                DatosNotaCredito.Tables("HDR").Rows(0).Item("Aplicable") = False
                DatosNotaCredito.AcceptChanges()
            End If
            Return True
        Catch ex As Exception
            ' Any exception, such as a missing HDR table or row, returns False without a message.
            ' Flags set before the failure stay in place.
            Return False
        End Try

    End Function

End Class
