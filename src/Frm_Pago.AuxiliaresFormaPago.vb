' Helpers for the payment form's payment-method area. They reset the method buttons and input
' boxes, enable buttons according to how much has been paid with promotion methods, and open modal
' dialogs for authorization, bank choice, mobile-payment data and cash denominations. They share
' form-level state: the transfer and condition fields cleared here, the Autorizado flag read after
' the authorization dialog, and the gateway flag recomputed on every reset.
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    Public Sub DeseleccionarBtnsFPago()
        ' Only buttons placed directly in Panel_FormaPago are affected; buttons nested in child
        ' containers are not found by Controls.OfType.
        Dim Btns As IEnumerable(Of RJButton) = Panel_FormaPago.Controls.OfType(Of RJButton)()
        For Each Btn As RJButton In Btns
            Btn.Checked = False
        Next

        ' All entry boxes start disabled, so selecting a method must enable the ones it needs.
        Txt_NroTransaccion.Enabled = False
        Txt_Lote.Enabled = False
        Txt_Usd.Enabled = False
        Txt_Monto.Enabled = False

        Txt_Lote.MaxLength = 8
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""
        CodCondicionDePagoCashea = ""
        CodCondicionDeCreditoProfit = ""
        ' The double negation reduces to: PasarelaPago is on and at least one of
        ' ms.MerchantConectado, stf.ManejaSitef or InstPgo.ManejaInstaPagos is true.
        ValidarPogoPorPasarelaDePago = ConfigCaja.PasarelaPago AndAlso (Not (Not ms.MerchantConectado AndAlso Not stf.ManejaSitef) OrElse InstPgo.ManejaInstaPagos)
    End Sub

    Private Sub VerificarPagoPromocionFormaPago()

        ' Totals only the LINE rows whose CodFPago is in the promotion list, in both bolívares and
        ' dollars.
        Dim Rows = From fila In Cobros.Tables("LINE") Where GListaFormaPagoPromocion.Contains(fila.Field(Of String)("CodFPago"))
        Dim Datos = From fila In Rows Select New With {Key .Monto = fila.Field(Of Decimal)("Monto"), .MontoUsd = fila.Field(Of Decimal)("MontoUsd")}
        Dim MontoTotalBs = Datos.Sum(Function(d) d.Monto)
        Dim MontoTotalUsd = Datos.Sum(Function(d) d.MontoUsd)

        ' Either threshold is enough; for example, with a dollar threshold of 10 and promotion
        ' lines totalling 10 USD, all methods are unlocked whatever the bolívar total is.
        If MontoTotalUsd >= G_MontoUsdFormaPagoPromocion Or MontoTotalBs >= G_MontoBsFormaPagoPromocion Then

            Dim Botones = Panel_FormaPago.Controls.OfType(Of RJButton)()
            For Each Btn As RJButton In Botones
                ' Once unlocked, each button's state depends only on HabilitaFPago applied to its
                ' caption.
                If HabilitaFPago(Btn.Text) Then Btn.Enabled = True Else Btn.Enabled = False
            Next

        Else

            ' Below the threshold, only buttons whose caption matches the TipoFPago of a promotion
            ' method stay enabled.
            Dim Rows2 = From row In DatosFormaPago.Tables(0) Where GListaFormaPagoPromocion.Contains(row.Field(Of String)("CodFPago"))
            Dim ListaFpago As List(Of String) = (From row In Rows2 Select row.Field(Of String)("TipoFPago")).ToList()
            Dim Botones = Panel_FormaPago.Controls.OfType(Of RJButton)()

            For Each Btn As RJButton In Botones
                Dim NombreBtn As String = Btn.Text
                ' The quick-payment button has no row of its own, so it follows the eligibility of
                ' the cash button.
                If NombreBtn = Btn_PagoRapidoOM.Text Then NombreBtn = Btn_EfectivoOM.Text
                If ListaFpago.Contains(NombreBtn) Then Btn.Enabled = True Else Btn.Enabled = False
            Next

        End If

    End Sub

    Private Function ValidarClaveListaPrecioMayorista() As Boolean

        ' The flag is cleared first so that a true value left from an earlier request cannot grant
        ' this one.
        Autorizado = False

        If Not Frm_Autorizacion.Created Then
            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
            Frm_Autorizacion.PermisoSolicitado = "FRONT_FormaPago_ListaPrecioMayoristas"
            Frm_Autorizacion.lbl_Permiso.Text = "APLICAR FORMA DE PAGO CON LISTA DE PRECIOS MAYORISTA"
            Frm_Autorizacion.ShowDialog()
            Frm_Autorizacion.TopMost = True
        Else

            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_Autorizacion.BringToFront()
            Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
            Frm_Autorizacion.PermisoSolicitado = "FRONT_FormaPago_ListaPrecioMayoristas"
            Frm_Autorizacion.lbl_Permiso.Text = "APLICAR FORMA DE PAGO CON LISTA DE PRECIOS MAYORISTA"
            Frm_Autorizacion.TopMost = True
            ' The dialog is hidden before ShowDialog, because WinForms throws when ShowDialog is
            ' called on a form that is already visible.
            Frm_Autorizacion.Hide()
            Frm_Autorizacion.ShowDialog()
        End If

        ' On denial, the cheque selection is undone and keyboard preview is restored before
        ' returning False.
        If Not Autorizado Then

            Btn_Cheque.Checked = False
            KeyPreview = True
            Return False
        Else
            ' The flag is reset after use so the next check starts from False.
            Autorizado = False
            Return True
        End If
    End Function

    Private Sub Btn_Banco_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Banco.Click
        ' If the bank list is already open, it is only raised with Caso 1; no second modal call is
        ' made.
        If Not Frm_Bancos.Created Then
            Frm_Bancos.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 1
            Frm_Bancos.ShowDialog()
        Else
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 1
            Frm_Bancos.BringToFront()
        End If
    End Sub

    Public Sub ValidarPagoMovilSinPasarelaPago()

        If Not Frm_DatosPagoMovil.Created Then
            Frm_DatosPagoMovil.StartPosition = FormStartPosition.CenterScreen
            Frm_DatosPagoMovil.TopMost = True
            Frm_DatosPagoMovil.Caso = "1"
            Frm_DatosPagoMovil.ShowDialog()
        Else
            Frm_DatosPagoMovil.TopMost = True
            Frm_DatosPagoMovil.Caso = "1"
            Frm_DatosPagoMovil.BringToFront()
        End If
        ' Runs after the dialog closes, or at once if it was already open, so the user must choose
        ' a method again.
        DeseleccionarBtnsFPago()
        Lbl_FormaPago.Text = "-"
        Lbl_Banco.Text = "-"
        Txt_NroTransaccion.Text = ""
        Txt_Lote.Text = ""
        UltFPago_Seleccionada = ""
        UltLbfp_Seleccionada = ""
        TipoTarjetaMerchant = ""
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""

    End Sub

    Private Sub Lbl_TextoEfectivoBs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbl_TextoEfectivoBs.Click

        If Btn_Efectivo.Checked Then
            ' The calculator opens only when cash is selected, the POS interface enables it and it
            ' is not already open.
            If ConfigPOS.Interfaces.CalculadorDenomEfectivo Then
                If Not Frm_DenominacionesEfectivo.Created Then
                    Frm_DenominacionesEfectivo.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                    Frm_DenominacionesEfectivo.TopMost = True
                    Frm_DenominacionesEfectivo.Caso = 1
                    Frm_DenominacionesEfectivo.ShowDialog()
                End If
            End If
        End If
    End Sub

End Class
