' Handles the cash-register options menu. Each guarded button checks the logged-in user's
' front-end permission with Ws.HasAccessFRONT. If the permission is missing, it opens the shared
' Frm_Autorizacion dialog and afterwards reads the shared Autorizado flag to see whether the
' operation was approved. On approval, or with direct permission, most handlers write an audit
' entry naming NombreAutorizado as the authorizer and then open the requested module form.
' Autorizado is cleared before each prompt and again after use, so one approval never carries over
' to the next button. The calculator, viewer, stock query and Z-report buttons skip the permission
' step entirely.
Partial Public Class Frm_Opciones
    Inherits Form

    Private Sub Btn_FondoCaja_Click(sender As Object, e As EventArgs) Handles Btn_FondoCaja.Click
        ' A True result lets the user proceed without a supervisor prompt and makes them the
        ' recorded authorizer; the string key names this operation in the permission check.
        Dim _HasAccessFRONT As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Ampliar_Fondo_de_Caja")
        If _HasAccessFRONT = False Then
            ' Cleared before the prompt so that only an approval given in this dialog can let the
            ' handler continue.
            Autorizado = False
            ' Caso and the label are set before ShowDialog so they are already in place when the
            ' modal dialog opens; execution pauses at ShowDialog until the dialog closes.
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "AMPLIAR_FONDO_DE_CAJA"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO AMPLIACION DE FONDO DE CAJA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "AMPLIAR_FONDO_DE_CAJA"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO AMPLIACION DE FONDO DE CAJA"
                Frm_Autorizacion.TopMost = True
            End If
            ' The approval is consumed at once by clearing the flag; without approval nothing is
            ' audited or opened.
            If Autorizado = True Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            ' With direct permission the user is recorded as their own authorizer in the audit
            ' entry.
            NombreAutorizado = Usuario
        End If

        Autorizado = False
        ' For example, with ConfigCaja.NomCaja set to "CAJA 02" the message reads "Autorizo
        ' apliación de Fondo de caja en Caja: CAJA 02".
        Dim _msgAudit = String.Format("Autorizo apliación de Fondo de caja en Caja: {0}", ConfigCaja.NomCaja)

        ' The audit entry is written before the module opens, so it records the authorization even
        ' if the operator then cancels inside the module.
        CreateAuditoria(Usuario, "Opciones de Caja", _msgAudit, Date.Now, "Fondo de Caja", NombreAutorizado)
        Frm_AmpliarFondoCaja.StartPosition = FormStartPosition.CenterScreen
        Frm_AmpliarFondoCaja.ShowDialog()
    End Sub

    Private Sub Btn_Egreso_Click(sender As Object, e As EventArgs) Handles Btn_Egreso.Click

        ' Same approval flow as the cash-fund button, keyed on the expense permission.
        Dim _HasAccessFRONT As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Egresos")
        If _HasAccessFRONT = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "EGRESO CAJA"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO EGRESOS CAJA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "EGRESO CAJA"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO EGRESOS CAJA"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False
        Dim _msgAudit = String.Format("Autorizo Egreso de Caja en Caja: {0}", ConfigCaja.NomCaja)

        ' Logged under the "Egresos de Caja" category with the same user, authorizer and register
        ' name pattern.
        CreateAuditoria(Usuario, "Opciones de Caja", _msgAudit, Date.Now, "Egresos de Caja", NombreAutorizado)
        Frm_Egresos.StartPosition = FormStartPosition.CenterScreen
        Frm_Egresos.ShowDialog()
    End Sub

    Private Sub Btn_NotaDebito_Click(sender As Object, e As EventArgs) Handles Btn_NotaDebito.Click

        ' Same approval flow, keyed on the debit note permission.
        Dim _HasAccessFRONT As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_NotadeDebito")
        If _HasAccessFRONT = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "NOTA DE DEBITO"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO NOTA DE DEBITO"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "NOTA DE DEBITO"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO NOTA DE DEBITO"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False
        Dim _msgAudit = String.Format("Autorizo Emisión de Nota de Débito de Clientes en Caja: {0}", ConfigCaja.NomCaja)

        ' The audit entry names the customer debit note issue and the register before the modal
        ' form opens.
        CreateAuditoria(Usuario, "Opciones de Caja", _msgAudit, Date.Now, "Nota de Débito", NombreAutorizado)
        Frm_NotaDebito.StartPosition = FormStartPosition.CenterScreen

        Frm_NotaDebito.ShowDialog()
    End Sub


    Private Sub Btn_ConsultaGiftCard_Click(sender As Object, e As EventArgs) Handles Btn_ConsultaGiftCard.Click

        ' The balance queries use the same approval flow but write no audit entry before opening
        ' their form.
        Dim _HasAccessFRONT As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_ConsultarSaldoGiftCard")
        If _HasAccessFRONT = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CONSULTAR SALDO GIFT CARD"
                Frm_Autorizacion.lbl_Permiso.Text = "CONSULTA SALDO GIFT"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CONSULTAR SALDO GIFT CARD"
                Frm_Autorizacion.lbl_Permiso.Text = "CONSULTA SALDO GIFT"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If
        Autorizado = False
        Frm_ConsultaGiftCards.StartPosition = FormStartPosition.CenterScreen
        Frm_ConsultaGiftCards.ShowDialog()
    End Sub

    Private Sub Btn_ConsultaWallet_Click(sender As Object, e As EventArgs) Handles Btn_ConsultaWallet.Click

        ' Same unaudited approval flow as the gift card query, keyed on the wallet balance
        ' permission.
        Dim _HasAccessFRONT As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_ConsultarSaldoWallet")
        If _HasAccessFRONT = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CONSULTAR SALDO WALLET"
                Frm_Autorizacion.lbl_Permiso.Text = "CONSULTA WALLET"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CONSULTAR SALDO WALLET"
                Frm_Autorizacion.lbl_Permiso.Text = "CONSULTA WALLET"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If
        Autorizado = False
        Frm_ConsultaWallets.StartPosition = FormStartPosition.CenterScreen
        Frm_ConsultaWallets.ShowDialog()
    End Sub

    Private Sub Btn_NotaEntrega_Click(sender As Object, e As EventArgs) Handles Btn_NotaEntrega.Click

        ' Delivery notes use the same approval flow; unlike the modules above, this handler also
        ' closes the options menu at the end.
        Dim _HasAccessFRONT As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_NotaDeEntrega")
        If _HasAccessFRONT = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "GENERAR NOTA DE ENTREGA"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO NOTA DE ENTREGA"
                Frm_Autorizacion.ShowDialog()

                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "GENERAR NOTA DE ENTREGA"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO NOTA DE ENTREGA"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If
        Autorizado = False
        Dim _msgAudit = String.Format("Autorizo Emisión de Orden de Entrega en Caja: {0}", ConfigCaja.NomCaja)

        ' The entry is filed under "Orden de Entrega", the same category the load-into-invoice
        ' button uses.
        CreateAuditoria(Usuario, "Opciones de Caja", _msgAudit, Date.Now, "Orden de Entrega", NombreAutorizado)

        ' The form is only configured and shown if it is not already open; otherwise it is just
        ' raised. The price list code and name are copied in first so the form works with the list
        ' currently active.
        If Frm_NotaDeEntrega.Created = False Then
            Frm_NotaDeEntrega.StartPosition = FormStartPosition.CenterScreen
            Frm_NotaDeEntrega.GCodListaPrecioActual_FrmMain = GCodListaPrecioActual
            Frm_NotaDeEntrega.GListaPrecioActual_FrmMain = GListaPrecioActual
            Frm_NotaDeEntrega.ShowDialog()
        Else
            Frm_NotaDeEntrega.BringToFront()
        End If
        ' This runs after the modal delivery-note form closes, so the options menu closes once
        ' that work is done, and Dispose then releases this form.
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub Btn_CargarNotaEntrega_Click(sender As Object, e As EventArgs) Handles Btn_CargarNotaEntrega.Click

        ' Recovering a delivery note into an invoice needs its own permission and uses the same
        ' approval flow.
        Dim _HasAccessFRONT As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Recuperar_Nota_de_Entrega")
        If _HasAccessFRONT = False Then
            Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "RECUPERAR NOTA DE ENTREGA"
                Frm_Autorizacion.lbl_Permiso.Text = "CARGAR NOTAS DE ENTREGA A FACTURA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "RECUPERAR NOTA DE ENTREGA"
                Frm_Autorizacion.lbl_Permiso.Text = "CARGAR NOTAS DE ENTREGA A FACTURA"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then
                Autorizado = False
            Else
                Exit Sub
            End If
        Else
            NombreAutorizado = Usuario
        End If
        Autorizado = False
        Dim _msgAudit = String.Format("Autorizo carga de Factura basada en Orden de Entrega en Caja: {0}", ConfigCaja.NomCaja)

        CreateAuditoria(Usuario, "Opciones de Caja", _msgAudit, Date.Now, "Orden de Entrega", NombreAutorizado)
        ' The form is opened modally only when it does not already exist; otherwise it is raised.
        If Frm_CargarNotaDeEntrega.Created = False Then
            Frm_CargarNotaDeEntrega.StartPosition = FormStartPosition.CenterScreen
            Frm_CargarNotaDeEntrega.ShowDialog()
        Else
            Frm_CargarNotaDeEntrega.BringToFront()
        End If
        ' Closes the options menu after the load form returns or has been raised.
        Me.Close()
    End Sub

    Private Sub Btn_Calculadora_Click(sender As Object, e As EventArgs) Handles Btn_Calculadora.Click
        ' Using disposes only the Process object that handles the launch; the calculator it starts
        ' keeps running on its own.
        Using proceso As New Process()
        proceso.StartInfo.FileName = "calc.exe"
        proceso.StartInfo.Arguments = "" ' argument
        proceso.Start()
        End Using
    End Sub

    Private Sub Btn_Visor_Click(sender As Object, e As EventArgs) Handles Btn_Visor.Click
        ' Show is modeless, so the viewer stays open next to the options form, and a later click
        ' only brings it forward.
        If Frm_Visor.Created = False Then
            Frm_Visor.Show()
        Else
            Frm_Visor.BringToFront()
        End If
    End Sub

    Private Sub Btn_ConsultarExistencias_Click(sender As Object, e As EventArgs) Handles Btn_ConsultarExistencias.Click

        ' Stock lookup needs no permission check; the menu closes once the modal list returns or
        ' has been raised.
        If Frm_ListaExistenciaGlobal.Created = False Then
            Frm_ListaExistenciaGlobal.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaExistenciaGlobal.ShowDialog()
        Else
            Frm_ListaExistenciaGlobal.BringToFront()
        End If
        Me.Close()
    End Sub

    Private Sub Btn_ExtraerCorteZ_Click(sender As Object, e As EventArgs) Handles Btn_ExtraerCorteZ.Click

        ' A fresh selector is created on each click and set up for a whole-number Z report number
        ' of at most seven characters.
        Dim Frm_Verificacion As New Frm_SelcNumCorrelativo

        If Frm_Verificacion.Created = False Then
            Frm_Verificacion.TopMost = True
            Frm_Verificacion.Text = "Ingrese N° de Reporte Z"
            Frm_Verificacion.txt_filtro.MaxLength = 7
            Frm_Verificacion.Lbl_nombre.Text = "Reporte Z"
            ' Caso and Fila are handed to the selector as given; the selector decides what to do
            ' with them.
            Frm_Verificacion.Caso = "EXTRAER CORTE Z"
            Frm_Verificacion.Label1.Text = "Reporte Z N°"
            Frm_Verificacion.txt_filtro.Enabled = True
            Frm_Verificacion.txt_filtro.Text = ""
            Frm_Verificacion.Fila = 1
            Frm_Verificacion.PermiteDecimal = False
            Frm_Verificacion.StartPosition = FormStartPosition.CenterScreen
            ' Shown modeless and kept on top. Text selection and focus are applied after Show
            ' because a control can only take focus once its form is visible.
            Frm_Verificacion.Show()
            Frm_Verificacion.BringToFront()
            Frm_Verificacion.txt_filtro.SelectAll()
            Frm_Verificacion.txt_filtro.Focus()

        Else
            Frm_Verificacion.BringToFront()
        End If
    End Sub

End Class
