''' <summary>
''' Shows a modal choice between manual and payment-gateway mobile payment and reports the choice as
''' an integer. Show creates a fresh instance held in a Shared field, so the key and button handlers
''' close that instance rather than Me. F2 and F3 go through the buttons' Click handlers, so
''' keyboard and mouse share one path. The manual path may first require an authorization dialog and
''' then writes an audit entry built from the form that Caso selects. Both buttons also set the
''' shared ValidarPogoPorPasarelaDePago flag, which callers can read alongside the returned value.
''' </summary>
Public Class Frm_SelectorTipoPagoMovil
    Public Caso As String
    Private Shared nuevoTipoPagoMovil As Frm_SelectorTipoPagoMovil
    Private Shared IdBoton As Integer = 0
    ''' <summary>
    ''' Caso is turned into a string; the manual handler expects "1" for an invoice, "2" for
    ''' collecting a credit document and "3" for an advance.
    ''' </summary>
    Public Function Show(Caso As Object) As Integer
        IdBoton = 0
        nuevoTipoPagoMovil = New Frm_SelectorTipoPagoMovil()
        nuevoTipoPagoMovil.Caso = CStr(Caso)
        nuevoTipoPagoMovil.StartPosition = FormStartPosition.CenterScreen

        nuevoTipoPagoMovil.ShowDialog()

        ' The instance is disposed once the dialog returns, but IdBoton is Shared, so the chosen
        ' value is still available to return.
        nuevoTipoPagoMovil.Dispose()

        ' Returns 0 for Escape, 1 for manual and 2 for the payment gateway. IdBoton is Shared and
        ' is reset at the start of each call, so any other exit returns 0.
        Return IdBoton
    End Function

    Private Sub Frm_SelectorTipoPagoMovil_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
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
        ' Without this permission, another user must authorize through Frm_Autorizacion before the
        ' manual payment goes ahead.
        Dim resultadoValidarAccesoPermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Pago_móvil_Manual")
        If resultadoValidarAccesoPermiso = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Pago_móvil_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR PAGO MOVIL MANUAL"
                Frm_Autorizacion.TopMost = True
                ' ShowDialog blocks until the authorization form closes, and Autorizado is read
                ' only afterwards as the outcome.
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Pago_móvil_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR PAGO MOVIL MANUAL"
                Frm_Autorizacion.TopMost = True
                ' The form is hidden first because ShowDialog throws on a form that is already
                ' visible.
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If
            ' On denial the selector stays open and IdBoton keeps 0, so the user can choose again
            ' or press Escape.
            If Autorizado = False Then
                KeyPreview = True
                Exit Sub
            Else
                ' Autorizado is reset so the next permission check again starts from False.
                Autorizado = False
            End If
        Else
            ' When the user holds the permission, the audit entry is credited to the current
            ' seller code.
            NombreAutorizado = CodigoVendedorPOS
        End If
        Dim Observacion As String = ""

        ' Any other Caso leaves Observacion empty, and the audit entry is still written.
        Select Case Caso
            Case "1"
                Observacion = String.Format("Autorizo Pago Movil Manual: {0}: {1} del cliente: {2}/{3} en Caja: {4}", "Factura", Frm_Main.Lbl_NumFactFiscal.Text, Frm_Main.lbl_idcliente.Text, Frm_Main.txt_nombre.Text, ConfigCaja.NomCaja)
            Case "2"
                Observacion = String.Format("Autorizo Pago Movil Manual en Cobro de documento credito del cliente: {0}/{1} en Caja: {2}", Frm_CobroFactura.lbl_idcliente.Text, Frm_CobroFactura.Lbl_nombrecliente.Text, ConfigCaja.NomCaja)
            Case "3"
                Observacion = String.Format("Autorizo Pago Movil Manual: {0}: {1} del cliente: {2}/{3} en Caja: {4}", "Anticipo", Frm_CargarAnticipo.Lbl_AnticipoCliente.Text, Frm_CargarAnticipo.Txt_cedula.Text, Frm_CargarAnticipo.Txt_nomcliente.Text, ConfigCaja.NomCaja)
        End Select

        CreateAuditoria(Usuario, "Cobros", Observacion, Date.Now, "Cobros", NombreAutorizado)

        ValidarPogoPorPasarelaDePago = False
        IdBoton = 1
        nuevoTipoPagoMovil.Close()
    End Sub

    Private Sub Btn_PasarelaPago_Click(sender As Object, e As EventArgs) Handles Btn_PasarelaPago.Click
        ValidarPogoPorPasarelaDePago = True
        IdBoton = 2
        nuevoTipoPagoMovil.Close()
    End Sub

    Private Sub Frm_SelectorTipoPagoMovil_Load(sender As Object, e As EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        nuevoTipoPagoMovil.Activate()
        ' ToUpper lets lower-case codes match; any other code keeps the button text set in the
        ' designer.
        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
            Case "M"
                Btn_PasarelaPago.Text = "F3 --> Pago Móvil Merchant"
            Case "S"
                Btn_PasarelaPago.Text = "F3 --> Pago Móvil Sitef"
            Case "I"
                Btn_PasarelaPago.Text = "F3 --> Pago Móvil InstaPago"
        End Select
    End Sub
End Class
