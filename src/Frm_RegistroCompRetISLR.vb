''' <summary>
''' Records an income-tax withholding receipt (ISLR) against the document row in DrDocumento. Enter
''' on the invoice box or the search button opens a Frm_Busqueda dialog. Accepting checks the
''' receipt number and amount, works out a net amount and sends everything to
''' Ws.CreateComprobanteRetencionISLR. DrDocumento is never assigned here, so the caller must fill
''' it before Btn_Aceptar runs.
''' </summary>
Public Class Frm_RegistroCompRetISLR
    ''' <summary>
    ''' Supplies Retencion, MontoSinAplicar, TipoDoc, NumDoc, CodCaja and CodApertura to
    ''' Btn_Aceptar_Click.
    ''' </summary>
    Public DrDocumento As DataRow
    ''' <summary>
    ''' F2 and Escape run the same code as the accept and cancel buttons; keys typed in child
    ''' controls reach this handler only when the form's KeyPreview is enabled.
    ''' </summary>
    Private Sub Frm_RegistroCompRetISLR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    Private Sub Frm_RegistroCompRetISLR_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub
    ''' <summary>
    ''' Setting e.Handled keeps Enter from being processed further. The dialog is disposed because
    ''' ShowDialog does not dispose it on close.
    ''' </summary>
    Private Sub Txt_NumFactura_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NumFactura.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Dim FmBusqueda As New Frm_Busqueda
            With FmBusqueda
                .StartPosition = FormStartPosition.CenterScreen
                .Caso = "BUSCAR_DOC_RET_ISLR"
                .Text = "Buscar factura"
                .Lbl_Buscar.Text = "Cédula/Nombre"
                .txt_filtro.Focus()
            End With
            FmBusqueda.ShowDialog()
            FmBusqueda.Dispose()
        End If
    End Sub

    Private Sub Btn_Busqueda_Click(sender As Object, e As EventArgs) Handles Btn_Busqueda.Click
        Dim FmBusqueda As New Frm_Busqueda
        With FmBusqueda
            .StartPosition = FormStartPosition.CenterScreen
            .Caso = "BUSCAR_DOC_RET_ISLR"
            .Text = "Buscar factura"
            .Lbl_Buscar.Text = "Cédula/Nombre"
            .txt_filtro.Focus()
        End With
        
        FmBusqueda.ShowDialog()
        FmBusqueda.Dispose()
    End Sub

    ''' <summary>
    ''' Each check shows a message and exits, so only the first failing rule is reported.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        If Txt_NumFactura.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar la factura", "Información del Sistema")
            Exit Sub
        End If


        If String.IsNullOrWhiteSpace(Txt_NroComprobante.Text.Trim) Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar el número de comprobante de retención", "Información del Sistema")
            Txt_NroComprobante.Focus()
            Exit Sub
        End If

        ' Only a minimum length is enforced; longer text and non-digit characters pass this check.
        If Txt_NroComprobante.Text.Trim.Length < 14 Then
            FrmMensaje_SoloAceptar.Show("El número de comprobante de retención debe contener 14 digitos", "Información del Sistema")
            Txt_NroComprobante.Focus()
            Exit Sub
        End If

        ' OrElse keeps CDec from running on text that is not numeric.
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

        ' Allows a difference of up to 1 from the expected withholding: with Retencion 100,
        ' amounts from 99 to 101 inclusive pass.
        If CDec(Txt_MontoComprobante.Text) < (DrDocumento("Retencion") - 1) Or CDec(Txt_MontoComprobante.Text) > (DrDocumento("Retencion") + 1) Then
            FrmMensaje_SoloAceptar.Show("El monto del comprobante de retención no es valido", "Información del Sistema")
            Txt_MontoComprobante.Focus()
            Exit Sub
        End If

        ' The net starts as the full amount and is replaced only when MontoSinAplicar is positive.
        Dim NetoISLR As Decimal = CDec(Txt_MontoComprobante.Text)

        ' Keeps only the excess over the unapplied amount. With an amount of 100, MontoSinAplicar
        ' 60 gives 40, MontoSinAplicar 150 gives 0, and MontoSinAplicar 99.9995 leaves 0.0005,
        ' which is at most 0.001, so it gives 0.
        If DrDocumento("MontoSinAplicar") > 0 Then
            If (CDec(Txt_MontoComprobante.Text) > DrDocumento("MontoSinAplicar")) Then
                If (CDec(Txt_MontoComprobante.Text) - DrDocumento("MontoSinAplicar")) > 0.001 Then
                    NetoISLR = CDec(CDec(Txt_MontoComprobante.Text) - DrDocumento("MontoSinAplicar"))
                Else
                    NetoISLR = 0
                End If
            Else
                NetoISLR = 0
            End If
        End If

        ' Documents of type NC always send a net of zero, whatever was computed above.
        If DrDocumento("TipoDoc") = "NC" Then
            NetoISLR = 0
        End If

        ' Sends the gross amount and the computed net separately, along with the date picker
        ' value, the current USD rate and the user.
        Dim Men As String = Ws.CreateComprobanteRetencionISLR(DrDocumento("NumDoc"), DrDocumento("TipoDoc"), Txt_NroComprobante.Text.Trim, DrDocumento("CodCaja"), DrDocumento("CodApertura"), Dt_fecha.Value, CDec(Txt_MontoComprobante.Text), NetoISLR, ConfigPOS.TasaCambio.TasaUsd, Usuario)

        ' Success is signalled only by the string "0". Any other reply shows a generic error and
        ' leaves the form open so the user can retry.
        If Men = "0" Then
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


    Private Sub Dt_Fecha_KeyDown(sender As Object, e As KeyEventArgs) Handles Dt_fecha.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_NroComprobante.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter here submits at once, but Btn_Aceptar still validates the amount field.
    ''' </summary>
    Private Sub Txt_NroComprobante_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroComprobante.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Input filtering for the amount is delegated to Globales helpers on both KeyDown and
    ''' KeyPress.
    ''' </summary>
    Private Sub Txt_MontoComprobante_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_MontoComprobante.KeyDown
        Globales.SoloNum(sender, e)
    End Sub

    Private Sub Txt_MontoComprobante_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_MontoComprobante.KeyPress
        Globales.DecimalPointComa(sender, e)
    End Sub
End Class
