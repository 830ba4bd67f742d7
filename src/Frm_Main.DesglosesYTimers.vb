' Handles the sales form's total and tax breakdowns, its timed background checks and its pop-up
' alerts. The tax and retention label clicks fill the shared Frm_InfoImpuestos and
' Frm_InfoRetenciones forms from the invoice "LINE" table and from precomputed retention fields.
' Most timers are one-shot: they stop themselves, do one thing, and wait to be started again
' elsewhere. TimerParametrizaciones re-arms itself every five minutes, and TimerTeclado keeps
' polling. The notification timers read MsgPromocion, which must be set before they fire and is
' cleared after display. LLamarGlobo shows the corner alert and always leaves FormActivo pointing
' back at this form.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Management
Imports System.Net.Http.Headers
Imports System.Runtime.InteropServices
Imports BarcodeStandard
Imports DevComponents.DotNetBar
Imports GReaderApi
Imports InterconectadosLib
Imports EVSAZA.Libreria_de_impresion
Imports EVSAZA.Libreria_de_impresion.Controles
Imports EVSAZA.SincronizarParametros
Imports Newtonsoft.Json

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the tax breakdown from a copy of the invoice lines, grouped by the four tax codes in
    ''' ConfigPOS.ImpresoraFiscal. Each base is the line total minus its three discount columns: a
    ''' line with TotalLinea 100 and discounts 5, 2 and 3 adds 90 to its base. A code with no
    ''' matching lines sums to 0. Lines whose code matches none of the four appear in no label.
    ''' </summary>
    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        Try

            Dim Exento As Decimal = 0
            Dim BaseGravableIva As Decimal = 0
            Dim BaseReducido As Decimal = 0
            Dim BaseAumentado As Decimal = 0
            Dim ImpuestoExento As Decimal = 0
            Dim MontoIva As Decimal = 0
            Dim MontoIvaReducido As Decimal = 0
            Dim MontoIvaAumentado As Decimal = 0

            Dim dt As New DataTable
            ' Copying the table means the queries read a snapshot, so edits to DatosFactura during
            ' the queries do not affect the sums.
            dt = DatosFactura.Tables.Item("LINE").Copy

            Exento = (From c In dt
                Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                Select c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))).Sum()

            ' Tax for each code is summed from MontoImpuesto as stored, not recomputed from the
            ' base.
            ImpuestoExento = (From c In dt
                        Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                        Select c.Field(Of Decimal)("MontoImpuesto")).Sum()

            BaseGravableIva = (From c In dt
                               Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G
                               Select c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))).Sum()

            MontoIva = (From c In dt
                        Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G
                        Select c.Field(Of Decimal)("MontoImpuesto")).Sum()

            BaseReducido = (From c In dt
                            Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R
                            Select c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))).Sum()

            MontoIvaReducido = (From c In dt
                               Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R
                               Select c.Field(Of Decimal)("MontoImpuesto")).Sum()

            ' Any null in a Decimal column makes Field(Of Decimal) throw. The Catch below then
            ' reports the error, and no label is updated.
            BaseAumentado = (From c In dt
                               Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A
                               Select c.Field(Of Decimal)("TotalLinea") - (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago"))).Sum()

            MontoIvaAumentado = (From c In dt
                                  Where c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A
                                  Select c.Field(Of Decimal)("MontoImpuesto")).Sum()

            'Base Imponible 16%
            Frm_InfoImpuestos.Lbl_BaseGravable.Text = BaseGravableIva.ToString("C2", VenezuelaFormat)
            'IVA 16%
            Frm_InfoImpuestos.Lbl_IvaGravable.Text = MontoIva.ToString("C2", VenezuelaFormat)
            'Base Imponible  8%
            Frm_InfoImpuestos.Lbl_BaseReducido.Text = BaseReducido.ToString("C2", VenezuelaFormat)
            'IVA 8%
            Frm_InfoImpuestos.Lbl_IvaReducido.Text = MontoIvaReducido.ToString("C2", VenezuelaFormat)
            'Base Imponible 31%
            Frm_InfoImpuestos.Lbl_BaseAumentado.Text = BaseAumentado.ToString("C2", VenezuelaFormat)
            'IVA 31%
            Frm_InfoImpuestos.Lbl_IvaAumentado.Text = MontoIvaAumentado.ToString("C2", VenezuelaFormat)
            'Monto Exento
            Frm_InfoImpuestos.Lbl_Exento.Text = Exento.ToString("C2", VenezuelaFormat)

            'Base Imponible 16%
            Frm_InfoImpuestos.Lbl_BaseGravableUsd.Text = (BaseGravableIva / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            'IVA 16%
            Frm_InfoImpuestos.Lbl_IvaGravableUsd.Text = (MontoIva / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            'Base Imponible  8%
            Frm_InfoImpuestos.Lbl_BaseReducidoUsd.Text = (BaseReducido / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            'IVA 8%
            Frm_InfoImpuestos.Lbl_IvaReducidoUsd.Text = (MontoIvaReducido / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            'Base Imponible 31%
            Frm_InfoImpuestos.Lbl_BaseAumentadoUsd.Text = (BaseAumentado / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            'IVA 31%
            Frm_InfoImpuestos.Lbl_IvaAumentadoUsd.Text = (MontoIvaAumentado / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            'Monto Exento
            Frm_InfoImpuestos.Lbl_ExentoUsd.Text = (Exento / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

            ' On first use the form opens as a modal dialog. If it already exists, it is only
            ' raised, and the labels written above refresh its contents.
            If Not Frm_InfoImpuestos.Created Then
                Frm_InfoImpuestos.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoImpuestos.ShowDialog()
            Else
                Frm_InfoImpuestos.BringToFront()
            End If

        Catch ex As Exception
            ' A TasaUsd of zero makes the Decimal divisions throw here. By then the Bs labels are
            ' already filled but the USD labels are not.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Shows retention amounts that were computed elsewhere, in Bs and USD, without recalculating
    ''' them. Any exception is swallowed, so nothing shows on failure.
    ''' </summary>
    Private Sub Label20_Click(sender As Object, e As EventArgs) Handles Label20.Click
        Try
            Frm_InfoRetenciones.Lbl_RetencionIVA.Text = MontoRetencionIVA.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionISLR.Text = MontoRetencionISLR.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionMunicipal.Text = MontoRetencionRRMM.ToString("C2", VenezuelaFormat)

            Frm_InfoRetenciones.Lbl_RetencionIVAUsd.Text = (MontoRetencionIVA_Usd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionISLRUsd.Text = (MontoRetencionISLR_Usd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionMunicipalUsd.Text = (MontoRetencionRRMM_Usd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            ' Same rule as the tax form: open it modally the first time, otherwise bring it
            ' forward.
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
    ''' Switches the totals area between the Bs text boxes and the USD text boxes, so exactly one
    ''' set is visible. Changes made while the form is loading are ignored.
    ''' </summary>
    Private Sub swithBs_CheckedChanged(sender As Object, e As EventArgs) Handles swithBS.CheckedChanged
        If cargandoFormulario Then Exit Sub
        Dim Reverso = swithBS.Checked

        txt_descuento.Visible = Not Reverso
        txt_iva.Visible = Not Reverso
        txt_retencion.Visible = Not Reverso
        txt_subtotal.Visible = Not Reverso

        Txt_DescuentoUSD.Visible = Reverso
        Txt_IVAUSD.Visible = Reverso
        Txt_RetencionUSD.Visible = Reverso
        Txt_SubTotalUSD.Visible = Reverso
        ' DarFormato reformats the visible totals. The customer display is reformatted only if it
        ' is showing, and any error from it is ignored.
        DarFormato()
        Try
            If Frm_Visor.Visible Then Frm_Visor.Darformato()
        Catch
        End Try

    End Sub

    Private Sub TimerHora_Tick(sender As Object, e As EventArgs) Handles TimerHora.Tick 'mostrar hora actual
        lblhora.Text = Date.Now.ToLongTimeString    'obtener hora actual en formato largo
    End Sub

    'teclado
    Private Sub TimerTeclado_Tick(sender As Object, e As EventArgs) Handles TimerTeclado.Tick
        ' Every tick resets the interval to 10 ms, so after the first tick the lock indicators are
        ' polled every 10 ms whatever the designer interval was.
        TimerTeclado.Interval = 10
        ' An indicator is enabled only when its key state value is exactly 1.
        If GetKeyState(VK_CAPSLOCK) = 1 And GetKeyState(VK_NUMLOCK) = 1 Then
            Me.lblbloqm.Enabled = True
            Me.lblbloqn.Enabled = True
        ElseIf GetKeyState(VK_CAPSLOCK) = 1 And GetKeyState(VK_NUMLOCK) <> 1 Then
            Me.lblbloqm.Enabled = True
            Me.lblbloqn.Enabled = False
        ElseIf GetKeyState(VK_CAPSLOCK) <> 1 And GetKeyState(VK_NUMLOCK) = 1 Then
            Me.lblbloqm.Enabled = False
            Me.lblbloqn.Enabled = True
        Else
            Me.lblbloqm.Enabled = False
            Me.lblbloqn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One-shot: focuses the ID box while it is empty or blank, otherwise the barcode box, so the
    ''' cashier can scan right away.
    ''' </summary>
    Private Sub TimerFocoCedula_Tick(sender As Object, e As EventArgs) Handles TimerFocoCedula.Tick
        TimerFocoCedula.Stop()
        If txt_cedula.Text.Trim.Length = 0 Then
            txt_cedula.Focus()
        Else
            txt_barra.Focus()
        End If
    End Sub

    Private Sub TimerParametrizaciones_Tick(sender As Object, e As EventArgs) Handles TimerParametrizaciones.Tick
        TimerParametrizaciones.Stop()
        ' Parameters are reloaded only when the item grid is empty, so a sale in progress is never
        ' disturbed.
        If grd_articulos.RowCount = 0 Then
            CargarParametrizacion()
        End If
        ' After the first tick the timer re-arms itself to fire every five minutes.
        TimerParametrizaciones.Interval = 300000 '5 minutos = 300000 milisegundos
        TimerParametrizaciones.Enabled = True
        TimerParametrizaciones.Start()
    End Sub

    Private Sub TimerMensajeIGTF_Tick(sender As Object, e As EventArgs) Handles TimerMensajeIGTF.Tick
        TimerMensajeIGTF.Stop()
        Dim igtf As Decimal
        ' Total plus IGTF is the USD total plus that total times PorcIGTF over 100. For example, a
        ' total of 100 at 3 percent gives 103.
        igtf = RemCurSymbol(Txt_TotalUSD.Text) + Convert.ToDouble(CDec(RemCurSymbol(Txt_TotalUSD.Text)) * ConfigPOS.IGTF.PorcIGTF / 100)
        LLamarGlobo(Me, "El monto a pagar mas el IGTF es: " & FormatNumber(igtf), "IGTF", Me)
    End Sub

    Private Sub TimerNotificacionBallon_Tick(sender As Object, e As EventArgs) Handles TimerNotificacionBallon.Tick
        TimerNotificacionBallon.Stop()
        ' The message is cleared after display so a later tick does not repeat it. FormActivo
        ' decides where focus returns inside LLamarGlobo.
        LLamarGlobo(Me, MsgPromocion, "Información de sistema", FormActivo)
        MsgPromocion = ""
    End Sub
    Private Sub TimerNotificacionPromosActivas_Tick(sender As Object, e As EventArgs) Handles TimerNotificacionPromosActivas.Tick
        TimerNotificacionPromosActivas.Stop()
        ' Passing True shows the link in the alert for the active combos and promotions list.
        LLamarGlobo(Me, MsgPromocion, "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_FACTURA", FormActivo, True)
        MsgPromocion = ""
    End Sub

    Private Sub TimerCantidadFactura_Tick(sender As Object, e As EventArgs) Handles TimerCantidadFactura.Tick
        Try
            Dim ds As New DataSet
            ' The web call runs on a worker task, but .Result blocks the UI thread until it
            ' finishes. Any failure is swallowed, and both boxes keep their previous values.
            Dim tareaDatos = Task.Run(Function() Ws.GetTotalFacturadoPorCaja(CodApertura, CodigoVendedorPOS, Orden))
            ds = tareaDatos.Result
            ' The first table's first cell is the processed count and the second table's first
            ' cell is the waiting count.
            txt_procesado.Text = ds.Tables(0).Rows(0).Item(0)
            txt_espera.Text = ds.Tables(1).Rows(0).Item(0)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TimerVerificacionCorteZ_Tick(sender As Object, e As EventArgs) Handles TimerVerificacionCorteZ.Tick
        Try

            Dim ds As New DataSet
            ' Uses the same service call as the counts timer, but synchronously. A value above
            ' zero in the fourth table's first cell means the register must do a Z cut.
            ds = Ws.GetTotalFacturadoPorCaja(CodApertura, CodigoVendedorPOS, Orden)

            If ds.Tables(3).Rows(0).Item(0) > 0 Then

                TimerVerificacionCorteZ.Stop()

                ' Disables every sales entry control and turns off KeyPreview so form-level
                ' shortcuts stop too. The closing-count dialog then opens modally.
                txt_cedula.Enabled = False
                txt_barra.Enabled = False
                Btn_Buscarproducto.Enabled = False
                Btn_RFID.Enabled = False
                btn_procesar.Enabled = False
                btn_opciones.Enabled = False
                btn_VentaenEspera.Enabled = False
                btn_cancelar.Enabled = False
                btn_recuperar.Enabled = False
                btn_borrar.Enabled = False
                btn_consultar.Enabled = False
                btn_bloquear.Enabled = False
                Me.KeyPreview = False

                FrmMensaje_SoloAceptar.Show("Debe realizar un corte z", "Información del Sistema")
                Frm_ArqueoCaja_X.ShowDialog()
            End If
        Catch ex As Exception
            ' On failure the method exits before the Stop below, so the timer keeps ticking and
            ' retries the check.
            Exit Sub
        End Try
        ' After one successful check the timer stops, whether or not a Z cut was required.
        TimerVerificacionCorteZ.Stop()
    End Sub

    ''' <summary>
    ''' One-shot timer that returns focus to the barcode box after a delay.
    ''' </summary>
    Private Sub TimerFocoCodBarra_Tick(sender As Object, e As EventArgs) Handles TimerFocoCodBarra.Tick
        txt_barra.Focus()
        TimerFocoCodBarra.Stop()
    End Sub

    Private Sub TimerFocoAutomaticoCodBarra_Tick(sender As Object, e As EventArgs) Handles TimerFocoAutomaticoCodBarra.Tick
        TimerFocoAutomaticoCodBarra.Stop()
        txt_barra.Focus()
    End Sub

    ''' <summary>
    ''' Runs only when IGTF applies to the company. It shows the USD total plus IGTF and, if COP
    ''' display is enabled, the COP equivalent.
    ''' </summary>
    Private Sub Label22_Click(sender As Object, e As EventArgs) Handles Label22.Click
        If ConfigEmpresa.IGTF Then
            Dim igtf As Decimal
            Dim igtfCop As Decimal
            Dim valorStr As String
            Dim formatoSimbolo As String
            igtf = RemCurSymbol(Txt_TotalUSD.Text) + Convert.ToDouble(CDec(RemCurSymbol(Txt_TotalUSD.Text)) * ConfigPOS.IGTF.PorcIGTF / 100)
            ' The COP amount is the formatted USD amount times the COP rate. For example, 103 at a
            ' rate of 4000 gives 412000, which is then passed through Picardecimales with 2 and
            ' shown with grouping and two decimals.
            igtfCop = CDec(RemCurSymbol(FormatNumber(igtf))) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
            igtfCop = Picardecimales(igtfCop, 2)
            valorStr = Format(igtfCop, "###,###,##0.00")
            formatoSimbolo = String.Format("El monto a pagar mas el IGTF es: {0}USD: {1}", Chr(13) & Chr(10), FormatNumber(igtf))
            If ConfigPOS.Interfaces.VisibleCOP Then
                formatoSimbolo &= String.Format("{0}COP: {1}", Chr(13) & Chr(10), Format(igtfCop, "###,###,##0.00"))
            End If
            FrmMensaje_SoloAceptar.Show(formatoSimbolo, "Mensaje del sistema")

        End If
    End Sub


    ''' <summary>
    ''' Shows a DotNetBar alert in the bottom-right corner of the working area of the screen that
    ''' holds marco. It sizes the alert from AlertCustom's Width and Height, closes it automatically
    ''' after a timeout of 10, and slides it up over 300 ms. caso is passed to the alert for special
    ''' handling.
    ''' </summary>
    Friend Sub LLamarGlobo(marco As Form, mensaje As String, caso As String, form As Form, Optional VisibleLink As Boolean = False)
        Try
            Dim marcostruct As New AlertCustom
            Dim sizestruct As Rectangle = Screen.GetWorkingArea(marco)
            marcostruct.labelX2.Text = mensaje
            marcostruct.Caso = caso 'Caso Especial
            marcostruct.Location = New Point(sizestruct.Right - AlertCustom.Width, sizestruct.Bottom - AlertCustom.Height)
            marcostruct.AutoClose = True
            marcostruct.AutoCloseTimeOut = 10
            marcostruct.AlertAnimation = eAlertAnimation.BottomToTop
            marcostruct.AlertAnimationDuration = 300
            marcostruct.linkLabel1.Visible = VisibleLink 'Agregado para mostrar beneficios en combos y promociones
            marcostruct.Show(False)

            ' Focus goes back to the barcode box only when the caller passes this form. Otherwise
            ' focus is left where it is.
            If form.Name = Me.Name Then
                Me.txt_barra.Focus()
            Else

            End If
            ' FormActivo is reset to this form after every alert, including on error, so later
            ' notification ticks target the main form by default.
            FormActivo = Me
            ' The logon sound plays in the background so the alert does not wait for it.
            My.Computer.Audio.Play(My.Resources.Windows_Logon, AudioPlayMode.Background)

        Catch ex As Exception
            FormActivo = Me
        End Try
    End Sub

End Class
