' Runs the payment-method panel of the advance-payment form: it resets the method buttons and
' transfer inputs, opens the bank picker, collects mobile-payment data when no gateway is used,
' and opens the cash-denomination calculator. DeseleccionarBtnsFPago is the shared reset, and
' ValidarPagoMovilSinPasarelaPago calls it before clearing the shown selection.
Imports System.Data.SqlClient
Imports KLK_ComponentesVisuales

Partial Public Class Frm_CargarAnticipo
    Inherits System.Windows.Forms.Form

    Public Sub DeseleccionarBtnsFPago()
        For Each item As KLK_ComponentesVisuales.Buttons.RJButton In Panel_FormaPago.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)
            item.Checked = False
        Next
        Txt_NroTransaccion.Enabled = False
        txt_lote.Enabled = False
        lbl_fechatransf.Visible = False
        FechaTransferencia.Enabled = False
        FechaTransferencia.Visible = False
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""
        ' Reduces to PasarelaPago And (MerchantConectado Or ManejaSitef Or ManejaInstaPagos), so
        ' it is false whenever the register has no gateway configured.
        ValidarPogoPorPasarelaDePago = (ConfigCaja.PasarelaPago AndAlso (Not (Not ms.MerchantConectado AndAlso Not stf.ManejaSitef) OrElse InstPgo.ManejaInstaPagos))
    End Sub

    Private Sub Btn_Banco_Click(sender As Object, e As EventArgs) Handles Btn_Banco.Click
        ' A form that is not yet created opens modally; an open one is only raised. Caso is set to
        ' 4 in both paths.
        If Frm_Bancos.Created = False Then
            Frm_Bancos.StartPosition = FormStartPosition.CenterScreen
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 4
            Frm_Bancos.ShowDialog()
        Else
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 4
            Frm_Bancos.BringToFront()
        End If
    End Sub

    Public Sub ValidarPagoMovilSinPasarelaPago()
        If Frm_DatosPagoMovil.Created = False Then
            Frm_DatosPagoMovil.StartPosition = FormStartPosition.CenterScreen
            Frm_DatosPagoMovil.TopMost = True
            Frm_DatosPagoMovil.Caso = "3"
            Frm_DatosPagoMovil.ShowDialog()
        Else
            Frm_DatosPagoMovil.TopMost = True
            Frm_DatosPagoMovil.Caso = "3"
            Frm_DatosPagoMovil.BringToFront()
        End If
        ' After ShowDialog the reset waits for the dialog to close, but after BringToFront it runs
        ' at once.
        DeseleccionarBtnsFPago()
        Lbl_FormaPago.Text = "-"
        Lbl_Banco.Text = "-"
        Txt_NroTransaccion.Text = ""
        txt_lote.Text = ""
        UltFPago_Seleccionada = ""
        UltLbfp_Seleccionada = ""
        TipoTarjetaMerchant = ""
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""
    End Sub

    Private Sub Lbl_TextoEfectivoBs_Click(sender As Object, e As EventArgs) Handles Lbl_TextoEfectivoBs.Click
        ' The calculator opens only while cash is selected, the option is enabled and it is not
        ' already open; otherwise the click does nothing.
        If Btn_Efectivo.Checked Then
            If ConfigPOS.Interfaces.CalculadorDenomEfectivo Then
                If Frm_DenominacionesEfectivo.Created = False Then
                    Frm_DenominacionesEfectivo.StartPosition = FormStartPosition.CenterScreen
                    Frm_DenominacionesEfectivo.TopMost = True
                    Frm_DenominacionesEfectivo.Caso = 4
                    Frm_DenominacionesEfectivo.ShowDialog()
                End If
            End If
        End If
    End Sub
End Class
