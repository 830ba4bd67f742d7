' Shows a modal chooser between manual BioPago entry and gateway BioPago, and reports which one
' was picked. Show builds a new instance in a shared field, shows it modally, disposes it and
' returns the shared IdBoton: 0 for Escape or plain closing, 1 for manual and 2 for gateway. The
' manual path checks the user's permission, asks for supervisor authorization when it is missing,
' and writes an audit record. Both choices set the shared ValidarPogoPorPasarelaDePago flag before
' closing.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_SelectorTipoBioPago
    ''' <summary>
    ''' The handlers close the chooser through this shared field rather than Me, so they act on the
    ''' instance that Show created.
    ''' </summary>
    Private Shared nuevoTipoPagoMovil As Frm_SelectorTipoBioPago
    Private Shared IdBoton As Integer = 0
    Public Caso As String

    Public Overloads Function Show(ByVal Caso As Object) As Integer
        ' Reset before showing, so that closing the window without choosing returns 0 and not an
        ' earlier result.
        IdBoton = 0
        nuevoTipoPagoMovil = New Frm_SelectorTipoBioPago
        nuevoTipoPagoMovil.Caso = Caso
        nuevoTipoPagoMovil.StartPosition = FormStartPosition.CenterScreen
        nuevoTipoPagoMovil.ShowDialog()
        nuevoTipoPagoMovil.Dispose()
        ' IdBoton is shared, so it can still be read after the instance is disposed.
        Show = IdBoton
    End Function

    Private Sub Frm_SelectorTipoBioPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' PerformClick sends the shortcut through the button handlers, so F2 still runs the
            ' permission and audit steps.
            Case Keys.F2 : Btn_Manual.PerformClick()
            Case Keys.F3 : Btn_PasarelaPago.PerformClick()
            Case Keys.Escape
                IdBoton = 0
                nuevoTipoPagoMovil.Close()
        End Select
    End Sub

    Private Sub Btn_Manual_Click(sender As Object, e As EventArgs) Handles Btn_Manual.Click
        Dim Validation As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_BioPago_Manual")
        'SOLICITA PERMISO
        If Validation = False Then
            ' Cleared before the dialog opens, so only a grant made during this request counts.
            Autorizado = False
            ' An authorization form that already exists is reconfigured and shown again, so both
            ' branches wait for the supervisor.
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.PermisoSolicitado = "FRONT_BioPago_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR BIOPAGO MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.PermisoSolicitado = "FRONT_BioPago_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR BIOPAGO MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If

            ' On refusal the chooser stays open with IdBoton still 0, and KeyPreview is set so the
            ' form keeps receiving the F-key shortcuts.
            If Autorizado = False Then
                Me.KeyPreview = True
                Exit Sub
            End If
            ' Cleared after use, so a later request cannot reuse this grant.
            Autorizado = False
        Else
            ' When the user has the permission, CodigoVendedorPOS is recorded as the authorizer.
            NombreAutorizado = CodigoVendedorPOS
        End If

        Dim strComentario As String = ""
        ' Caso selects which calling form supplies the client data: "1" is a sale, "2" a credit
        ' document collection and "3" an advance. Any other value writes the audit with an empty
        ' comment.
        Select Case Caso
            Case "1"
                strComentario = String.Format("Autorizo BioPago Manual: Factura: {0} del cliente: {1}/{2} en Caja: {3}", Frm_Main.Lbl_NumFactFiscal.Text, Frm_Main.lbl_idcliente.Text, Frm_Main.txt_nombre.Text, ConfigCaja.NomCaja)
            Case "2"
                strComentario = String.Format("Autorizo BioPago Manual en Cobro de documento credito del cliente: {0}/{1} en Caja: {2}", Frm_CobroFactura.lbl_idcliente.Text, Frm_CobroFactura.Lbl_nombrecliente.Text, ConfigCaja.NomCaja)

            Case "3"
                strComentario = String.Format("Autorizo BioPago Manual: Anticipo: {0} del cliente: {1}/{2} en Caja: {3}", Frm_CargarAnticipo.Lbl_AnticipoCliente.Text, Frm_CargarAnticipo.Txt_cedula.Text, Frm_CargarAnticipo.Txt_nomcliente.Text, ConfigCaja.NomCaja)
        End Select
        CreateAuditoria(Usuario, "Cobros", strComentario, Date.Now, "Cobros", NombreAutorizado)
        ValidarPogoPorPasarelaDePago = False
        IdBoton = 1
        nuevoTipoPagoMovil.Close()
    End Sub

    Private Sub Btn_PasarelaPago_Click(sender As Object, e As EventArgs) Handles Btn_PasarelaPago.Click
        ValidarPogoPorPasarelaDePago = True
        IdBoton = 2
        nuevoTipoPagoMovil.Close()
    End Sub

    Private Sub Frm_SelectorTipoBioPago_Load(sender As Object, e As EventArgs) Handles Me.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        nuevoTipoPagoMovil.Activate()
        With ConfigCaja.TipoPasarelaPago.ToUpper
            Select Case .ToUpper
                Case "M" : Btn_PasarelaPago.Text = "F3 --> BioPago Merchant"
                Case "S" : Btn_PasarelaPago.Text = "F3 --> BioPago Sitef"
                Case "I" : Btn_PasarelaPago.Text = "F3 --> BioPago InstaPago"
            End Select
        End With
    End Sub
End Class
