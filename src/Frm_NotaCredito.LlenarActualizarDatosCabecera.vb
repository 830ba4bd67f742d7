' Fills the header row of the credit note DataSet from the form's text boxes and sums over its
' line rows. It works out how much of the note can be credited to the customer, weighing the
' referenced invoice's credit status, unapplied amount, retentions and available financial
' balance. Where configured, it asks whether the goods go to the warranty warehouse, gets
' authorization if needed, and writes an audit record. Finally it stamps the note number on every
' line, serial, lot and location row. The header "HDR" tables of both DatasNotaCredito and
' DatosFactura must hold a row 0 before the call.
Imports System.Data.SqlClient
Imports Newtonsoft
Imports Newtonsoft.Json

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when every step succeeds and False on any exception or a refused authorization.
    ''' The credit amounts come back through MontoAFavor and MontoAFavorUSD. Anulado is only ever
    ''' set to True, so in every other case the caller's value stays as it was.
    ''' </summary>
    Private Function LlenarActualizarDatosCabecera(ByVal NumNotaFiscal As String, ByVal Manual As Boolean, ByRef MontoAFavorUSD As Decimal, ByRef MontoAFavor As Decimal, ByRef Anulado As Boolean) As Boolean

        Try

            'Actualiza los datos de la cabecera del documento.
            DatosNotaCredito.Tables("HDR").Rows(0)("SubTotal") = CDec(RemCurSymbol(Txt_subtotal.Text))

            ' Each text box value is passed through RemCurSymbol before CDec. Text that is still
            ' not numeric after that throws, and the catch block at the end handles it.
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoImpuesto") = CDec(RemCurSymbol(Txt_Iva.Text))
            DatosNotaCredito.Tables("HDR").Rows(0)("Total") = CDec(RemCurSymbol(Txt_Total.Text))
            ' The dollar total uses the invoice's rate, so a total of 3600 at a TasaUsd of 36
            ' stores 100.
            DatosNotaCredito.Tables("HDR").Rows(0)("TotalUSD") = CDec(RemCurSymbol(Txt_Total.Text)) / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")
            DatosNotaCredito.Tables("HDR").Rows(0)("NumTicketFiscal") = NumNotaFiscal
            DatosNotaCredito.Tables("HDR").Rows(0)("NumNota") = Lbl_NumNotaCredito.Text
            ' Stores True only when the combo text is exactly "Financiera". Any other text stores
            ' False.
            DatosNotaCredito.Tables("HDR").Rows(0)("Financiera") = (Cbo_TipoNotaCredito.Text = "Financiera")
            DatosNotaCredito.Tables("HDR").Rows(0)("Comentario") = txt_comentario.Text

            ' When reasons are not handled, an empty string is stored rather than leaving the
            ' column untouched.
            If ConfigPOS.Modulos.NotaCredito.ManejaMotivoNC Then
                DatosNotaCredito.Tables("HDR").Rows(0)("Motivo") = Cbo_MotivosNCredito.Text
            Else
                DatosNotaCredito.Tables("HDR").Rows(0)("Motivo") = ""
            End If


            ' Zero and negative discounts are both stored as 0.
            If CDec(RemCurSymbol(Txt_Descuento.Text)) > 0 Then
                DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuento") = CDec(RemCurSymbol(Txt_Descuento.Text))
            Else
                DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuento") = 0D
            End If

            If MontoRetencionIVA > 0 Then
                DatosNotaCredito.Tables("HDR").Rows(0)("Retencion") = MontoRetencionIVA
            Else
                DatosNotaCredito.Tables("HDR").Rows(0)("Retencion") = 0D
            End If

            ' A discount larger than the note total is dropped to 0 rather than capped. A discount
            ' of 500 on a total of 300 becomes 0.
            If DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuento") > CDec(RemCurSymbol(Txt_Total.Text)) Then
                DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuento") = 0
            End If

            ' The exempt amount is the sum of TotalLinea over lines whose tax rate is 0. With
            ' lines of 100 at 0% and 200 at 16%, Exento is 100.
            DatosNotaCredito.Tables("HDR").Rows(0)("Exento") = (From c In DatosNotaCredito.Tables("LINE") Where c.Field(Of Decimal)("PorcImpuesto") = 0 Select c.Field(Of Decimal)("TotalLinea")).Sum()
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoIGTF") = CDec(RemCurSymbol(Txt_IGTF.Text))
            DatosNotaCredito.Tables("HDR").Rows(0)("BaseIGTF") = CDec(RemCurSymbol(Txt_BaseIGTF.Text))
            ' The IGTF dollar amounts divide by the note's own TasaUSDFact, while TotalUSD above
            ' divides by the invoice's TasaUsd.
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoIGTF_Usd") = CDec(RemCurSymbol(Txt_IGTF.Text)) / DatosNotaCredito.Tables("HDR").Rows(0)("TasaUSDFact")
            DatosNotaCredito.Tables("HDR").Rows(0)("BaseIGTF_Usd") = CDec(RemCurSymbol(Txt_BaseIGTF.Text)) / DatosNotaCredito.Tables("HDR").Rows(0)("TasaUSDFact")

            DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuentoCabecera") = 0
            ' The header discount figures are rebuilt from the line rows each time, so they follow
            ' any edits made to the lines.
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuentoLinea") = (From r In DatosNotaCredito.Tables("LINE") Select r.Field(Of Decimal)("MontoDescuento")).Sum()
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuentoFormPago") = (From r In DatosNotaCredito.Tables("LINE") Select r.Field(Of Decimal)("MontoDescuentoFormPago")).Sum()
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuentoFormPagoUsd") = (From r In DatosNotaCredito.Tables("LINE") Select r.Field(Of Decimal)("MontoDescuentoFormPagoUsd")).Sum()

            ' The type is upper-cased, with " MANUAL" appended for manual notes. A manual
            ' "Parcial" note becomes "PARCIAL MANUAL".
            DatosNotaCredito.Tables("HDR").Rows(0)("TipoNotaCredito") = UCase(Cbo_TipoNotaCredito.Text) & If(Manual, " MANUAL", "")
            DatosNotaCredito.Tables("HDR").Rows(0)("NroTurno") = NroTurno
            ' AcceptChanges marks every row of the DataSet as Unchanged, so after this call the
            ' header edits no longer show up as pending changes.
            DatosNotaCredito.AcceptChanges()
            DatosNotaCredito.GetChanges()

            ' When retentions are summed into payment, the invoice total used for comparison
            ' includes them. A total of 1000 with 50 in retentions gives 1050.
            Dim TotalFactura As Decimal = DatosFactura.Tables("HDR").Rows(0)("Total") + If(ConfigPOS.SumaRetencionEnPago, DatosFactura.Tables("HDR").Rows(0)("TotalRetenciones"), 0)
            Dim MontoSinAplicar As Decimal = DatosFactura.Tables("HDR").Rows(0)("MontoSinAplicar")
            Dim MontoSinAplicarUSD As Decimal = DatosFactura.Tables("HDR").Rows(0)("MontoSinAplicarUSD")

            If ConfigPOS.SumaRetencionEnPago = False Then

                ' When retentions are not summed into payment and the invoice has no voucher, the
                ' retentions come off the unapplied amounts. With 400 unapplied, 50 in retentions
                ' and a rate of 10, that leaves 350, and 5 is taken off the dollar figure.
                If String.IsNullOrWhiteSpace(DatosFactura.Tables("HDR").Rows(0)("Comprobante").ToString) Then
                    MontoSinAplicar -= DatosFactura.Tables("HDR").Rows(0)("TotalRetenciones")
                    MontoSinAplicarUSD -= (DatosFactura.Tables("HDR").Rows(0)("TotalRetenciones") / DatosFactura.Tables("HDR").Rows(0)("TasaUSD"))
                End If

            End If

            ' Only credit invoices look at the unapplied balance. For any other invoice the whole
            ' note total is credited further down.
            If DatosFactura.Tables("HDR").Rows(0)("FacturaACredito") = True Then
                If Cbo_TipoNotaCredito.Text = "Parcial" Then
                    'Validar SML

                    If MontoSinAplicar < TotalFactura And MontoSinAplicar > 0 Then

                        ' For a partial note, the refund is only what exceeds the unapplied
                        ' amount. With an invoice of 1000 and 400 unapplied, 600 is
                        ' paid, so a note of 700 gives 700 - 400 = 300.
                        If DatosNotaCredito.Tables("HDR").Rows(0)("Total") > MontoSinAplicar Then
                            Dim SaldoFavor As Decimal = CDec(DatosNotaCredito.Tables("HDR").Rows(0)("Total") - MontoSinAplicar)
                            Dim SaldoFavorUSD As Decimal = CDec((DatosNotaCredito.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")) - MontoSinAplicarUSD)
                            MontoAFavor = SaldoFavor
                            MontoAFavorUSD = SaldoFavorUSD
                        Else
                            Dim SaldoFavor As Decimal = 0
                            Dim SaldoFavorUSD As Decimal = 0
                            MontoAFavor = SaldoFavor
                            MontoAFavorUSD = SaldoFavorUSD
                        End If

                    ElseIf MontoSinAplicar = TotalFactura Then

                        MontoAFavor = 0
                        MontoAFavorUSD = 0

                    Else

                        ' This case covers an unapplied amount of 0 or above the invoice total,
                        ' and credits the whole note.
                        MontoAFavor = DatosNotaCredito.Tables("HDR").Rows(0)("Total")
                        MontoAFavorUSD = DatosNotaCredito.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")
                    End If
                ElseIf Cbo_TipoNotaCredito.Text = "Financiera" Then
                    ' The financial type runs the same three-way comparison as the partial type.
                    If MontoSinAplicar < TotalFactura And MontoSinAplicar > 0 Then

                        ' A financial note compares against the unapplied amount itself, as
                        ' the partial case does.
                        If DatosNotaCredito.Tables("HDR").Rows(0)("Total") > MontoSinAplicar Then
                            Dim SaldoFavor As Decimal = CDec(DatosNotaCredito.Tables("HDR").Rows(0)("Total") - MontoSinAplicar)
                            Dim SaldoFavorUSD As Decimal = CDec((DatosNotaCredito.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")) - MontoSinAplicarUSD)
                            MontoAFavor = SaldoFavor
                            MontoAFavorUSD = SaldoFavorUSD
                        Else
                            Dim SaldoFavor As Decimal = 0
                            Dim SaldoFavorUSD As Decimal = 0
                            MontoAFavor = SaldoFavor
                            MontoAFavorUSD = SaldoFavorUSD
                        End If

                    ElseIf MontoSinAplicar = TotalFactura Then

                        MontoAFavor = 0
                        MontoAFavorUSD = 0

                    Else

                        MontoAFavor = DatosNotaCredito.Tables("HDR").Rows(0)("Total")
                        MontoAFavorUSD = DatosNotaCredito.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")
                    End If
                Else
                    ' For any other note type, the credit is the part of the invoice already paid,
                    ' not the note total. An invoice of 1000 with 400 unapplied credits 600.
                    If MontoSinAplicar < TotalFactura And MontoSinAplicar > 0 Then
                        Dim SaldoFavor As Decimal = TotalFactura - MontoSinAplicar
                        Dim SaldoFavorUSD As Decimal = CDec((DatosNotaCredito.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")) - MontoSinAplicarUSD)
                        MontoAFavor = SaldoFavor
                        MontoAFavorUSD = SaldoFavorUSD
                    ElseIf MontoSinAplicar = TotalFactura Then
                        'Regresa o Anula
                        MontoAFavor = 0
                        MontoAFavorUSD = 0
                        ' With nothing paid, the note credits nothing and reports the invoice as
                        ' voided through Anulado.
                        Anulado = True
                    Else
                        ' With nothing left unapplied, the full invoice total is credited.
                        MontoAFavor = TotalFactura
                        MontoAFavorUSD = DatosNotaCredito.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")
                    End If
                End If
            Else
                ' For an invoice that is not on credit, the whole note total is credited.
                MontoAFavor = DatosNotaCredito.Tables("HDR").Rows(0)("Total")
                MontoAFavorUSD = DatosNotaCredito.Tables("HDR").Rows(0)("Total") / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")
            End If

            ' Each currency is capped separately at the invoice's available financial balance. A
            ' credit of 600 against 450 available becomes 450.
            If DatosFactura.Tables("HDR").Rows(0)("SaldoFinancieroDisponible") < MontoAFavor Then
                MontoAFavor = DatosFactura.Tables("HDR").Rows(0)("SaldoFinancieroDisponible")
            End If

            If DatosFactura.Tables("HDR").Rows(0)("SaldoFinancieroDisponibleUsd") < MontoAFavorUSD Then
                MontoAFavorUSD = DatosFactura.Tables("HDR").Rows(0)("SaldoFinancieroDisponibleUsd")
            End If

            ' MontoAplicable keeps the capped credit figures computed from the note total before
            ' that total is rewritten below.
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoAplicable") = MontoAFavor
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoAplicableUSD") = MontoAFavorUSD
            DatosNotaCredito.Tables("HDR").Rows(0)("PorcentajeDescFidel") = PorcDescFidelizacion
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoDescuentoFidel") = (From r In DatosNotaCredito.Tables("LINE") Select r.Field(Of Decimal)("MontoDescuentoFidel")).Sum()


            DatosNotaCredito.Tables("HDR").Rows(0)("PuntosFidelizacionDev") = 0
            DatosNotaCredito.Tables("HDR").Rows(0)("PorcISLR") = 0
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoBaseISLR") = 0
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoISLR") = MontoRetencionISLR
            DatosNotaCredito.Tables("HDR").Rows(0)("PorcRRMMM") = 0
            DatosNotaCredito.Tables("HDR").Rows(0)("MontoRRMM") = MontoRetencionRRMM
            DatosNotaCredito.Tables("HDR").Rows(0)("TotalRetenciones") = CDec(RemCurSymbol(Txt_Retencion.Text))
            ' When retentions are summed into payment, the stored total is net of them. A total of
            ' 1000 with 50 in retention stores 950, and the dollar total is recomputed the same
            ' way.
            DatosNotaCredito.Tables("HDR").Rows(0)("Total") = CDec(RemCurSymbol(Txt_Total.Text)) - If(ConfigPOS.SumaRetencionEnPago, CDec(RemCurSymbol(Txt_Retencion.Text)), 0)
            DatosNotaCredito.Tables("HDR").Rows(0)("TotalUSD") = CDec(RemCurSymbol(Txt_Total.Text) - If(ConfigPOS.SumaRetencionEnPago, CDec(RemCurSymbol(Txt_Retencion.Text)), 0)) / DatosFactura.Tables("HDR").Rows(0)("TasaUsd")

            ' The warranty question is asked only when the option is on and a warranty warehouse
            ' code is set. Otherwise the flag is stored as False.
            If ConfigPOS.Modulos.NotaCredito.DevolucionAlmacenGarantia AndAlso Not String.IsNullOrWhiteSpace(ConfigPOS.Modulos.NotaCredito.CodAlmacenDevolucionGarantia) Then
                Dim Resp As Integer = FrmMensaje_AceptarCancelar.Show("¿Desea devolver los artículos al almacén de garantía?", "Información del Sistema", "Aceptar", "Cancelar")
                ' A response of 1 is taken as accepting the return to the warranty warehouse.
                If Resp = 1 Then
                    Dim TieneAcceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Devolver_Almacen_Garantia")
                    If Not TieneAcceso Then
                        ' If the authorization form already exists, it is hidden and then
                        ' shown again modally.
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "DEVOLVER A ALMACEN GARANTIA"
                            Frm_Autorizacion.lbl_Permiso.Text = "DEVOLVER A ALMACEN GARANTIA"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.Caso = "DEVOLVER A ALMACEN GARANTIA"
                            Frm_Autorizacion.lbl_Permiso.Text = "DEVOLVER A ALMACEN GARANTIA"
                            Frm_Autorizacion.Hide()
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        End If

                        ' Autorizado is read once the dialog closes. A denial aborts the whole
                        ' method with False. A grant is reset to False so it does not carry over
                        ' into a later check.
                        If Autorizado = False Then
                            Return False
                        Else
                            Autorizado = False
                        End If
                    Else
                        ' A user who already has the permission is recorded as their own
                        ' authorizer in the audit entry.
                        NombreAutorizado = Usuario
                    End If

                    Dim Descripcion As String = String.Format("Autorizo devolucion al almacen de garantia: Nota de Credito: {0} del cliente: {1}/{2} en Caja: {3}", DatosNotaCredito.Tables("HDR").Rows(0)("NumTicketFiscal"), DatosNotaCredito.Tables("HDR").Rows(0)("CodCliente"), DatosNotaCredito.Tables("HDR").Rows(0)("NomCliente"), ConfigCaja.NomCaja)
                    ' The audit record is written only when the goods go to the warranty
                    ' warehouse.
                    CreateAuditoria(Usuario, "Nota de credito de clientes", Descripcion, Date.Now, "Nota Credito", NombreAutorizado)
                    DatosNotaCredito.Tables("HDR").Rows(0)("DevueltoAlmacenGarantia") = True
                Else
                    DatosNotaCredito.Tables("HDR").Rows(0)("DevueltoAlmacenGarantia") = False
                End If
            Else
                DatosNotaCredito.Tables("HDR").Rows(0)("DevueltoAlmacenGarantia") = False
            End If


            'Actualiza los datos de las lineas/series del documento.
            For R As Integer = 0 To DatosNotaCredito.Tables("LINE").Rows.Count - 1
                ' Line rows get the note number from the label, the same value written to the
                ' header.
                DatosNotaCredito.Tables("LINE").Rows(R)("NumNota") = Lbl_NumNotaCredito.Text
            Next

            ' The serial, lot and location tables each get the note number only when they have
            ' rows, and each is followed by an AcceptChanges.
            If DatosNotaCredito.Tables("SERIAL").Rows.Count > 0 Then
                For Each FilS As DataRow In DatosNotaCredito.Tables("SERIAL").Rows
                    FilS("NumNota") = Lbl_NumNotaCredito.Text
                Next
                DatosNotaCredito.AcceptChanges()
            End If

            If DatosNotaCredito.Tables("LOTES").Rows.Count > 0 Then
                For Each FilL As DataRow In DatosNotaCredito.Tables("LOTES").Rows
                    FilL("NumNota") = Lbl_NumNotaCredito.Text
                Next
                DatosNotaCredito.AcceptChanges()
            End If

            If DatosNotaCredito.Tables("UBICACIONES").Rows.Count > 0 Then
                For Each FilL As DataRow In DatosNotaCredito.Tables("UBICACIONES").Rows
                    FilL("NumNota") = Lbl_NumNotaCredito.Text
                Next
                DatosNotaCredito.AcceptChanges()
            End If


            DatosNotaCredito.AcceptChanges()
            Return True

        Catch ex As Exception
            ' Any exception raised above, such as from non-numeric text or a missing column, shows
            ' a general message and returns False. Header values already written by then stay in
            ' the DataSet.
            FrmMensaje_SoloAceptar.Show("Error actualizando datos en la cabecera del documento", "Información de sistema")
            Return False
        End Try

    End Function

End Class
