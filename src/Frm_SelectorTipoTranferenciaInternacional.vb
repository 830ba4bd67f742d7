' Lets the cashier choose how an international transfer payment is validated: manually (F2) or
' through the configured payment gateway (F3). Show builds a new dialog and keeps it in a shared
' field so the handlers can close it. It then blocks until the dialog closes. The handlers write
' the choice into the shared IdBoton, which Show returns. The manual path may need a supervisor
' authorization and writes an audit entry, and both paths set the global
' ValidarPogoPorPasarelaDePago flag.
Imports KLK_ComponentesVisuales.UI
Public Class Frm_SelectorTipoTranferenciaInternacional
    Public Caso As String
    Private Shared nuevoTipoPagoMovil As Frm_SelectorTipoTranferenciaInternacional
    ''' <summary>
    ''' Result code returned by Show: 0 when the dialog is closed with Escape or without a choice, 1
    ''' for manual, 2 for gateway.
    ''' </summary>
    Private Shared IdBoton As Integer = 0
    Public Overloads Function Show(Caso As Object) As Integer

        'Esto queda igual para todos los casos
        nuevoTipoPagoMovil = New Frm_SelectorTipoTranferenciaInternacional
        ' Caso selects which screen's data goes into the audit message: "1" a sale, "2" a credit
        ' document collection, "3" an advance.
        nuevoTipoPagoMovil.Caso = Caso

        nuevoTipoPagoMovil.StartPosition = FormStartPosition.CenterScreen
        ' Reset before showing so the previous call's choice cannot leak into this result.
        IdBoton = 0
        nuevoTipoPagoMovil.ShowDialog()
        ' ShowDialog does not dispose the form when it closes, so the form is released here before
        ' the stored result is returned.
        nuevoTipoPagoMovil.Dispose()

        Return IdBoton
    End Function

    Private Sub Frm_SelectorTipoTranferenciaInternacional_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode


            Case Keys.F2
                Btn_Manual.PerformClick()


            Case Keys.F3
                Btn_PasarelaPago.PerformClick()


            ' Escape closes with result 0, the same as cancelling.
            Case Keys.Escape
                IdBoton = 0
                nuevoTipoPagoMovil.Close()
        End Select
    End Sub

    Private Sub Btn_Manual_Click(sender As Object, e As EventArgs) Handles Btn_Manual.Click

        Dim permiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_TranferenciaOM_Manual")

        ' Without the permission, a supervisor must authorize through Frm_Autorizacion, which
        ' reports back through the shared Autorizado flag cleared here beforehand.
        If permiso = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.PermisoSolicitado = "FRONT_TranferenciaOM_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TRANSFERENCIA INTERNACIONAL MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.PermisoSolicitado = "FRONT_TranferenciaOM_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TRANSFERENCIA INTERNACIONAL MANUAL"
                Frm_Autorizacion.TopMost = True
                ' Hidden first because ShowDialog cannot be called on a form that is already
                ' visible.
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If

            ' If authorization is denied, the selector stays open so the cashier can pick the
            ' gateway or cancel. After a grant, Autorizado is cleared so it does not carry over to
            ' the next request.
            If Autorizado = False Then
                KeyPreview = True
                Return
            Else
                Autorizado = False
            End If
        Else
            ' The user already holds the permission, so they are recorded as their own authorizer.
            NombreAutorizado = CodigoVendedorPOS
        End If
        Dim msg As String = ""
        ' Any other Caso leaves the audit text empty.
        Select Case Caso
            Case "1"
                msg = String.Format("Autorizo Tranferencia OM Manual: Factura: {0} del cliente: {1}/{2} en Caja: {3}", Frm_Main.Lbl_NumFactFiscal.Text, Frm_Main.lbl_idcliente.Text, Frm_Main.txt_nombre.Text, ConfigCaja.NomCaja)
            Case "2"
                msg = String.Format("Autorizo Tranferencia OM Manual en Cobro de documento credito del cliente: {0}/{1} en Caja: {2}", Frm_CobroFactura.lbl_idcliente.Text, Frm_CobroFactura.Lbl_nombrecliente.Text, ConfigCaja.NomCaja)
            Case "3"
                msg = String.Format("Autorizo Tranferencia OM Manual: Anticipo: {0} del cliente: {1}/{2} en Caja: {3}", Frm_CargarAnticipo.Lbl_AnticipoCliente.Text, Frm_CargarAnticipo.Txt_cedula.Text, Frm_CargarAnticipo.Txt_nomcliente.Text, ConfigCaja.NomCaja)

        End Select

        CreateAuditoria(Usuario, "Cobros", msg, Date.Now, "Cobros", NombreAutorizado)
        ' Clears the gateway validation flag, the opposite of the F3 path, which sets it.
        ValidarPogoPorPasarelaDePago = False
        IdBoton = 1
        nuevoTipoPagoMovil.Close()
    End Sub
    Private Sub Btn_PasarelaPago_Click(sender As Object, e As EventArgs) Handles Btn_PasarelaPago.Click
        ValidarPogoPorPasarelaDePago = True
        IdBoton = 2
        nuevoTipoPagoMovil.Close()
    End Sub

    Private Sub Frm_SelectorTipoTranferenciaInternacional_Load(sender As Object, e As EventArgs) Handles Me.Load

        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        nuevoTipoPagoMovil.Activate()

        ' The button caption follows the configured gateway code, compared case-insensitively. An
        ' unknown code keeps the designer caption.
        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
            Case "M"
                Btn_PasarelaPago.Text = "F3 --> Tranferencia OM Merchant"
            Case "S"
                Btn_PasarelaPago.Text = "F3 --> Tranferencia OM Sitef"
            Case "I"
                Btn_PasarelaPago.Text = "F3 --> Tranferencia OM InstaPago"
        End Select

    End Sub

End Class
