''' <summary>
''' Registers an IVA withholding receipt against the document held in DrDocumento. The invoice box
''' and the search button both open the same search dialog. Aceptar then validates the receipt
''' number and amount, works out the unapplied amount, and sends everything with the date to
''' Globales.Ws.CreateComprobanteRetencionIVA. DrDocumento must be set before Aceptar runs, since
''' validation reads Retencion, MontoImpuesto, MontoSinAplicar and TipoDoc from it. F2 and Escape
''' trigger accept and cancel; Enter moves from the date to the receipt number and then submits.
''' </summary>
Public Class Frm_RegistroCompRetIVA

    Public DrDocumento As DataRow

    Private Sub Frm_RegistroCompRetIVA_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()

            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_RegistroCompRetIVA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub Txt_NumFactura_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NumFactura.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True

            ' Opens a modal search with the BUSCAR_DOC_RET_IVA case. The dialog is disposed
            ' explicitly because a form shown with ShowDialog is only hidden when it closes.
            Dim m As New Frm_Busqueda()
            m.StartPosition = FormStartPosition.CenterScreen
            m.Caso = "BUSCAR_DOC_RET_IVA"
            m.Text = "Buscar factura"
            m.Lbl_Buscar.Text = "Cédula/Nombre"
            m.txt_filtro.Focus()
            m.ShowDialog()
            m.Dispose()
        End If
    End Sub

    Private Sub Btn_Busqueda_Click(sender As Object, e As EventArgs) Handles Btn_Busqueda.Click
        Dim m As New Frm_Busqueda()
        m.StartPosition = FormStartPosition.CenterScreen
        m.Caso = "BUSCAR_DOC_RET_IVA"
        m.Text = "Buscar factura"
        m.Lbl_Buscar.Text = "Cédula/Nombre"
        m.txt_filtro.Focus()
        m.ShowDialog()
        m.Dispose()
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

        ' Only values shorter than 14 characters after trimming are rejected, so longer values
        ' pass this check.
        If Txt_NroComprobante.Text.Trim().Length < 14 Then
            FrmMensaje_SoloAceptar.Show("El número de comprobante de retención debe contener 14 digitos", "Información del Sistema")
            Txt_NroComprobante.Focus()
            Exit Sub
        End If

        ' OrElse keeps CDec from running on text that IsNumeric rejects.
        If Not IsNumeric(Txt_MontoComprobante.Text) OrElse CDec(Txt_MontoComprobante.Text) <= 0 Then
            FrmMensaje_SoloAceptar.Show("El monto del comprobante de retención debe ser mayor a cero", "Información del Sistema")
            Txt_MontoComprobante.Focus()
            Exit Sub
        End If

        If CDec(Txt_MontoComprobante.Text) <= 0 Then
            FrmMensaje_SoloAceptar.Show("El monto del comprobante de retención debe ser mayor a cero", "Información del Sistema")
            Txt_MontoComprobante.Focus()
            Exit Sub
        End If

        ' The amount must lie within one unit of the document's range. With Retencion 75 and
        ' MontoImpuesto 100, amounts from 74 through 101 pass.
        If CDec(Txt_MontoComprobante.Text) < DrDocumento("Retencion") - 1 Or CDec(Txt_MontoComprobante.Text) > DrDocumento("MontoImpuesto") + 1 Then
            FrmMensaje_SoloAceptar.Show("El monto del comprobante de retención no es valido", "Información del Sistema")
            Txt_MontoComprobante.Focus()
            Exit Sub
        End If

        ' Starts as the full entered amount and stays that way when the document's MontoSinAplicar
        ' is zero or less.
        Dim MontoSinAplicar As Decimal = CDec(Txt_MontoComprobante.Text)

        If DrDocumento("MontoSinAplicar") > 0 Then
            If CDec(Txt_MontoComprobante.Text) > DrDocumento("MontoSinAplicar") Then
                ' Only an excess above 0.001 counts. Entering 80 against 50 leaves 30, while
                ' 50.0005 or 40 leaves 0.
                If CDec(Txt_MontoComprobante.Text) - DrDocumento("MontoSinAplicar") > 0.001 Then
                    MontoSinAplicar = CDec(Txt_MontoComprobante.Text) - DrDocumento("MontoSinAplicar")
                Else
                    MontoSinAplicar = 0
                End If
            Else
                MontoSinAplicar = 0
            End If
        End If

        ' Credit notes always send an unapplied amount of zero.
        If DrDocumento("TipoDoc") = "NC" Then
            MontoSinAplicar = 0
        End If

        Dim Resp = Globales.Ws.CreateComprobanteRetencionIVA(DrDocumento("NumDoc"), DrDocumento("TipoDoc"), Txt_NroComprobante.Text.Trim(), DrDocumento("CodCaja"), DrDocumento("CodApertura"), Dt_Fecha.Value, CDec(Txt_MontoComprobante.Text), MontoSinAplicar, Globales.ConfigPOS.TasaCambio.TasaUsd, Globales.Usuario)

        ' The service reports success with the string "0". Any other reply leaves the form open
        ' with its values, so the user can retry.
        If Resp = "0" Then
            FrmMensaje_SoloAceptar.Show("Comprobante de retención cargado satisfactoriamente", "Información del Sistema")
            Me.Close()
            Me.Dispose()
        Else
            FrmMensaje_SoloAceptar.Show("Error cargando comprobante de retención", "Información del Sistema")
            Exit Sub
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Dt_Fecha_KeyDown(sender As Object, e As KeyEventArgs) Handles Dt_Fecha.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' Enter on the date skips straight to the receipt number, and Enter there submits the
            ' form.
            Txt_NroComprobante.Focus()
        End If
    End Sub

    Private Sub Txt_NroComprobante_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroComprobante.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Txt_MontoComprobante_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoComprobante.KeyDown
        ' Keystroke filtering for the amount is delegated to the shared SoloNum and
        ' DecimalPointComa helpers.
        SoloNum(sender, e)
    End Sub

    Private Sub Txt_MontoComprobante_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontoComprobante.KeyPress
        DecimalPointComa(sender, e)
    End Sub

End Class
