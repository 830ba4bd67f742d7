' Handles two switches on the credit-note form: a manual credit note, and a return against a
' non-fiscal delivery note. Label26 and ActivarNotaCreditoManual toggle Chk_NCManual after the
' user confirms. ActivarNotaEntrega confirms, then checks Chk_DevolucionNotaEntrega, and that
' checkbox's CheckedChanged handler does the shared work. Depending on the header's NoFiscal flag,
' that work picks the fiscal or non-fiscal number counter, changes the printer port when needed,
' and writes the chosen numbers into DatosNotaCredito and DatosFactura. Setting Checked in code
' raises CheckedChanged again, so these methods call back into each other.
Imports Calculos.Calculos
Imports InterconectadosLib
Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Gives a background colour to the cell in column campoColor of every grid row whose
    ''' campoFiltro value equals numeroLinea. CDec throws if a compared cell cannot be converted,
    ''' for example an empty one.
    ''' </summary>
    Private Sub PintarFilaEnGrid(campoFiltro As String, campoColor As String, numeroLinea As Integer, color As Color)
        Dim filas = grd_articulos.Rows _
              .OfType(Of DataGridViewRow) _
              .Where(Function(f) CDec(f.Cells(campoFiltro).Value) = numeroLinea) _
              .Select(Function(fila) fila).ToArray()
        For Each fila As DataGridViewRow In filas
            fila.Cells(campoColor).Style.BackColor = color
        Next
    End Sub

    ''' <summary>
    ''' The grid's highlighting is applied again after each row is painted, so it survives redraws.
    ''' </summary>
    Private Sub grd_articulos_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grd_articulos.RowPostPaint
        PintarCeldasEspeciales()
    End Sub

    Private Sub Label26_Click(sender As Object, e As System.EventArgs) Handles Label26.Click
        ActivarNotaCreditoManual()
    End Sub

    ''' <summary>
    ''' Unchecking also hides the box, so the manual option can only be seen while it is on.
    ''' </summary>
    Private Sub Chk_NCManual_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_NCManual.CheckedChanged
        If Chk_NCManual.Checked = False Then
            Chk_NCManual.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation with a wording that matches the current state, then flips the
    ''' checkbox. Cancelling leaves everything unchanged.
    ''' </summary>
    Sub ActivarNotaCreditoManual()

        If Me.Chk_NCManual.Checked = False Then
            Dim p = FrmMensaje_AceptarCancelar.Show("¿Desea autorizar la emisión de una Nota de Crédit manual?", "Información del Sistema", "Aceptar", "Cancelar")
            If p <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        Else
            Dim p = FrmMensaje_AceptarCancelar.Show("¿Desea desactivar emisión de una Nota de Crédit manual?", "Información del Sistema", "Aceptar", "Cancelar")
            If p <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If

        If Me.Chk_NCManual.Checked = True Then
            Chk_NCManual.Visible = False
            Me.Chk_NCManual.Checked = False
        Else
            Me.Chk_NCManual.Visible = True
            Me.Chk_NCManual.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Unchecked means a fiscal return, so the label first takes the printer's credit-note counter.
    ''' Checked means a non-fiscal return, which uses the non-fiscal counter.
    ''' </summary>
    Private Sub Chk_DevolucionNotaEntrega_CheckedChanged(sender As Object, e As System.EventArgs) Handles Chk_DevolucionNotaEntrega.CheckedChanged
        Dim FilCount As Integer
        If Me.Chk_DevolucionNotaEntrega.Checked = False Then

            Chk_DevolucionNotaEntrega.Visible = False

            Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora

            If DatosNotaCredito.Tables("HDR").Rows.Count > 0 Then
                ' A non-fiscal source invoice cannot become fiscal, so the box is checked again.
                ' This re-raises this handler, which then shows the box and sets the non-fiscal
                ' number.
                If DatosNotaCredito.Tables("HDR").Rows(0)("NoFiscal") = True Then
                    Chk_DevolucionNotaEntrega.Checked = True 'Quiere decir que la factura fue una nota sin imprimir y se procede a que regrese a ser una nota fiscal
                Else
                    '-------------------------------------------------------------------------------------------
                    If ConfigPOS.ManejaDocNoFiscal = True Then

                        ' UCase on both sides makes the model match case-insensitively: "bematech"
                        ' becomes "BEMATECH" and matches.
                        If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                            Select Case UCase(ConfigCaja.ModeloImpresora)
                                Case UCase("BemaTech")
                                    ImpresionBemaTech.RestaurarPuertoIni()
                                Case Else
                                    ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                            End Select
                        End If

                    End If
                    '-------------------------------------------------------------------------------------------

                    For FilCount = 0 To DatosNotaCredito.Tables("HDR").Rows.Count - 1
                        ' Each pass writes to header row 0, so only the first header row gets the
                        ' numbers.
                        DatosNotaCredito.Tables("HDR").Rows(0)("NumNota") = Lbl_NumNotaCredito.Text
                        DatosNotaCredito.Tables("HDR").Rows(0)("NumTicketFiscal") = Lbl_NumNCFiscal.Text
                    Next

                    For FilCount = 0 To DatosNotaCredito.Tables("LINE").Rows.Count - 1
                        DatosNotaCredito.Tables("LINE").Rows(FilCount)("NumNota") = Lbl_NumNotaCredito.Text
                    Next

                    ' The invoice lines are linked to the new fiscal number. Only DatosNotaCredito
                    ' gets AcceptChanges below, so these invoice edits stay pending.
                    For FilCount = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                        DatosFactura.Tables("LINE").Rows(FilCount)("NumNotaCredito") = Lbl_NumNCFiscal.Text
                    Next

                    ' Marks the renumbered credit-note rows as unchanged, so they are no longer
                    ' reported as modified.
                    DatosNotaCredito.AcceptChanges()
                End If
            End If
        Else
            Chk_DevolucionNotaEntrega.Visible = True
            Lbl_NumNCFiscal.Text = ConfigCaja.NumActualNotaCreditoNF
        End If

    End Sub


    ''' <summary>
    ''' Starts a return against a delivery note. After confirmation it forces the checkbox on, then
    ''' either commits to non-fiscal numbering or reverts it, based on the header's NoFiscal flag.
    ''' </summary>
    Sub ActivarNotaEntrega()
        Dim FilCount As Integer

        Dim p = FrmMensaje_AceptarCancelar.Show("¿Desea autorizar la emisión de devolución de Nota de Entrega?", "Información del Sistema", "Aceptar", "Cancelar")
        If p <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Chk_DevolucionNotaEntrega.Visible = True
        ' If the box was unchecked, this raises Chk_DevolucionNotaEntrega_CheckedChanged, which
        ' sets the non-fiscal number before the header check below.
        Chk_DevolucionNotaEntrega.Checked = True

        If DatosNotaCredito.Tables("HDR").Rows.Count > 0 Then
            If DatosNotaCredito.Tables("HDR").Rows(0)("NoFiscal") = True Then

                ' The non-fiscal counter is set again, because the event above does not fire when
                ' the box was already checked.
                Lbl_NumNCFiscal.Text = ConfigCaja.NumActualNotaCreditoNF

                '-------------------------------------------------------------------------------------------
                If ConfigPOS.ManejaDocNoFiscal = True Then

                    ' This mirrors the unchecked branch of the handler. It sends non-fiscal output
                    ' to the secondary port, or to the BemaTech non-fiscal configuration.
                    If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                        Select Case UCase(ConfigCaja.ModeloImpresora)
                            Case UCase("BemaTech")
                                ImpresionBemaTech.CambiarPuertoIniNF()
                            Case Else
                                ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria
                        End Select
                    End If

                End If
                '-------------------------------------------------------------------------------------------

                For FilCount = 0 To DatosNotaCredito.Tables("HDR").Rows.Count - 1
                    DatosNotaCredito.Tables("HDR").Rows(0)("NumNota") = Lbl_NumNotaCredito.Text
                    DatosNotaCredito.Tables("HDR").Rows(0)("NumTicketFiscal") = Lbl_NumNCFiscal.Text
                Next

                For FilCount = 0 To DatosNotaCredito.Tables("LINE").Rows.Count - 1
                    DatosNotaCredito.Tables("LINE").Rows(FilCount)("NumNota") = Lbl_NumNotaCredito.Text
                Next

                For FilCount = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                    DatosFactura.Tables("LINE").Rows(FilCount)("NumNotaCredito") = Lbl_NumNCFiscal.Text
                Next

                DatosNotaCredito.AcceptChanges()
            Else
                'Quiere decir que la factura fue una nota fiscal y se procede a que regrese a ser una nota sin imprimir
                Chk_DevolucionNotaEntrega.Visible = False
                ' Unchecking raises the handler's fiscal branch. Because NoFiscal is false there,
                ' that branch restores the printer port and writes the fiscal numbers to the
                ' tables.
                Chk_DevolucionNotaEntrega.Checked = False
                ' The fiscal printer counter is set again here. This covers the case where the box
                ' was already unchecked, so no event fired.
                Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora
            End If
        Else

        End If

    End Sub
End Class
