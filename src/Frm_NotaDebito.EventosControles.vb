' Handles the debit-note form's control events. A click shows a tax breakdown computed from the
' LINE table, and another shows withholding amounts, each in local currency and in USD. A currency
' selector swaps which set of total boxes is visible. Timers drive the clock, the barcode focus
' and a notification balloon. Changing the accounting date and applying a discount are gated by a
' permission check: when it fails, the shared Autorizado flag is cleared, and it must be set to
' True while the modal Frm_Autorizacion is open before the action continues.
Imports System.Globalization

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Splits the note's lines into four tax buckets by matching CodImpuesto against the printer's
    ''' exempt, general, reduced and increased codes. Each bucket's base is TotalLinea less the
    ''' three discount columns, and its tax is the sum of MontoImpuesto. A line with TotalLinea 100
    ''' and discounts 5, 2 and 3 adds 90 to its bucket. A line whose code matches none of the four
    ''' codes is counted nowhere.
    ''' </summary>
    Private Sub Label23_Click(sender As Object, e As EventArgs) Handles Label23.Click
        Try
            Dim SubTotalExentoIva As Decimal = 0
            Dim BaseGravable As Decimal = 0
            Dim SubTotalReducidoIva As Decimal = 0
            Dim SubTotalAumentadoIva As Decimal = 0
            Dim IvaExento As Decimal = 0
            Dim IvaGravable As Decimal = 0
            Dim IvaReducido As Decimal = 0
            Dim IVaAumentado As Decimal = 0

            Dim DT_Articulos As New DataTable
            ' The four queries below read from this copy of LINE rather than from the live dataset
            ' table.
            DT_Articulos = DatosNotaDebito.Tables("LINE").Copy
            ' A DBNull in any Decimal column makes Field(Of Decimal) throw, so the popup is not
            ' shown and the error goes to the catch below.
            SubTotalExentoIva = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E _
                                 Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") +
                                                                              c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum

            IvaExento = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                                 Select c.Field(Of Decimal)("MontoImpuesto")).Sum

            BaseGravable = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G _
                                 Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") +
                                                                              c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum

            IvaGravable = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G
                                 Select c.Field(Of Decimal)("MontoImpuesto")).Sum

            SubTotalReducidoIva = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R _
                                 Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") +
                                                                              c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum

            IvaReducido = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R
                                 Select c.Field(Of Decimal)("MontoImpuesto")).Sum

            SubTotalAumentadoIva = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A _
                                 Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") +
                                                                              c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum

            IVaAumentado = (From c In DT_Articulos Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A
                                 Select c.Field(Of Decimal)("MontoImpuesto")).Sum

            ' Local-currency labels use VenezuelaFormat with two decimals.
            Frm_InfoImpuestos.Lbl_BaseGravable.Text = BaseGravable.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaGravable.Text = IvaGravable.ToString("C2", VenezuelaFormat)

            Frm_InfoImpuestos.Lbl_BaseReducido.Text = SubTotalReducidoIva.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaReducido.Text = IvaReducido.ToString("C2", VenezuelaFormat)

            Frm_InfoImpuestos.Lbl_BaseAumentado.Text = SubTotalAumentadoIva.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaAumentado.Text = IVaAumentado.ToString("C2", VenezuelaFormat)

            Frm_InfoImpuestos.Lbl_Exento.Text = SubTotalExentoIva.ToString("C2", VenezuelaFormat)

            ' Each USD figure divides the local amount by TasaUsd, so 3600 at a rate of 36 shows
            ' as $100.00. A zero rate throws DivideByZeroException, which is reported by the
            ' catch.
            Frm_InfoImpuestos.Lbl_BaseGravableUsd.Text = ((BaseGravable) / (ConfigPOS.TasaCambio.TasaUsd)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaGravableUsd.Text = ((IvaGravable) / (ConfigPOS.TasaCambio.TasaUsd)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

            Frm_InfoImpuestos.Lbl_BaseReducidoUsd.Text = ((SubTotalReducidoIva) / (ConfigPOS.TasaCambio.TasaUsd)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaReducidoUsd.Text = ((IvaReducido) / (ConfigPOS.TasaCambio.TasaUsd)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

            Frm_InfoImpuestos.Lbl_BaseAumentadoUsd.Text = ((SubTotalAumentadoIva) / (ConfigPOS.TasaCambio.TasaUsd)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaAumentadoUsd.Text = ((IVaAumentado) / (ConfigPOS.TasaCambio.TasaUsd)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

            Frm_InfoImpuestos.Lbl_ExentoUsd.Text = ((SubTotalExentoIva) / (ConfigPOS.TasaCambio.TasaUsd)).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

            ' The labels are filled before this point so the default-instance form opens with
            ' current values. If it already exists, it is only raised, and its labels have already
            ' been updated above.
            If Not Frm_InfoImpuestos.Created Then
                Frm_InfoImpuestos.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoImpuestos.ShowDialog()
            Else
                Frm_InfoImpuestos.BringToFront()
            End If

        Catch ex As Exception
            ' Any failure during the calculation or display is shown to the user in a message box.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Displays withholding totals that are already held in this form's fields, with nothing
    ''' recalculated here. Errors in this handler are caught and produce no message.
    ''' </summary>
    Private Sub Label19_Click(sender As Object, e As EventArgs) Handles Label19.Click
        Try
            Frm_InfoRetenciones.Lbl_RetencionIVA.Text = MontoRetencionIVA.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionISLR.Text = MontoRetencionISLR.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionMunicipal.Text = MontoRetencionRRMM.ToString("C2", VenezuelaFormat)

            Frm_InfoRetenciones.Lbl_RetencionIVAUsd.Text = MontoRetencionIVA_Usd.ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionISLRUsd.Text = MontoRetencionISLR_Usd.ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionMunicipalUsd.Text = MontoRetencionRRMM_Usd.ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            If Not Frm_InfoRetenciones.Created Then
                Frm_InfoRetenciones.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoRetenciones.ShowDialog()
            Else
                Frm_InfoRetenciones.BringToFront()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The case-insensitive check means any text other than "usd" selects the local-currency boxes.
    ''' Both sets of boxes always exist, and only their visibility flips before Darformato reformats
    ''' them.
    ''' </summary>
    Private Sub Cbo_MonedaVisualizacion_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cbo_MonedaVisualizacion.SelectionChangeCommitted

        If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
            Txt_subtotal.Visible = False
            Txt_Descuento.Visible = False
            Txt_Iva.Visible = False
            Txt_Retencion.Visible = False
            Txt_subtotalUSD.Visible = True
            Txt_DescuentoUSD.Visible = True
            Txt_IvaUSD.Visible = True
            Txt_RetencionUSD.Visible = True
        Else
            Txt_subtotal.Visible = True
            Txt_Descuento.Visible = True
            Txt_Iva.Visible = True
            Txt_Retencion.Visible = True
            Txt_subtotalUSD.Visible = False
            Txt_DescuentoUSD.Visible = False
            Txt_IvaUSD.Visible = False
            Txt_RetencionUSD.Visible = False
        End If

        Darformato()

    End Sub


    ''' <summary>
    ''' Refreshes the clock label on each tick using the current culture's long time format.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.lblhora.Text = DateTime.Now.ToLongTimeString
    End Sub

    ''' <summary>
    ''' Runs as a one-shot: the timer stops itself, so the barcode box receives focus once per Start
    ''' call.
    ''' </summary>
    Private Sub TimerFocoAutomaticoCodBarra_Tick(sender As Object, e As EventArgs) Handles TimerFocoAutomaticoCodBarra.Tick
        TimerFocoAutomaticoCodBarra.Stop()
        txt_barra.Focus()
    End Sub

    ''' <summary>
    ''' Also runs as a one-shot. MsgPromocion is cleared after it is shown, so the same promotion
    ''' text is not repeated if the timer is started again.
    ''' </summary>
    Private Sub TimerNotificacionBallon_Tick(sender As Object, e As EventArgs) Handles TimerNotificacionBallon.Tick
        TimerNotificacionBallon.Stop()
        LLamarGlobo(Me, MsgPromocion, "Información de sistema", FormActivo)
        MsgPromocion = ""
    End Sub

    ''' <summary>
    ''' Shows a non-modal DevComponents alert in the bottom-right corner of the working area of the
    ''' screen that holds marco. Its offset is taken from the AlertCustom default instance's Width
    ''' and Height. When form is this form, focus returns to the barcode box. FormActivo is reset to
    ''' Me on both success and failure.
    ''' </summary>
    Friend Sub LLamarGlobo(marco As System.Windows.Forms.Form, mensaje As String, caso As String, form As System.Windows.Forms.Form, Optional VisibleLink As Boolean = False)
        Try
            Dim Alert1 As New AlertCustom
            Dim workingArea As Rectangle = Screen.GetWorkingArea(marco)
            Alert1.labelX2.Text = mensaje
            Alert1.Caso = caso
            Alert1.Location = New Point(workingArea.Right - AlertCustom.Width, workingArea.Bottom - AlertCustom.Height)
            Alert1.AutoClose = True
            Alert1.AutoCloseTimeOut = 10
            ' The alert slides up from the bottom over 300 ms and closes by itself after the given
            ' timeout.
            Alert1.AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.BottomToTop
            Alert1.AlertAnimationDuration = 300
            Alert1.linkLabel1.Visible = VisibleLink
            Alert1.Show(False)
            If form.Name = Me.Name Then
                txt_barra.Focus()
            Else
            End If

            FormActivo = Me
            ' Background mode starts the logon sound and returns immediately, so the alert is not
            ' delayed.
            My.Computer.Audio.Play(My.Resources.Windows_Logon, AudioPlayMode.Background)
        Catch ex As Exception
            FormActivo = Me
        End Try
    End Sub

    ''' <summary>
    ''' Enter on the note-type combo moves focus straight to the invoice field. Handled stops the
    ''' key from being processed further.
    ''' </summary>
    Private Sub cbo_tipo_KeyDown(sender As Object, e As KeyEventArgs) Handles Cbo_TipoNotaDebito.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txt_factura.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Changing the note type while articles are loaded clears the form. With an empty grid, only
    ''' formatting is reapplied, and any error from it is ignored.
    ''' </summary>
    Private Sub Cbo_tipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_TipoNotaDebito.SelectedIndexChanged
        If grd_articulos.Rows.Count > 0 Then
            LimpiarControles()
        Else
            Try

                Darformato()
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        ' Users without FRONT_CambiarFechaContabilizacion must pass Frm_Autorizacion, which is
        ' expected to set Autorizado to True.
        Dim Usuario_habilitado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarFechaContabilizacion")

        If Not Usuario_habilitado Then
            Autorizado = False
            ' Only this branch opens the dialog modally. In the Else branch the dialog is merely
            ' raised, so Autorizado is read straight away while it is still False, and the method
            ' exits.
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA CONTABILIZACION"
                Frm_Autorizacion.ShowDialog()

                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA CONTABILIZACION"

                Frm_Autorizacion.TopMost = True
            End If

            If Not Autorizado Then Exit Sub
        Else
            ' A user who has the permission is recorded as their own authorizer.
            NombreAutorizado = Usuario
        End If

        If Not Frm_FechaContabilizacion.Created Then
            Frm_FechaContabilizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "NOTA DEBITO"
            Frm_FechaContabilizacion.BringToFront()

            ' The date picker starts at the invoice date only when backdated posting is enabled
            ' and the invoice header has a row; otherwise it starts at today.
            If ContabilizacionFechasAnteriores Then
                If DatosFactura.Tables("HDR").Rows.Count > 0 Then
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Value = CDate(DatosFactura.Tables("HDR").Rows(0).Item("FechaFactura"))
                Else
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Value = Date.Today
                End If
            Else
                Frm_FechaContabilizacion.DT_FechaContailizacion.Value = Date.Today
            End If
            ' The rate field gets focus and selection before the modal opens, so typing replaces
            ' the old rate.
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
            Frm_FechaContabilizacion.ShowDialog()
        Else
            Frm_FechaContabilizacion.BringToFront()
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "NOTA DEBITO"
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
        End If
    End Sub

    Private Sub Btn_Descuento_Click(sender As Object, e As EventArgs) Handles Btn_Descuento.Click
        ' Follows the same gate as the accounting-date change, but checks FRONT_AplicarDescuento.
        Dim Usuario_habilitado As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_AplicarDescuento")

        If Not Usuario_habilitado Then
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                Frm_Autorizacion.ShowDialog()

                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                Frm_Autorizacion.TopMost = True
            End If

            If Not Autorizado Then Exit Sub

            ' A granted authorization is consumed here and again after the discount dialog closes,
            ' so each grant covers a single use.
            Autorizado = False

        End If

        Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
        ' Caso is passed to the discount dialog as the string "4".
        Frm_Opciones_descuento.Caso = "4"
        Frm_Opciones_descuento.ShowDialog()
        Autorizado = False
    End Sub

End Class
