' Handlers for the quote form's totals area. Clicking two labels fills and opens a tax-breakdown
' dialog and a withholding dialog. A currency combo switches which set of total boxes is visible,
' and a timer raises a corner alert. The discount button checks a permission before opening the
' discount options, and printing goes either to a direct print routine or to a report window. The
' tax figures are recomputed from the LINE table on every click, while the withholding amounts
' come from fields the form already holds. The shared Autorizado flag is cleared around the
' authorization step so that only a grant made during the current click is honoured.
Imports System.Data.SqlClient
Imports System.Globalization
Imports DevComponents.DotNetBar

Partial Public Class Frm_Cotizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the four categories gets a base and a tax total from two queries that filter on the
    ''' same code. The bolívar labels are filled first with VenezuelaFormat, then the dollar labels
    ''' are derived from the same totals.
    ''' </summary>
    Private Sub Label12_Click(sender As System.Object, e As System.EventArgs) Handles Label12.Click
        Try
            Dim BaseExenta As Decimal = 0
            Dim BaseGravable As Decimal = 0
            Dim BaseReducido As Decimal = 0
            Dim BaseAumentado As Decimal = 0
            Dim TotalImpuestoExeValor As Decimal = 0
            Dim TotalImpuestoGenValor As Decimal = 0
            Dim TotalImpuestoRedValor As Decimal = 0
            Dim TotalImpuestoAumValor As Decimal = 0

            Dim Linea = New DataTable
            ' The queries run over a copy of the LINE table, so edits to the live table during
            ' this handler cannot change the sums. The empty DataTable created on the line above
            ' is discarded at once.
            Linea = DatosCotizacion.Tables("LINE").Copy()

            ' A row counts toward a base only when its CodImpuesto equals one of the four
            ' configured codes, so rows with any other code, or none, appear in no total. The base
            ' is the line total minus all three discounts. For example, TotalLinea 100 with
            ' discounts 10, 5 and 0 gives 85. A DBNull in any of these decimal columns makes
            ' Field(Of Decimal) throw, and the Catch then reports the error instead of the dialog.
            BaseExenta = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum()
            ' The tax sum uses the same filter as the base above it. Sum over no rows gives 0, so
            ' a category with no lines shows a zero amount rather than failing.
            TotalImpuestoExeValor = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E Select (c.Field(Of Decimal)("MontoImpuesto"))).Sum()
            BaseGravable = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum()
            TotalImpuestoGenValor = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G Select (c.Field(Of Decimal)("MontoImpuesto"))).Sum()
            BaseReducido = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum()
            TotalImpuestoRedValor = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R Select (c.Field(Of Decimal)("MontoImpuesto"))).Sum()
            BaseAumentado = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A Select (c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))).Sum()
            TotalImpuestoAumValor = (From c In Linea Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A Select (c.Field(Of Decimal)("MontoImpuesto"))).Sum()

            Frm_InfoImpuestos.Lbl_BaseGravable.Text = BaseGravable.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaGravable.Text = TotalImpuestoGenValor.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_BaseReducido.Text = BaseReducido.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaReducido.Text = TotalImpuestoRedValor.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_BaseAumentado.Text = BaseAumentado.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaAumentado.Text = TotalImpuestoAumValor.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_Exento.Text = BaseExenta.ToString("C2", VenezuelaFormat)

            ' Each dollar figure is the bolívar figure divided by TasaUsd. For example, a base of
            ' 3600 at a rate of 36 shows $36.00. A rate of zero throws DivideByZeroException, and
            ' the Catch below reports it instead of opening the dialog.
            Frm_InfoImpuestos.Lbl_BaseGravableUsd.Text = (BaseGravable / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaGravableUsd.Text = (TotalImpuestoGenValor / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_BaseReducidoUsd.Text = (BaseReducido / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaReducidoUsd.Text = (TotalImpuestoRedValor / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_BaseAumentadoUsd.Text = (BaseAumentado / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaAumentadoUsd.Text = (TotalImpuestoAumValor / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_ExentoUsd.Text = (BaseExenta / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

            ' When the dialog has not been created yet, it opens modally and this handler waits
            ' until it closes. When it already exists, the labels set above update it in place and
            ' it is only brought to the front.
            If Not Frm_InfoImpuestos.Created Then
                Frm_InfoImpuestos.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoImpuestos.ShowDialog()
            Else
                Frm_InfoImpuestos.BringToFront()
            End If
        Catch ex As Exception
            ' Any failure in the queries, the formatting or the display ends up here as a message
            ' box.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try

    End Sub
    ''' <summary>
    ''' No totals are computed here. The three withholding amounts and their dollar counterparts are
    ''' read from form fields. The empty Catch means any error leaves the dialog unopened and shows
    ''' nothing.
    ''' </summary>
    Private Sub Label11_Click(sender As System.Object, e As System.EventArgs) Handles Label11.Click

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

    Private Sub Cbo_MonedaVisualizacion_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cbo_MonedaVisualizacion.SelectionChangeCommitted
        ' UCase makes the check case-insensitive, so "usd" also selects the dollar boxes. Any
        ' other text, including an empty selection, shows the bolívar boxes.
        If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
            txt_subtotal.Visible = False
            txt_descuento.Visible = False
            txt_iva.Visible = False
            txt_retencion.Visible = False

            Txt_SubTotalUSD.Visible = True
            Txt_DescuentoUSD.Visible = True
            Txt_IVAUSD.Visible = True
            Txt_RetencionUSD.Visible = True
        Else
            txt_descuento.Visible = True
            txt_iva.Visible = True
            txt_retencion.Visible = True
            txt_subtotal.Visible = True

            Txt_DescuentoUSD.Visible = False
            Txt_IVAUSD.Visible = False
            Txt_RetencionUSD.Visible = False
            Txt_SubTotalUSD.Visible = False
        End If

        DarFormato()
    End Sub
    Private Sub TimerNotificacionBallon_Tick(sender As System.Object, e As System.EventArgs) Handles TimerNotificacionBallon.Tick
        ' The timer is stopped before the alert is raised, so each Start produces exactly one
        ' alert.
        TimerNotificacionBallon.Stop()
        LLamarGlobo(Me, MsgPromocion, "Información de sistema", FormActivo)
    End Sub
    ''' <summary>
    ''' A new AlertCustom is built on every call and placed at the bottom-right of the working area
    ''' of the screen that holds marco. It closes by itself after its timeout and plays a sound in
    ''' the background. The link label shows only when VisibleLink is True.
    ''' </summary>
    Friend Sub LLamarGlobo(marco As System.Windows.Forms.Form, mensaje As String, caso As String, form As System.Windows.Forms.Form, Optional VisibleLink As Boolean = False)
        Try
            Dim a As New AlertCustom
            Dim workingRectangle As Rectangle = Screen.GetWorkingArea(marco)
            a.labelX2.Text = mensaje
            a.Caso = caso
            a.Location = New Point(workingRectangle.Right - AlertCustom.Width, workingRectangle.Bottom - AlertCustom.Height)
            a.AutoClose = True
            a.AutoCloseTimeOut = 10
            a.AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.BottomToTop
            a.AlertAnimationDuration = 300
            a.linkLabel1.Visible = VisibleLink
            a.Show(False)

            ' Focus goes back to the barcode box only when the caller passed this same form. For
            ' any other form, focus is left where it is.
            If form.Name = Me.Name Then
                txt_barra.Focus()
            Else

            End If
            ' FormActivo is reset to this form on success and again in the Catch, so it ends the
            ' same way even if the alert or the sound fails.
            FormActivo = Me

            My.Computer.Audio.Play(My.Resources.Windows_Logon, AudioPlayMode.Background)
        Catch ex As Exception
            FormActivo = Me
        End Try

    End Sub
    Private Sub Btn_Descuento_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Descuento.Click
        ' Users without the discount permission must get authorization first. Autorizado is
        ' cleared beforehand so that only a True set while the authorization dialog is open lets
        ' the code continue past the check below.
        Dim Respuesta = Ws.HasAccessFRONT(Usuario, "FRONT_AplicarDescuento")
        If Respuesta = False Then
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

            If Autorizado = False Then
                Exit Sub
            End If

            ' The grant is consumed here, so it covers this discount only and does not carry over
            ' to the next click.
            Autorizado = False
        End If


        Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
        Frm_Opciones_descuento.Caso = "2"
        Frm_Opciones_descuento.ShowDialog()
        ' Autorizado is cleared after the options dialog closes, on both the authorized path and
        ' the direct-permission path.
        Autorizado = False

    End Sub


    Private Sub Btn_Imprimir_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Imprimir.Click
        Imprimir()
    End Sub

    ''' <summary>
    ''' A grid with no rows stops the print with a message. Otherwise the comment box is written
    ''' into the first row of table 0 before the data is printed. AcceptChanges then marks every row
    ''' in the whole dataset as unchanged.
    ''' </summary>
    Private Sub Imprimir()
        If Grd_Articulos.Rows.Count = 0 Then
            FrmMensaje_SoloAceptar.Show("No existe ninguna información para imprimir", "Información del Sistema")
            Exit Sub
        End If

        DatosCotizacion.Tables(0).Rows(0).Item("Comentario") = Txt_Comentario.Text
        DatosCotizacion.AcceptChanges()

        Show_Progress(msg_loading, 30)

        ' The comparison ignores case, so "t" also sends the quote to ImprimirDoc. Any other value
        ' goes to the report path.
        If UCase(ConfigPOS.TipoCotizacion) = "T" Then
            ImprimirDoc(DatosCotizacion)
        Else
            'Reporte
            Data_Reporte = Nothing
            Reporte = "Cotizacion"
            ' Reporte and a copy of the dataset are stored in fields before the report window is
            ' created. Later edits to DatosCotizacion therefore do not reach the report.
            Data_Reporte = DatosCotizacion.Copy()
            Dim Report As New ReportsLaunch
            If Not Report.Created = True Then
                ' Report is a new instance, so Created is False here and this branch is the one
                ' that runs. With ImprimirDocAuto set, the report opens modelessly and is not
                ' disposed here. Otherwise it opens modally and is disposed once closed.
                If ConfigPOS.ImprimirDocAuto Then
                    Report.Show()
                Else
                    Report.ShowDialog()
                    Report.Dispose()
                End If

            Else
                Report.Close()
                If ConfigPOS.ImprimirDocAuto Then
                    Report.Show()
                Else
                    Report.ShowDialog()
                    Report.Dispose()
                    Report = Nothing
                End If
            End If
        End If
        ' The splash screen is closed on both print paths, and any error while closing it is
        ' ignored. On the modal report path, this happens only after the report window has been
        ' closed.
        Try
            CerrarSplashRobusto()
        Catch
        End Try
    End Sub
End Class
