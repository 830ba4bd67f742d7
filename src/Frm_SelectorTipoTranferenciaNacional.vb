' Lets the cashier choose whether a national transfer is validated manually or through the
' configured payment gateway. Show builds a fresh instance, keeps it in the shared field
' nuevoTipoPagoMovil, shows it modally, disposes it and returns the shared IdBoton. The buttons
' and their F2/F3 shortcuts set IdBoton and the shared ValidarPogoPorPasarelaDePago flag, then
' close that stored instance. The manual path checks the user's permission first, and if that is
' missing it asks for authorization. It then writes an audit entry built from the screen chosen by
' Caso.
Imports KLK_ComponentesVisuales

Public Class Frm_SelectorTipoTranferenciaNacional
    Public Caso As String
    Private Shared nuevoTipoPagoMovil As Frm_SelectorTipoTranferenciaNacional
    ''' <summary>
    ''' Shared so that Show can still return the choice after the dialog instance is disposed: 0
    ''' means cancelled (Escape or closing the window), 1 manual, 2 payment gateway.
    ''' </summary>
    Private Shared IdBoton As Integer = 0
    ''' <summary>
    ''' The handlers close nuevoTipoPagoMovil rather than Me, so the form only works when opened
    ''' through this method. Caso is expected to be "1", "2" or "3".
    ''' </summary>
    Public Overloads Function Show(ByVal Caso As Object) As Integer
        ' Reset first so a choice from an earlier call cannot be returned when this dialog is
        ' cancelled.
        IdBoton = 0
        nuevoTipoPagoMovil = New Frm_SelectorTipoTranferenciaNacional()
        nuevoTipoPagoMovil.Caso = Caso
        nuevoTipoPagoMovil.StartPosition = FormStartPosition.CenterScreen
        nuevoTipoPagoMovil.ShowDialog()
        nuevoTipoPagoMovil.Dispose()

        Return IdBoton
    End Function


    ''' <summary>
    ''' F2 and F3 go through PerformClick, so a shortcut takes the same path as the button,
    ''' including the permission check.
    ''' </summary>
    Private Sub Frm_SelectorTipoTranferenciaNacional_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Manual.PerformClick()
            Case Keys.F3
                Btn_PasarelaPago.PerformClick()
            Case Keys.Escape
                IdBoton = 0
                nuevoTipoPagoMovil.Close()
        End Select
    End Sub


    Private Sub Btn_Manual_Click(sender As Object, e As EventArgs) Handles Btn_Manual.Click
        ' Without the permission, the default Frm_Autorizacion instance is shown modally to
        ' request it.
        Dim manual As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Tranferencia_Manual")
        If manual = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Tranferencia_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TRANSFERENCIA MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                ' The form is hidden first because ShowDialog cannot be called on a form that is
                ' already visible.
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Tranferencia_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TRANSFERENCIA MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If
            ' On refusal the selector stays open and IdBoton is left unchanged. On approval the
            ' flag is cleared so a later request cannot reuse it.
            If Autorizado = False Then
                KeyPreview = True
                Exit Sub
            Else
                Autorizado = False
            End If
        Else
            ' The user has the permission, so the POS seller code is recorded as the authorizer.
            NombreAutorizado = CodigoVendedorPOS
        End If


        Dim autorizo As String = ""
        ' "1" audits the invoice on Frm_Main, "2" a credit collection on Frm_CobroFactura and "3"
        ' an advance on Frm_CargarAnticipo. Any other value leaves the text empty, but the audit
        ' entry is still written.
        Select Case Caso
            Case "1"
                autorizo = String.Format("Autorizo Tranferencia Manual: Factura: {0} del cliente: {1}/{2} en Caja: {3}", Frm_Main.Lbl_NumFactFiscal.Text, Frm_Main.lbl_idcliente.Text, Frm_Main.txt_nombre.Text, ConfigCaja.NomCaja)
            Case "2"
                autorizo = String.Format("Autorizo Tranferencia Manual en Cobro de documento credito del cliente: {0}/{1} en Caja: {2}", Frm_CobroFactura.lbl_idcliente.Text, Frm_CobroFactura.Lbl_nombrecliente.Text, ConfigCaja.NomCaja)
            Case "3"
                autorizo = String.Format("Autorizo Tranferencia Manual: Anticipo: {0} del cliente: {1}/{2} en Caja: {3}", Frm_CargarAnticipo.Lbl_AnticipoCliente.Text, Frm_CargarAnticipo.Txt_cedula.Text, Frm_CargarAnticipo.Txt_nomcliente.Text, ConfigCaja.NomCaja)
        End Select

        Call CreateAuditoria(Usuario, "Cobros", autorizo, Date.Now, "Cobros", NombreAutorizado)
        ValidarPogoPorPasarelaDePago = False
        IdBoton = 1
        nuevoTipoPagoMovil.Close()

    End Sub


    Private Sub Btn_PasarelaPago_Click(sender As Object, e As EventArgs) Handles Btn_PasarelaPago.Click
        ValidarPogoPorPasarelaDePago = True
        IdBoton = 2
        nuevoTipoPagoMovil.Close()
    End Sub

    Private Sub Frm_SelectorTipoTranferenciaNacional_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        nuevoTipoPagoMovil.Activate()
        Select Case Globales.ConfigCaja.TipoPasarelaPago.ToUpper
            Case "M"

                Btn_PasarelaPago.Text = "F3 --> Tranferencia Merchant"

            Case "S"

                Btn_PasarelaPago.Text = "F3 --> Tranferencia Sitef"

            Case "I"

                Btn_PasarelaPago.Text = "F3 --> Tranferencia InstaPago"

        End Select

    End Sub

End Class
