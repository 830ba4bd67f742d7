' Builds the header of a debit note held in the DatosNotaDebito dataset and then sends the whole
' dataset to a web service to be stored. LlenarActualizarDatosCabecera adds up the LINE rows into
' HDR row 0, in local currency and in USD. It also copies form fields and the form's retention
' amounts into that header and writes the note number onto the LINE, SERIAL, LOTES and UBICACIONES
' rows. GuardarNotaDebito passes the dataset to Globales.Ws.CreateNotaDebitoTrans and treats the
' reply "0" as success. The service gets the dataset in whatever state it is in when called, so
' the header holds the values from the most recent fill.
Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    'Variables para Guardar el Calculo de la Retencion

#Region "Funciones Fases Guardar"

    ''' <summary>
    ''' Returns True once every header field and note number is written. Any exception shows a
    ''' message and returns False, and the fields written before the failure stay in the dataset.
    ''' HDR must have at least one row, or Rows(0) throws and the method returns False.
    ''' </summary>
    Private Function LlenarActualizarDatosCabecera(ByVal NumNotaFiscal As String, ByVal Manual As Boolean) As Boolean
        Try
            '-->HDR
            DatosNotaDebito.Tables("HDR").Rows(0).Item("NumNota") = Me.Lbl_NumNotaDebito.Text
            DatosNotaDebito.Tables("HDR").Rows(0).Item("NumTicketFiscal") = NumNotaFiscal
            DatosNotaDebito.Tables("HDR").Rows(0).Item("TipoNota") = CStr(IIf(Manual = True, "MANUAL", ""))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("Comentario") = Me.txt_comentario.Text
            ' Stores True only when the combo text exactly equals "Financiera"; any other text
            ' stores False.
            DatosNotaDebito.Tables("HDR").Rows(0).Item("Financiera") = CBool(IIf(Me.Cbo_TipoNotaDebito.Text = "Financiera", 1, 0))

            ' Field(Of Decimal) throws on a DBNull value, so a null TotalLinea in any line makes
            ' the whole method return False.
            DatosNotaDebito.Tables("HDR").Rows(0).Item("SubTotal") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("TotalLinea"))

            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoCabecera") = 0
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoLinea") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuento"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("PorcentajeDescFidel") = 0
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidel"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPago"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuento") = DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoLinea") + DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFidel") + DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFormPago")

            ' Only lines with a tax rate above zero count toward the taxable base, each net of all
            ' three discounts. For example, TotalLinea 100 with discounts 5, 2 and 3 adds 90.
            ' Lines with a rate of exactly zero feed Exento below from their own Exento column.
            DatosNotaDebito.Tables("HDR").Rows(0).Item("BaseImponible") = DatosNotaDebito.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Decimal)("PorcImpuesto") > 0).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") - c.Field(Of Decimal)("MontoDescuento") - c.Field(Of Decimal)("MontoDescuentoFidel") - c.Field(Of Decimal)("MontoDescuentoFormPago"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("Exento") = DatosNotaDebito.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Decimal)("PorcImpuesto") = 0).Sum(Function(c) c.Field(Of Decimal)("Exento"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoImpuesto") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))

            'Nota de Debito Retencion
            DatosNotaDebito.Tables("HDR").Rows(0).Item("Retencion") = Me.MontoRetencionIVA

            ' Total is SubTotal minus MontoDescuento plus MontoImpuesto minus TotalRetencion. For
            ' example, 100 - 10 + 14.40 - 10.80 = 93.60. The amount subtracted comes from
            ' TotalRetencion, not from the MontoRetencionIVA value stored in Retencion. The
            ' unapplied balance then starts equal to this total.
            DatosNotaDebito.Tables("HDR").Rows(0).Item("Total") = DatosNotaDebito.Tables("HDR").Rows(0).Item("SubTotal") - DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuento") + DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoImpuesto") - Me.TotalRetencion
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoSinAplicar") = DatosNotaDebito.Tables("HDR").Rows(0).Item("Total")

            DatosNotaDebito.Tables("HDR").Rows(0).Item("SubTotalUsd") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("TotalLineaUsd"))

            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoCabeceraUSD") = 0
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoLineaUSD") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoUsd"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFidelUSD") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFidelUsd"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFormPagoUsd") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoUsd") = DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoLineaUSD") + DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFidelUSD") + DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoFormPagoUsd")

            DatosNotaDebito.Tables("HDR").Rows(0).Item("BaseImponibleUsd") = DatosNotaDebito.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Decimal)("PorcImpuesto") > 0).Sum(Function(c) c.Field(Of Decimal)("TotalLineaUsd") - c.Field(Of Decimal)("MontoDescuentoUsd") - c.Field(Of Decimal)("MontoDescuentoFidelUsd") - c.Field(Of Decimal)("MontoDescuentoFormPagoUsd"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("ExentoUsd") = DatosNotaDebito.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Decimal)("PorcImpuesto") = 0).Sum(Function(c) c.Field(Of Decimal)("ExentoUsd"))
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoImpuestoUsd") = DatosNotaDebito.Tables("LINE").AsEnumerable().Sum(Function(c) c.Field(Of Decimal)("MontoImpuestoUsd"))

            'Nota de Debito Retencion
            DatosNotaDebito.Tables("HDR").Rows(0).Item("RetencionUsd") = Me.MontoRetencionIVA_Usd

            ' The USD total follows the same formula, using the Usd columns and
            ' TotalRetencion_Usd.
            DatosNotaDebito.Tables("HDR").Rows(0).Item("TotalUsd") = DatosNotaDebito.Tables("HDR").Rows(0).Item("SubTotalUsd") - DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoDescuentoUsd") + DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoImpuestoUsd") - Me.TotalRetencion_Usd
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoSinAplicarUSD") = DatosNotaDebito.Tables("HDR").Rows(0).Item("TotalUsd")

            'Campos Relacionados Sólo para NDeb MANUAL
            DatosNotaDebito.Tables("HDR").Rows(0).Item("Motivo") = Me.Cbo_MotivosNDebito.Text
            ' The ISLR and RRMM percentages and the ISLR base are fixed at zero; only the amounts
            ' come from the form's retention fields.
            DatosNotaDebito.Tables("HDR").Rows(0).Item("PorcISLR") = 0
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoBaseISLR") = 0
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoISLR") = Me.MontoRetencionISLR
            DatosNotaDebito.Tables("HDR").Rows(0).Item("PorcRRMMM") = 0
            DatosNotaDebito.Tables("HDR").Rows(0).Item("MontoRRMM") = Me.MontoRetencionRRMM
            ' The retention textbox text goes through Globales.RemCurSymbol and then CDec. Text
            ' that CDec cannot convert throws, and the method returns False.
            DatosNotaDebito.Tables("HDR").Rows(0).Item("TotalRetenciones") = CDec(Globales.RemCurSymbol(Me.Txt_Retencion.Text))

            '-->Lines
            Dim i As Integer
            ' Writes the header's note number into every line so each line belongs to this note.
            For i = 0 To DatosNotaDebito.Tables("LINE").Rows.Count - 1
                DatosNotaDebito.Tables("LINE").Rows(i).Item("NumNota") = Me.Lbl_NumNotaDebito.Text
            Next

            '-->Serials
            If DatosNotaDebito.Tables("SERIAL").Rows.Count > 0 Then
                For Each fila As DataRow In DatosNotaDebito.Tables("SERIAL").Rows
                    fila.Item("NumNota") = Me.Lbl_NumNotaDebito.Text
                Next
                ' AcceptChanges applies to the whole dataset, not only SERIAL. It marks every row
                ' in every table as Unchanged and removes rows marked deleted.
                DatosNotaDebito.AcceptChanges()
            End If

            '-->Lotes
            If DatosNotaDebito.Tables("LOTES").Rows.Count > 0 Then
                For Each fila As DataRow In DatosNotaDebito.Tables("LOTES").Rows
                    fila.Item("NumNota") = Me.Lbl_NumNotaDebito.Text
                Next
                DatosNotaDebito.AcceptChanges()
            End If

            '-->Ubicaciones
            If DatosNotaDebito.Tables("UBICACIONES").Rows.Count > 0 Then
                For Each fila As DataRow In DatosNotaDebito.Tables("UBICACIONES").Rows
                    fila.Item("NumNota") = Me.Lbl_NumNotaDebito.Text
                Next
                DatosNotaDebito.AcceptChanges()
            End If

            ' Runs even when all three child tables are empty. This way the HDR and LINE edits are
            ' always accepted before the dataset reaches the service.
            DatosNotaDebito.AcceptChanges()
            DatosNotaDebito.GetChanges()

            Return True
        Catch ex As Exception
            ' One generic message covers a failure in any step above, including null columns and
            ' text that cannot be converted.
            FrmMensaje_SoloAceptar.Show("Error actualizando datos en la cabecera del documento", "Información de sistema")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the service replies "0"; any other reply returns False after showing
    ''' an error message. The last flag is True when the configured printer model equals
    ''' "FormaLibre", compared without regard to case because both sides go through UCase.
    ''' </summary>
    Private Function GuardarNotaDebito() As Boolean
        Dim resultado As String = Globales.Ws.CreateNotaDebitoTrans(DatosNotaDebito, Me.ContabilizacionFechasAnteriores, Me.Chk_NDManual.Checked, CBool(IIf(UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("FormaLibre"), True, False)))
        If resultado = "0" Then
            Try
                ' Closing the splash is wrapped in an empty Try so that an error there cannot stop
                ' the buttons from being re-enabled.
                Globales.CerrarSplashRobusto()
            Catch ex As Exception

            End Try

            ' Both branches re-enable save, clear and cancel, so the form can be used again
            ' whatever the outcome.
            Btn_guardar.Enabled = True
            Btn_borrar.Enabled = True
            Btn_Cancelar.Enabled = True
            Return True
        Else
            Try
                Globales.CerrarSplashRobusto()
            Catch ex As Exception

            End Try

            Btn_guardar.Enabled = True
            Btn_borrar.Enabled = True
            Btn_Cancelar.Enabled = True
            ' The failure message appears only after the splash has been closed and the buttons
            ' restored.
            FrmMensaje_SoloAceptar.Show("Error al guardar Nota de Débito", "Información del Sistema")
            Return False
        End If
    End Function

#End Region

End Class
