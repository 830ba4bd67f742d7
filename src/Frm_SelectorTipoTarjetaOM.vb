' Shows a modal dialog where the cashier chooses to enter an OM card payment manually or send it
' through the configured payment gateway. Show builds a fresh instance kept in a shared field,
' runs it modally, disposes it and returns the shared IdBoton that the handlers set before closing
' it. The manual path can require supervisor authorization and writes an audit entry whose text
' depends on Caso. Both paths set the global ValidarPogoPorPasarelaDePago flag.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_SelectorTipoTarjetaOM

    Public Caso As String
    ''' <summary>
    ''' Shared so the result outlives the disposed dialog: 0 for Escape, 1 for manual entry, 2 for
    ''' the gateway. Show resets it to 0 before each dialog.
    ''' </summary>
    Private Shared IdBoton As Integer = 0
    ''' <summary>
    ''' Handle to the dialog currently shown; the handlers close the form through this field rather
    ''' than Me.
    ''' </summary>
    Private Shared nuevoTipoPagoMovil As Frm_SelectorTipoTarjetaOM

    Public Function Show(ByVal Caso As Object) As Integer

        ' A new instance on each call means Load runs again and a disposed form is never reused.
        nuevoTipoPagoMovil = New Frm_SelectorTipoTarjetaOM
        nuevoTipoPagoMovil.Caso = CStr(Caso)
        nuevoTipoPagoMovil.StartPosition = FormStartPosition.CenterScreen
        IdBoton = 0
        nuevoTipoPagoMovil.ShowDialog()
        nuevoTipoPagoMovil.Dispose()
        Return IdBoton
    End Function


    Private Sub Frm_SelectorTipoTarjetaOM_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                ' PerformClick makes the F2 and F3 shortcuts run the same permission and audit
                ' steps as a mouse click.
                Btn_Manual.PerformClick()
            Case Keys.F3
                Btn_PasarelaPago.PerformClick()


            Case Keys.Escape
                IdBoton = 0
                nuevoTipoPagoMovil.Close()
        End Select
    End Sub

    Private Sub Btn_Manual_Click(sender As Object, e As EventArgs) Handles Btn_Manual.Click

        Dim ValidacionControlAcceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Tarjeta_OM_Manual")

        If Not ValidacionControlAcceso Then

            ' Cleared before the authorization dialog, so only a True set during that dialog lets
            ' the manual path go on.
            Autorizado = False

            If Not Frm_Autorizacion.Created Then

                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Tarjeta_OM_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TARJETA OM MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()

            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Tarjeta_OM_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR TARJETA OM MANUAL"
                Frm_Autorizacion.TopMost = True
                ' The form is hidden before ShowDialog because WinForms refuses to show an already
                ' visible form modally.
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If

            If Not Autorizado Then
                ' On denial the selector stays open and IdBoton keeps its value, so Escape still
                ' returns 0.
                KeyPreview = True
                Exit Sub
            Else
                ' The grant is consumed here so it cannot satisfy a later permission check.
                Autorizado = False
            End If

        Else
            ' With direct access, the vendor code is recorded as the authorizer in the audit.
            NombreAutorizado = CodigoVendedorPOS
        End If

        Dim razonAuditoria = ""
        ' "1" describes an invoice, "2" a credit-document collection and "3" an advance. Any other
        ' Caso leaves the reason empty, but the audit is still written.
        Select Case Caso
            Case "1"

                razonAuditoria = String.Format("Autorizo Tarjeta OM Manual: Factura: {0} del cliente: {1}/{2} en Caja: {3}",
                                               Frm_Main.Lbl_NumFactFiscal.Text,
                                               Frm_Main.lbl_idcliente.Text,
                                               Frm_Main.txt_nombre.Text,
                                               ConfigCaja.NomCaja)

            Case "2"

                razonAuditoria = String.Format("Autorizo Tarjeta OM Manual en Cobro de documento credito del cliente: {0}/{1} en Caja: {2}",
                                               Frm_CobroFactura.lbl_idcliente.Text,
                                               Frm_CobroFactura.Lbl_nombrecliente.Text,
                                               ConfigCaja.NomCaja)

            Case "3"

                razonAuditoria = String.Format("Autorizo Tarjeta OM Manual: Anticipo: {0} del cliente: {1}/{2} en Caja: {3}",
                                            Frm_CargarAnticipo.Lbl_AnticipoCliente.Text,
                                            Frm_CargarAnticipo.Txt_cedula.Text,
                                            Frm_CargarAnticipo.Txt_nomcliente.Text,
                                            ConfigCaja.NomCaja)
        End Select


        CreateAuditoria(Usuario, "Cobros", razonAuditoria, Date.Now, "Cobros", NombreAutorizado)

        ValidarPogoPorPasarelaDePago = False

        ' Set before Close, so Show reads 1 once ShowDialog returns.
        IdBoton = 1

        nuevoTipoPagoMovil.Close()

    End Sub

    Private Sub Btn_PasarelaPago_Click(sender As Object, e As EventArgs) Handles Btn_PasarelaPago.Click

        ValidarPogoPorPasarelaDePago = True

        IdBoton = 2

        nuevoTipoPagoMovil.Close()

    End Sub

    Private Sub Frm_SelectorTipoTarjetaOM_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        nuevoTipoPagoMovil.Activate()

        Select Case ConfigCaja.TipoPasarelaPago.ToUpper

            Case "M"
                Btn_PasarelaPago.Text = "F3 --> Tarjeta OM Merchant"

            Case "S"
                Btn_PasarelaPago.Text = "F3 --> Tarjeta OM Sitef"

            Case "I"
                Btn_PasarelaPago.Text = "F3 --> Tarjeta OM InstaPago"

        End Select

    End Sub

End Class
