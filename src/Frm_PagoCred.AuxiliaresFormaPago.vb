' Helpers for the credit-payment form's payment-method panel. They reset the selected method and
' open the bank, mobile-payment and cash-denomination dialogs. DeseleccionarBtnsFPago unchecks the
' panel's buttons, disables the entry fields, blanks transfer and Cashea data, and recomputes the
' gateway-validation flag. ValidarPagoMovilSinPasarelaPago calls that reset and also clears the
' labels and last-selection fields.
Imports EVSAZA.Modelos
Imports EVSAZA.ModConfigPuntoVenta

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    Sub DeseleccionarBtnsFPago()
        For Each btn As KLK_ComponentesVisuales.Buttons.RJButton In Panel_FormaPago.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()
            btn.Checked = False
        Next

        Txt_NroTransaccion.Enabled = False
        Txt_Lote.Enabled = False
        Txt_Usd.Enabled = False
        Txt_Monto.Enabled = False
        CodCondicionDePagoCashea = ""
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""
        ' Reduces to PasarelaPago AND (MerchantConectado OR ManejaSitef OR ManejaInstaPagos). For
        ' example, with the gateway on but no merchant, no Sitef and no InstaPagos, the flag is
        ' False.
        ValidarPogoPorPasarelaDePago = ConfigCaja.PasarelaPago AndAlso (Not (Not ms.MerchantConectado AndAlso Not stf.ManejaSitef) OrElse (InstPgo.ManejaInstaPagos))
    End Sub
    Private Sub Btn_Banco_Click(sender As Object, e As EventArgs) Handles Btn_Banco.Click
        ' A form not yet created opens modally; an open one only gets Caso set and is brought
        ' forward.
        If Frm_Bancos.Created = False Then
            Frm_Bancos.StartPosition = FormStartPosition.CenterScreen
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 2
            Frm_Bancos.ShowDialog()
        Else
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 2
            Frm_Bancos.BringToFront()
        End If
    End Sub

    Public Sub ValidarPagoMovilSinPasarelaPago()
        If Frm_DatosPagoMovil.Created = False Then
            Frm_DatosPagoMovil.StartPosition = FormStartPosition.CenterScreen
            Frm_DatosPagoMovil.TopMost = True
            Frm_DatosPagoMovil.Caso = "2"
            Frm_DatosPagoMovil.ShowDialog()
        Else
            Frm_DatosPagoMovil.TopMost = True
            Frm_DatosPagoMovil.Caso = "2"
            Frm_DatosPagoMovil.BringToFront()
        End If
        ' In the modal branch this reset runs only after the dialog closes.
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
    Private Sub Lbl_TextoEfectivoBs_Click(sender As Object, e As EventArgs) Handles Lbl_TextoEfectivoBs.Click

        ' Opens only when cash is selected and the calculator is enabled; an already-created form
        ' is left untouched.
        If Me.Btn_Efectivo.Checked = True Then
            If ConfigPOS.Interfaces.CalculadorDenomEfectivo = True Then
                If Frm_DenominacionesEfectivo.Created = False Then
                    Frm_DenominacionesEfectivo.StartPosition = FormStartPosition.CenterScreen
                    Frm_DenominacionesEfectivo.TopMost = True
                    Frm_DenominacionesEfectivo.Caso = 2
                    Frm_DenominacionesEfectivo.ShowDialog()
                End If

            End If


        End If
    End Sub

End Class
