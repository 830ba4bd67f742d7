' Shows a modal chooser in which the cashier picks manual validation or payment-gateway validation
' for a payment, and returns 1 for manual, 2 for gateway and 0 when the window closes without a
' choice. Show creates a new instance and keeps it in a shared field. It shows the form modally,
' disposes it, and then returns the shared IdBoton that the button handlers set before they close
' that instance. The manual path checks a permission and, if the cashier lacks it, asks for an
' authorization. It then writes an audit entry whose text depends on Caso. Both paths set the
' shared ValidarCasheaPorPasarelaDePago flag.
Imports System.Windows.Forms
Imports KLK_ComponentesVisuales.UI

Public Class Frm_SelectorTipoCashea
    Public Caso As String
    Private Shared nuevoTipoCashea As Frm_SelectorTipoCashea
    Private Shared IdBoton As Integer = 0

    ''' <summary>
    ''' IdBoton is reset first, so closing the window without a button returns 0. Caso is passed as
    ''' Object and stored as a String, and "1", "2" or "3" selects the audit text.
    ''' </summary>
    Public Overloads Function Show(ByVal Caso As Object) As Integer
        IdBoton = 0
        nuevoTipoCashea = New Frm_SelectorTipoCashea()
        nuevoTipoCashea.Caso = Caso
        nuevoTipoCashea.StartPosition = FormStartPosition.CenterScreen
        nuevoTipoCashea.ShowDialog()
        nuevoTipoCashea.Dispose()
        Return IdBoton
    End Function

    ''' <summary>
    ''' F2 and F3 go through PerformClick, so the keys run the same permission checks as mouse
    ''' clicks.
    ''' </summary>
    Private Sub Frm_SelectorTipoCashea_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F2
                Btn_Manual.PerformClick()
            Case Keys.F3
                Btn_PasarelaPago.PerformClick()
            Case Keys.Escape
                IdBoton = 0
                nuevoTipoCashea.Close()
        End Select
    End Sub

    Private Sub Btn_Manual_Click(sender As Object, e As EventArgs) Handles Btn_Manual.Click

        ' A user with the permission is recorded as their own authorizer through
        ' CodigoVendedorPOS. Otherwise NombreAutorizado is left to the authorization form.
        Dim val_CasheManual As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Cashea_Manual")
        If Not val_CasheManual Then
            'SI NO TIENES EL PERMISO DE CASHEA MANUAL ME PIDE AUTORIAZION PARA ENTRAR

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Cashea_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR CASHEA MANUAL"
                Frm_Autorizacion.TopMost = True
                Frm_Autorizacion.ShowDialog()
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.PermisoSolicitado = "FRONT_Cashea_Manual"
                Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                Frm_Autorizacion.lbl_Permiso.Text = "VALIDAR CASHEA MANUAL"
                Frm_Autorizacion.TopMost = True
                ' The form is hidden first because ShowDialog cannot be called on a form that is
                ' already visible.
                Frm_Autorizacion.Hide()
                Frm_Autorizacion.ShowDialog()
            End If

            If Autorizado = False Then
                ' If authorization is refused, the selector stays open with IdBoton at 0, and
                ' KeyPreview keeps the form-level shortcuts working.
                KeyPreview = True
                Exit Sub
            Else
                ' The flag is cleared after use, so it cannot authorize a later request.
                Autorizado = False
            End If
        Else
            NombreAutorizado = CodigoVendedorPOS
        End If

        Dim Obs_Manual As String = ""
        ' Any other Caso leaves Obs_Manual empty, and the audit entry is still written.
        Select Case Caso
            Case "1"
                Obs_Manual = String.Format("Autorizo Cashea Manual: Factura: {0} del cliente: {1}/{2} en Caja: {3}", Frm_Main.Lbl_NumFactFiscal.Text, Frm_Main.lbl_idcliente.Text, Frm_Main.txt_nombre.Text, ConfigCaja.NomCaja)
            Case "2"
                Obs_Manual = String.Format("Autorizo Cashea Manual en Cobro de documento credito del cliente: {0}/{1} en Caja: {2}", Frm_CobroFactura.lbl_idcliente.Text, Frm_CobroFactura.Lbl_nombrecliente.Text, ConfigCaja.NomCaja)
            Case "3"
                Obs_Manual = String.Format("Autorizo Cashea Manual: Anticipo: {0} del cliente: {1}/{2} en Caja: {3}", Frm_CargarAnticipo.Lbl_AnticipoCliente.Text, Frm_CargarAnticipo.Txt_cedula.Text, Frm_CargarAnticipo.Txt_nomcliente.Text, ConfigCaja.NomCaja)
        End Select

        CreateAuditoria(Usuario, "Cobros", Obs_Manual, Date.Now, "Cobros", NombreAutorizado)

        ValidarCasheaPorPasarelaDePago = False
        IdBoton = 1
        nuevoTipoCashea.Close()
    End Sub

    Private Sub Btn_PasarelaPago_Click(sender As Object, e As EventArgs) Handles Btn_PasarelaPago.Click
        ValidarCasheaPorPasarelaDePago = True
        IdBoton = 2
        nuevoTipoCashea.Close()
    End Sub

    Private Sub Frm_SelectorTipoCashea_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        nuevoTipoCashea.Activate()

        ' ToUpper makes the code case-insensitive. Any other code keeps the button's designer
        ' text.
        Select Case ConfigCaja.TipoPasarelaPago.ToUpper
            Case "M"
                Btn_PasarelaPago.Text = "Cashea MegaSoft"
            Case "S"
                Btn_PasarelaPago.Text = "Cashea Sitef"
            Case "I"
                Btn_PasarelaPago.Text = "Cashea InstaPago"
        End Select
    End Sub
End Class
