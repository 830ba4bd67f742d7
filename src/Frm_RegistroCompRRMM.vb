' Registers a municipal retention receipt against the document row in DrDocumento. Enter in the
' invoice box, or the search button, opens a modal search dialog run with case
' BUSCAR_DOC_RET_MUNICIPAL. Accept checks the text fields, works out how much of the amount to
' apply, and sends everything to Ws.CreateComprobanteRetencionMunicipal. The form closes only when
' that call answers "0". F2 and Escape act as Accept and Cancel.
Imports KLK_ComponentesVisuales

Public Class Frm_RegistroCompRRMM
    ''' <summary>
    ''' Accept reads Retencion, MontoSinAplicar, TipoDoc, NumDoc, CodCaja and CodApertura from this
    ''' row without a null check, so it must hold a row before the amount checks run.
    ''' </summary>
    Public DrDocumento As DataRow
    Private Sub Frm_RegistroCompRRMM_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_RegistroCompRRMM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub Txt_NumFactura_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NumFactura.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True ' no llegue como pulsacion
            ' The dialog is modal, so Dispose runs only after the user closes it.
            Dim Frm_b As New Frm_Busqueda()
            Frm_b.StartPosition = FormStartPosition.CenterScreen
            Frm_b.Caso = "BUSCAR_DOC_RET_MUNICIPAL"
            Frm_b.Text = "Buscar factura"
            Frm_b.Lbl_Buscar.Text = "Cédula/Nombre"
            Frm_b.txt_filtro.Focus()
            Frm_b.ShowDialog()
            Frm_b.Dispose()
        End If
    End Sub

    Private Sub Btn_Busqueda_Click(sender As Object, e As EventArgs) Handles Btn_Busqueda.Click
        Dim Frm_b As New Frm_Busqueda()
        Frm_b.StartPosition = FormStartPosition.CenterScreen
        Frm_b.Caso = "BUSCAR_DOC_RET_MUNICIPAL"
        Frm_b.Text = "Buscar factura"
        Frm_b.Lbl_Buscar.Text = "Cédula/Nombre"
        Frm_b.txt_filtro.Focus()
        Frm_b.ShowDialog()
        Frm_b.Dispose()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If Txt_NumFactura.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar la factura", "Información del Sistema")
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(Txt_NroComprobante.Text.Trim()) Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar el número de comprobante de retención", "Información del Sistema")
            Txt_NroComprobante.Focus()
            Exit Sub
        End If

        ' Counts characters after trimming, not digits: "12345678901234" passes, while a
        ' 13-character value is rejected.
        If Txt_NroComprobante.Text.Trim().Length < 14 Then
            FrmMensaje_SoloAceptar.Show("El número de comprobante de retención debe contener 14 digitos", "Información del Sistema")
            Txt_NroComprobante.Focus()
            Exit Sub
        End If

        ' OrElse stops at a non-numeric text, so CDec never sees it.
        If Not IsNumeric(Txt_MontoComprobante.Text) OrElse CDec(Txt_MontoComprobante.Text) <= CDec(0) Then
            FrmMensaje_SoloAceptar.Show("El monto del comprobante de retención debe ser mayor a cero", "Información del Sistema")
            Txt_MontoComprobante.Focus()
            Exit Sub
        End If

        If CDec(Txt_MontoComprobante.Text) <= CDec(0) Then
            FrmMensaje_SoloAceptar.Show("El monto del comprobante de retención debe ser mayor a cero", "Información del Sistema")
            Txt_MontoComprobante.Focus()
            Exit Sub
        End If

        ' Allows a difference of one unit either way from the document's Retencion: with Retencion
        ' 100, amounts from 99 to 101 pass and 101.5 is rejected.
        If CDec(Txt_MontoComprobante.Text) < (DrDocumento.Item("Retencion") - 1) Or CDec(Txt_MontoComprobante.Text) > (DrDocumento.Item("Retencion") + 1) Then
            FrmMensaje_SoloAceptar.Show("El monto del comprobante de retención no es valido", "Información del Sistema")
            Txt_MontoComprobante.Focus()
            Exit Sub
        End If

        ' When MontoSinAplicar is zero or below, the whole receipt amount is applied.
        Dim MontoAplicar As Decimal = CDec(Txt_MontoComprobante.Text)

        ' Otherwise only the excess over MontoSinAplicar is applied. For example, amount 100 with
        ' MontoSinAplicar 60 gives 40. MontoSinAplicar 100 or 120 gives 0, and an excess of 0.0005
        ' also gives 0.
        If DrDocumento.Item("MontoSinAplicar") > 0 Then
            If CDec(Txt_MontoComprobante.Text) > DrDocumento.Item("MontoSinAplicar") Then
                If CDec(Txt_MontoComprobante.Text) - DrDocumento.Item("MontoSinAplicar") > 0.001 Then
                    MontoAplicar = CDec(Txt_MontoComprobante.Text) - DrDocumento.Item("MontoSinAplicar")
                Else
                    MontoAplicar = 0
                End If
            Else
                MontoAplicar = 0
            End If
        End If

        ' Documents of type NC apply nothing, whatever the block above worked out.
        If DrDocumento.Item("TipoDoc") = "NC" Then
            MontoAplicar = 0
        End If

        ' The receipt amount goes as the raw text, while MontoAplicar goes as the computed
        ' decimal.
        Dim Resp As String = Ws.CreateComprobanteRetencionMunicipal(DrDocumento.Item("NumDoc"), DrDocumento.Item("TipoDoc"), Txt_NroComprobante.Text.Trim(), DrDocumento.Item("CodCaja"), DrDocumento.Item("CodApertura"), Dt_fecha.Value, Txt_MontoComprobante.Text, MontoAplicar, ConfigPOS.TasaCambio.TasaUsd, Usuario)

        ' Any reply other than "0" leaves the form open with its values, so the user can try
        ' again.
        If Resp = "0" Then
            FrmMensaje_SoloAceptar.Show("Comprobante de retención cargado satisfactoriamente", "Información del Sistema")
            Me.Close()
            Me.Dispose()
        Else
            FrmMensaje_SoloAceptar.Show("Error cargando comprobante de retención", "Información del Sistema")
        End If

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Enter in the date moves on to the receipt number.
    ''' </summary>
    Private Sub Dt_fecha_KeyDown(sender As Object, e As KeyEventArgs) Handles Dt_fecha.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True ' no llegue como pulsacion
            Txt_NroComprobante.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the receipt number submits at once, running the same checks as the button.
    ''' </summary>
    Private Sub Txt_NroComprobante_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroComprobante.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True ' no llegue como pulsacion
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Keystrokes in the amount box go to shared helpers. Btn_Aceptar still checks the final text
    ''' with IsNumeric.
    ''' </summary>
    Private Sub Txt_MontoComprobante_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoComprobante.KeyDown
        SoloNum(sender, e)
    End Sub

    Private Sub Txt_MontoComprobante_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontoComprobante.KeyPress
        DecimalPointComa(sender, e)
    End Sub

End Class
