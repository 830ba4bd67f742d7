' Handles clicks and a timer on the delivery note form, and most handlers fill in another form and
' show it. The tax label sums the note's LINE table into a base and a tax amount for each tax
' code, then shows each amount in VenezuelaFormat and in dollars at the configured rate. The
' withholding label shows amounts that already sit in form fields. The currency combo switches
' which set of total boxes is visible, the timer raises a corner alert through LLamarGlobo, and
' the discount button opens the discount dialog only for a user who has the permission or who gets
' authorization.
Imports System.Globalization
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills Frm_InfoImpuestos with the base and tax totals for the exempt, general, reduced and
    ''' increased codes held in ConfigPOS.ImpresoraFiscal, then shows the form.
    ''' </summary>
    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        Try

            Dim MontoExentas As Decimal = 0
            Dim BaseGravable As Decimal = 0
            Dim BaseReducido As Decimal = 0
            Dim BaseAumentado As Decimal = 0

            Dim IVAExento As Decimal = 0
            Dim IVAGravable As Decimal = 0
            Dim IVAReducido As Decimal = 0
            Dim IVAAumentado As Decimal = 0

            Dim DetallesDev As New DataTable
            ' Copy makes a separate table, so the sums below read a snapshot of the LINE rows. The
            ' empty DataTable made on the line above is simply replaced.
            DetallesDev = DatosNotaEntrega.Tables("LINE").Copy



            ' A tax base is the line total minus all three discounts. For example, TotalLinea 100
            ' with discounts 5, 2 and 3 gives a base of 90. A tax code with no rows sums to 0. A
            ' null in any of these columns throws, and the Catch then shows the error and ends the
            ' handler without showing the dialog.
            MontoExentas = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") -
            (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))


            ' Tax totals add up the MontoImpuesto values as they are stored. They are not worked
            ' out again from the discounted base.
            IVAExento = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E).Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))


            ' Each total keeps only the rows whose CodImpuesto equals its code. A row with any
            ' other code is left out of every total shown.
            BaseGravable = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") -
                      (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))


            IVAGravable = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_G).Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))


            BaseReducido = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") -
                   (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))

            IVAReducido = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_R).Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))


            BaseAumentado = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A).Sum(Function(c) c.Field(Of Decimal)("TotalLinea") -
                 (c.Field(Of Decimal)("MontoDescuento") + c.Field(Of Decimal)("MontoDescuentoFidel") + c.Field(Of Decimal)("MontoDescuentoFormPago")))

            IVAAumentado = DetallesDev.AsEnumerable.Where(Function(c) c.Field(Of String)("CodImpuesto") = ConfigPOS.ImpresoraFiscal.CodImp_A).Sum(Function(c) c.Field(Of Decimal)("MontoImpuesto"))


            Frm_InfoImpuestos.Lbl_BaseGravable.Text = BaseGravable.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaGravable.Text = IVAGravable.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_BaseReducido.Text = BaseReducido.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaReducido.Text = IVAReducido.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_BaseAumentado.Text = BaseAumentado.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_IvaAumentado.Text = IVAAumentado.ToString("C2", VenezuelaFormat)
            Frm_InfoImpuestos.Lbl_Exento.Text = MontoExentas.ToString("C2", VenezuelaFormat)

            ' Dollar values are the amount divided by TasaUsd: a base of 3600 at a rate of 36
            ' shows as $100.00 in en-US format. A rate of 0 throws DivideByZeroException, and the
            ' Catch reports it.
            Frm_InfoImpuestos.Lbl_BaseGravableUsd.Text = (BaseGravable / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaGravableUsd.Text = (IVAGravable / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_BaseReducidoUsd.Text = (BaseReducido / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaReducidoUsd.Text = (IVAReducido / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_BaseAumentadoUsd.Text = (BaseAumentado / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_IvaAumentadoUsd.Text = (IVAAumentado / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoImpuestos.Lbl_ExentoUsd.Text = (MontoExentas / ConfigPOS.TasaCambio.TasaUsd).ToString("C2", CultureInfo.GetCultureInfo("en-US"))

            ' A form that has not been created yet opens modally, and this handler waits until it
            ' closes. A form that is already open is only brought forward, with the labels just
            ' set.
            If Frm_InfoImpuestos.Created = False Then
                Frm_InfoImpuestos.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoImpuestos.ShowDialog()
            Else
                Frm_InfoImpuestos.BringToFront()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Información de sistema", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the withholding amounts for IVA, ISLR and the municipal tax. The Catch has no body, so
    ''' an exception here ends the handler and no message appears.
    ''' </summary>
    Private Sub Label11_Click(sender As Object, e As EventArgs) Handles Label11.Click
        Try

            Frm_InfoRetenciones.Lbl_RetencionIVA.Text = MontoRetencionIVA.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionISLR.Text = MontoRetencionISLR.ToString("C2", VenezuelaFormat)
            Frm_InfoRetenciones.Lbl_RetencionMunicipal.Text = MontoRetencionRRMM.ToString("C2", VenezuelaFormat)

            ' Dollar figures come from their own _Usd fields. Unlike the tax dialog, nothing is
            ' divided by the rate here.
            Frm_InfoRetenciones.Lbl_RetencionIVAUsd.Text = MontoRetencionIVA_Usd.ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionISLRUsd.Text = MontoRetencionISLR_Usd.ToString("C2", CultureInfo.GetCultureInfo("en-US"))
            Frm_InfoRetenciones.Lbl_RetencionMunicipalUsd.Text = MontoRetencionRRMM_Usd.ToString("C2", CultureInfo.GetCultureInfo("en-US"))


            If Frm_InfoRetenciones.Created = False Then
                Frm_InfoRetenciones.StartPosition = FormStartPosition.CenterScreen
                Frm_InfoRetenciones.ShowDialog()

            Else
                Frm_InfoRetenciones.BringToFront()
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Cbo_MonedaVisualizacion_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Cbo_MonedaVisualizacion.SelectionChangeCommitted
        ' UCase makes the match ignore case, so "usd" also selects the dollar boxes. Any other
        ' text brings back the local currency boxes.
        If UCase(Me.Cbo_MonedaVisualizacion.Text) = "USD" Then 'SI LA LISTA ESTA EN USD SOLAMENTE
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

        ' Runs after the visibility swap in both branches.
        DarFormato()
    End Sub


    Private Sub TimerNotificacionBallon_Tick(sender As Object, e As EventArgs) Handles TimerNotificacionBallon.Tick
        ' The timer stops before the alert is raised, so each Start gives only one alert.
        TimerNotificacionBallon.Stop()
        LLamarGlobo(Me, MsgPromocion, "Información de sistema", FormActivo)

    End Sub


    ''' <summary>
    ''' Places the alert on the screen that holds marco. The form argument decides whether focus
    ''' goes back to the barcode box, and VisibleLink shows or hides the alert's link.
    ''' </summary>
    Friend Sub LLamarGlobo(marco As System.Windows.Forms.Form, mensaje As String, caso As String, form As Form, Optional VisibleLink As Boolean = False)

        Try
            Dim onChild As New AlertCustom()
            Dim rectWorkingArea As Rectangle = Screen.GetWorkingArea(marco)
            onChild.labelX2.Text = mensaje
            onChild.Caso = caso

            ' Puts the alert at the bottom right of the working area. The offsets use the size of
            ' the AlertCustom default instance, not the size of onChild.
            onChild.Location = New Point(rectWorkingArea.Right - AlertCustom.Width, rectWorkingArea.Bottom - AlertCustom.Height)
            ' The alert closes by itself after the timeout, so no one has to dismiss it.
            onChild.AutoClose = True
            onChild.AutoCloseTimeOut = 10
            onChild.AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.BottomToTop
            onChild.AlertAnimationDuration = 300
            onChild.linkLabel1.Visible = VisibleLink
            onChild.Show(False)

            ' The barcode box gets focus again only when the caller passes this same form, matched
            ' by Name.
            If form.Name = Me.Name Then
                Me.txt_barra.Focus()
            Else

            End If

            ' FormActivo goes back to this form on success and in the Catch alike, so the next
            ' timer tick targets it.
            Me.FormActivo = Me
            My.Computer.Audio.Play(My.Resources.Windows_Logon, AudioPlayMode.Background)

        Catch ex As Exception
            Me.FormActivo = Me

        End Try



    End Sub


    Private Sub Btn_Descuento_Click(sender As Object, e As EventArgs) Handles Btn_Descuento.Click

        Dim Autorizacion As Boolean
        ' Asks the web service whether the current user holds the discount permission.
        Autorizacion = Ws.HasAccessFRONT(Usuario, "FRONT_AplicarDescuento")


        If Autorizacion = False Then

            ' Autorizado is cleared first, so an earlier approval left set to True cannot skip
            ' this check.
            Autorizado = False

            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                ' ShowDialog waits for the authorization form to close, and the TopMost setting
                ' only takes effect after that.
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else

                ' Here nothing waits for the user, so the check below runs at once. Unless
                ' Autorizado is already True, the handler exits without a discount.
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "APLICAR DESCUENTO"
                Frm_Autorizacion.lbl_Permiso.Text = "APLICAR DESCUENTO"
                Frm_Autorizacion.TopMost = True
            End If

            If Not Autorizado Then
                Exit Sub
            End If
            ' Clears the flag as soon as it is read, so the approval is used once.
            Autorizado = False
        End If

        Frm_Opciones_descuento.StartPosition = FormStartPosition.CenterScreen
        Frm_Opciones_descuento.Caso = "3"
        Frm_Opciones_descuento.ShowDialog()

        ' Clears Autorizado again after the discount dialog, so the next click goes through
        ' authorization again.
        Autorizado = False

    End Sub


End Class
