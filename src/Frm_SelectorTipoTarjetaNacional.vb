' Shows a modal dialog where the cashier picks how a national debit/credit card payment is
' validated, and returns 0 for no choice, 1 for manual entry or 2 for the payment gateway. Show
' creates a new instance and keeps it in a shared field. It then blocks until a handler sets the
' shared IdBoton and closes that instance. The manual path may first need supervisor approval and
' always writes an audit entry. Both buttons also set ValidarPogoPorPasarelaDePago, which is
' declared outside this class.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_SelectorTipoTarjetaNacional

    Public Caso As String
    ''' <summary>
    ''' Shared so the result survives after the dialog instance is closed and disposed.
    ''' </summary>
    Private Shared IdBoton As Integer = 0

    Private Shared nuevoTipoPagoMovil As Frm_SelectorTipoTarjetaNacional


    Public Shadows Function Show(ByVal Caso As Object) As Integer 'este es el tipo por defecto Object

        ' Resetting first means that closing the window other than through a button returns 0.
        IdBoton = 0
        nuevoTipoPagoMovil = New Frm_SelectorTipoTarjetaNacional
        nuevoTipoPagoMovil.Caso = Caso
        nuevoTipoPagoMovil.StartPosition = FormStartPosition.CenterScreen
        nuevoTipoPagoMovil.ShowDialog()

        nuevoTipoPagoMovil.Dispose()

        Return IdBoton

    End Function

    Private Sub Frm_SelectorTipoTarjetaNacional_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            ' F2 and F3 call PerformClick, so the shortcuts run the same checks as clicking the
            ' buttons.
            Case Keys.F2
                Me.Btn_Manual.PerformClick()

            Case Keys.F3
                Me.Btn_PasarelaPago.PerformClick()

            Case Keys.Escape
                IdBoton = 0
                nuevoTipoPagoMovil.Close()

        End Select

    End Sub


    Private Sub Btn_Manual_Click(sender As Object, e As EventArgs) Handles Btn_Manual.Click

        ' Without the FRONT_Tarjeta_Manual permission, the method continues only if Autorizado is
        ' True once the authorization dialog returns.
        Dim IS_Allowed As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Tarjeta_Manual")
        Dim Detalle As String = ""

        If IS_Allowed = False Then
            Autorizado = False
            ' An authorization form that already exists is reconfigured and shown again, so the
            ' click waits for the supervisor either way.
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Tarjeta_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TARJETA DEB./CRED. MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Tarjeta_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TARJETA DEB./CRED. MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If
            If Autorizado = False Then
                ' Sets KeyPreview so the form's KeyDown handler gets the shortcut keys. The
                ' selector stays open and IdBoton is left unchanged.
                Me.KeyPreview = True
                Exit Sub
            Else
                ' Clears the flag so a later request cannot reuse this approval.
                Autorizado = False
            End If
        Else
            ' With no supervision needed, the cashier's own code is recorded as the approver.
            NombreAutorizado = CodigoVendedorPOS
        End If

        ' Caso chooses which form supplies the invoice, collection or advance details. Any other
        ' value leaves Detalle empty, but the audit entry is still written.
        Select Case Me.Caso
            Case "1"
                Detalle = $"Autorizo Tarjeta Débito / Crédito Manual: Factura: {Frm_Main.Lbl_NumFactFiscal.Text} del cliente: {Frm_Main.lbl_idcliente.Text}/{Frm_Main.txt_nombre.Text} en Caja: {ConfigCaja.NomCaja}"
            Case "2"
                Detalle = $"Autorizo Tarjeta Débito / Crédito Manual en Cobro de documento credito del cliente: {Frm_CobroFactura.lbl_idcliente.Text}/{Frm_CobroFactura.Lbl_nombrecliente.Text} en Caja: {ConfigCaja.NomCaja}"
            Case "3"
                Detalle = $"Autorizo Tarjeta Débito / Crédito Manual: Anticipo: {Frm_CargarAnticipo.Lbl_AnticipoCliente.Text} del cliente: {Frm_CargarAnticipo.Txt_cedula.Text}/{Frm_CargarAnticipo.Txt_nomcliente.Text} en Caja: {ConfigCaja.NomCaja}"
        End Select
        CreateAuditoria(Usuario, "Cobros", Detalle, Date.Now, "Cobros", NombreAutorizado)

        ValidarPogoPorPasarelaDePago = False
        IdBoton = 1

        nuevoTipoPagoMovil.Close()
    End Sub

    Private Sub Btn_PasarelaPago_Click(sender As Object, e As EventArgs) Handles Btn_PasarelaPago.Click
        ' The gateway path has no permission check and no audit entry.
        ValidarPogoPorPasarelaDePago = True
        IdBoton = 2
        nuevoTipoPagoMovil.Close()

    End Sub

    Private Sub Frm_SelectorTipoTarjetaNacional_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        nuevoTipoPagoMovil.Activate()
        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
            Case "M" : Btn_PasarelaPago.Text = "F3 --> Tarjeta Débito / Crédito Merchant"
            Case "S" : Btn_PasarelaPago.Text = "F3 --> Tarjeta Débito / Crédito Sitef"
            Case "I" : Btn_PasarelaPago.Text = "F3 --> Tarjeta Débito / Crédito InstaPago"
            Case Else
        End Select
    End Sub

End Class
