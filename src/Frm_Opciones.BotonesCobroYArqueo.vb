' Runs the supervisor option buttons of the cash register's options window, where each button
' guards one operation: credit invoice collection, contingency invoicing, reprints, customer
' advances, quotations, X and Z cash counts, vault transfers, payment gateway options and loyalty.
' Nearly every handler follows the same sequence. It asks the web service whether Usuario holds a
' named FRONT permission. If not, it opens Frm_Autorizacion with a Caso and a caption and
' continues only if the shared Autorizado flag is True once the dialog returns. It then clears
' Autorizado, sometimes writes an audit record naming NombreAutorizado, and opens the target form.
' Autorizado and NombreAutorizado are shared state held outside this window, and some handlers
' close or dispose this window afterwards while others leave it open.
Partial Public Class Frm_Opciones
    Inherits Form

    '******************************************************************************************************************
    '********************** Botones de Acceso a Perfil de Opciones de Supervisor **************************************
    '******************************************************************************************************************

    Private Sub Btn_Cobro_Click(sender As Object, e As EventArgs) Handles Btn_cobro.Click

        ' Holds the web service answer for this handler's permission key; the
        ' Acceso_Cierre_Eleccion name is reused in every handler whatever the permission actually
        ' is.
        Dim Acceso_Cierre_Eleccion As Boolean

        ' True means the logged-in user may collect credit invoices directly; False sends the flow
        ' through the authorization form below.
        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_CobrarFacturaCredito")

        If Not Acceso_Cierre_Eleccion Then

            ' Cleared before the authorization form appears, so a True value left over from an
            ' earlier action cannot let the check below pass.
            Autorizado = False
            ' ShowDialog runs only when the authorization form has no window yet, and it blocks
            ' until that form closes, so Caso and the caption must be set before it. When the
            ' window already exists it is only raised and relabelled, and execution goes straight
            ' on to the check below without waiting.
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "COBRO FACTURA CREDITO"
                Frm_Autorizacion.lbl_Permiso.Text = "COBRAR FACTURA CREDITO"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "COBRO FACTURA CREDITO"
                Frm_Autorizacion.lbl_Permiso.Text = "COBRAR FACTURA CREDITO"
                Frm_Autorizacion.TopMost = True
            End If

            ' If Autorizado is still False after the authorization step, the operation is
            ' abandoned and Frm_CobroFactura never opens.
            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            ' With direct permission the operator is recorded as their own authorizer. On the
            ' authorization path NombreAutorizado is not assigned in this handler and keeps
            ' whatever value it already holds.
            NombreAutorizado = Usuario
        End If

        ' Clears the flag on both paths, so it is never left True once the handler moves past the
        ' gate.
        Autorizado = False

        Frm_CobroFactura.StartPosition = FormStartPosition.CenterScreen
        ' The collection form is modal, so Close runs only after it is dismissed, and this options
        ' window closes when the collection ends.
        Frm_CobroFactura.ShowDialog()
        Close()

    End Sub

    Private Sub Btn_Contingencia_Click(sender As Object, e As EventArgs) Handles btn_contingencia.Click

        Dim Res As Int16

        ' Contingency mode is refused while delivery-note mode or manual-invoice mode is active on
        ' the main form. These checks run before the permission call, so a blocked request never
        ' reaches the web service and never asks for authorization.
        If Frm_Main.Chk_NotaEntrega.Checked Then
            FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de contigencia,modalidad de nota de entrega activa", "Información del Sistema")
            Exit Sub
        End If

        If Frm_Main.Chk_FactManual.Checked Then
            FrmMensaje_SoloAceptar.Show("No se puede activar la modalidad de contigencia,modalidad de factura manual activa", "Información del Sistema")
            Exit Sub
        End If

        Dim Acceso_Cierre_Eleccion As Boolean

        ' Contingency has its own permission key, separate from the collection and reprint keys.
        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_contingencia")

        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "GENERACONTIGENCIA"
                Frm_Autorizacion.lbl_Permiso.Text = "ACTIVAR FACT. CONTINGENCIA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "GENERACONTIGENCIA"
                Frm_Autorizacion.lbl_Permiso.Text = "ACTIVAR FACT. CONTINGENCIA"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
            ' Only users with direct permission see this confirmation; on the authorization path
            ' the approval itself takes its place. Only a return value of 1 continues, and any
            ' other value leaves the invoicing mode unchanged.
            Res = FrmMensaje_AceptarCancelar.Show("¿Desea autorizar la emisión de una factura contingencia?", "Información del Sistema", "Aceptar", "Cancelar")
            If Res <> 1 Then
                Exit Sub
            End If
        End If

        Autorizado = False

        ' Switches the main form into contingency invoicing: the checkbox is made visible and
        ' ticked, and TipoFacturacion is set to "CONTINGENCIA".
        Frm_Main.chk_factcont.Visible = True
        Frm_Main.chk_factcont.Checked = True
        Frm_Main.TipoFacturacion = "CONTINGENCIA"
        ' Close is followed by MyBase.Dispose, which releases this window's resources, so nothing
        ' may touch this form after these two calls.
        Close()
        MyBase.Dispose()

    End Sub

    Private Sub Btn_ReImprimir_Click(sender As Object, e As EventArgs) Handles Btn_reimprimir.Click

        Dim Acceso_Cierre_Eleccion As Boolean

        '**** Validar si el Usuario tiene Permiso de Hacer Reimpresiones tanto fiscales como no fiscales y tambien de Cotizaciones
        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_Reimprimir")

        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "REIMPRIMIR"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO DE REIMPRESION DE DOCUMENTOS"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "REIMPRIMIR"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO DE REIMPRESION DE DOCUMENTOS"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        ' Unlike most handlers, this one does not close the options window after the reprint form
        ' returns.
        Frm_Reimprimir.StartPosition = FormStartPosition.CenterScreen
        Frm_Reimprimir.ShowDialog()

    End Sub

    Private Sub Btn_CargaAnticipo_Click(sender As Object, e As EventArgs) Handles Btn_CargaAnticipo.Click

        Dim Acceso_Cierre_Eleccion As Boolean
        '**********************************************************************************************'

        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_Cargar_AnticipoCliente")

        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CARGAR ANTICIPO"
                Frm_Autorizacion.lbl_Permiso.Text = "ANTICIPO CLIENTE"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CARGAR ANTICIPO"
                Frm_Autorizacion.lbl_Permiso.Text = "ANTICIPO CLIENTE"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        ' The description includes the register name from ConfigCaja.NomCaja, so audit entries can
        ' be told apart by register.
        Dim DescripcionAuditoria As String = String.Format("Autorizo registro de anticipo de clientes en Caja: {0}", ConfigCaja.NomCaja)
        ' The audit entry is written after the gate is passed and before the advance form opens,
        ' so it records the approval even if the user then backs out of that form. Usuario is the
        ' operator and NombreAutorizado the approver; with direct permission the two are the same.
        CreateAuditoria(Usuario, "Opciones de Caja", DescripcionAuditoria, Date.Now(), "Anticipo de Clientes", NombreAutorizado)

        ' Only a form with no window yet is shown modally. If the advance form already exists it
        ' is just raised, and Close below then runs at once instead of after the form is
        ' dismissed.
        If Not Frm_CargarAnticipo.Created Then
            Frm_CargarAnticipo.StartPosition = FormStartPosition.CenterScreen
            Frm_CargarAnticipo.ShowDialog()
        Else
            Frm_CargarAnticipo.BringToFront()
        End If

        Close()
    End Sub

    Private Sub Btn_Cotizacion_Click(sender As Object, e As EventArgs) Handles Btn_cotizacion.Click

        Dim Acceso_Cierre_Eleccion As Boolean
        '**********************************************************************************************'

        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_Cotizacion")

        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "GENERAR COTIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "GENERAR COTIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "GENERAR COTIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "GENERAR COTIZACION"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        ' Auditing follows the same order as the customer advance handler: after the gate and
        ' before the target form opens.
        Dim DescripcionAuditoria As String = String.Format("Autorizo emisión de Cotización en Estación: {0}", ConfigCaja.NomCaja)
        CreateAuditoria(Usuario, "Opciones de Caja", DescripcionAuditoria, Date.Now(), "Cotizaciones", NombreAutorizado)

        If Not Frm_Cotizacion.Created Then
            Frm_Cotizacion.StartPosition = FormStartPosition.CenterScreen
            ' The price list code and name currently held in GCodListaPrecioActual and
            ' GListaPrecioActual are copied into the quotation form before it is shown, so it
            ' receives the price list in use at that moment.
            Frm_Cotizacion.GCodListaPrecioActual_FrmMain = GCodListaPrecioActual
            Frm_Cotizacion.GListaPrecioActual_FrmMain = GListaPrecioActual
            Frm_Cotizacion.ShowDialog()
        Else
            Frm_Cotizacion.BringToFront()
        End If

        ' Close followed by Dispose, as in the contingency handler.
        Close()
        MyBase.Dispose()
    End Sub

    Private Sub Btn_CargarCotizacion_Click(sender As Object, e As EventArgs) Handles Btn_CargarCotizacion.Click

        Dim Acceso_Cierre_Eleccion As Boolean
        '**********************************************************************************************'

        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_Recuperar_Cotizacion")

        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "RECUPERAR COTIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "RECUPERAR COTIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "RECUPERAR COTIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "RECUPERAR COTIZACION"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        Dim DescripcionAuditoria As String = String.Format("Autorizo carga de Factura basada en Cotización en Caja: {0}", ConfigCaja.NomCaja)
        ' This entry shares the "Cotizaciones" category with the quotation issuing handler; only
        ' the description text tells the two apart.
        CreateAuditoria(Usuario, "Opciones de Caja", DescripcionAuditoria, Date.Now(), "Cotizaciones", NombreAutorizado)

        If Not Frm_CargarCotizacion.Created Then
            Frm_CargarCotizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_CargarCotizacion.ShowDialog()
        Else
            Frm_CargarCotizacion.BringToFront()
        End If

        Close()
    End Sub


    Private Sub Btn_ArqueoX_Click(sender As Object, e As EventArgs) Handles btn_ArqueoX.Click

        Dim Acceso_Cierre_Eleccion As Boolean

        '******************** Validamos si tiene Permisos de Cerrar Caja *****************************************'
        '('La consulta al WS retornara valor True, si tiene acceso para cerrar caja, y retornara false si no tiene acceso a cerrar caja

        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_CerrarCaja_X")

        ' FRONT_CerrarCaja_X is a separate key from FRONT_CerrarCaja, which the Z close uses, so a
        ' user can be allowed the X count without being allowed the Z close.
        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CORTE X"
                Frm_Autorizacion.lbl_Permiso.Text = "ARQUEAR CAJA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                ' In this branch the caption and Caso are set before BringToFront, while some
                ' other handlers raise the form first; either way no dialog is awaited.
                Frm_Autorizacion.Caso = "CORTE X"
                Frm_Autorizacion.lbl_Permiso.Text = "ARQUEAR CAJA"
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False

        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        ' When cash closing is configured to run through the back office, the supervisor options
        ' window opens instead of the local X count. Otherwise Arqueo_o_Cierre is set to 1 before
        ' Frm_ArqueoCaja_X opens.
        If ConfigPOS.CierreCajaBackoffice Then
            Frm_OpcionesSupervisor.ShowDialog()
        Else
            Arqueo_o_Cierre = 1
            Frm_ArqueoCaja_X.ShowDialog()
        End If

    End Sub

    Private Sub Btn_Cortez_Click(sender As Object, e As EventArgs) Handles btn_cortez.Click

        Dim Acceso_Cierre_Eleccion As Boolean

        'Validamos si tiene Permisos de Cerrar Caja'
        'La consulta al WS retornara valor True, si tiene acceso para cerrar caja, y retornara false si no tiene acceso a cerrar caja

        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_CerrarCaja")

        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CORTE Z"
                Frm_Autorizacion.lbl_Permiso.Text = "CIERRE DE CAJA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.Caso = "CORTE Z"
                Frm_Autorizacion.lbl_Permiso.Text = "CIERRE DE CAJA"
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        Dim Resp As Integer
        ' In back-office closing mode, the Z report is printed here after a warning that it ends
        ' the day's operations and cannot be reversed. Imprimir_Z runs only on a response of 1,
        ' and the handler exits either way without opening a local counting form.
        If ConfigPOS.CierreCajaBackoffice Then

            Resp = FrmMensaje_AceptarCancelar.Show("Al continuar, se emitirá el Reporte Z de la impresora fiscal. Esta acción cerrará las operaciones del día y no podrá ser revertida. ¿Desea continuar?", "Información del Sistema", "Aceptar", "Cancelar")
            If Resp = 1 Then
                Imprimir_Z()
            End If
            Exit Sub
        Else
            ' Otherwise the local closing form is used, with Arqueo_o_Cierre set to 1 exactly as
            ' in the X count handler, but opening Frm_ArqueoCaja instead of the X form.
            Arqueo_o_Cierre = 1
            Frm_ArqueoCaja.ShowDialog()
        End If


    End Sub

    Private Sub Btn_PaseaBoveda_Click(sender As Object, e As EventArgs) Handles btn_paseaboveda.Click

        Dim Acceso_Cierre_Eleccion As Boolean

        ' Vault transfers use FRONT_PaseaBoveda, independent of the cash closing keys.
        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_PaseaBoveda")

        If Not Acceso_Cierre_Eleccion Then


            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "PASE A BOVEDA"
                Frm_Autorizacion.lbl_Permiso.Text = "PASE A BOVEDA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "PASE A BOVEDA"
                Frm_Autorizacion.lbl_Permiso.Text = "PASE A BOVEDA"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False

        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        ' As in the other audited handlers, the entry is written after the gate and before the
        ' vault transfer form opens, under the "Pase a Boveda" category.
        Dim DescripcionAuditoria As String = String.Format("Autorizo Pase a Boveda en Caja: {0}", ConfigCaja.NomCaja)
        CreateAuditoria(Usuario, "Opciones de Caja", DescripcionAuditoria, Date.Now(), "Pase a Boveda", NombreAutorizado)

        Frm_Pase_Boveda.StartPosition = FormStartPosition.CenterScreen
        ' The vault transfer form is shown modally and this options window stays open afterwards.
        Frm_Pase_Boveda.ShowDialog()

    End Sub

    '******************** Marchantes a los Cuales Vamos a Darle Acceso *****************************************'

    Private Sub Btn_Merchant_Click(sender As Object, e As EventArgs) Handles btn_merchant.Click

        Dim Acceso_Cierre_Eleccion As Boolean

        '**********************************************************************************************'

        'Validamos si tenemos permisos para acceder a las Opciones de Merchant
        If ConfigCaja.PasarelaPago Then
            ' The gateway type is compared in upper case, so "m" and "s" also match. Only "M" and
            ' "S" are handled. Any other type, or PasarelaPago being False, makes the button do
            ' nothing and shows no message.
            Select Case ConfigCaja.TipoPasarelaPago.ToUpper

                Case "M"
                    ' The Merchant and Sitef branches use separate permission keys and Caso
                    ' values, so access to one gateway's options does not grant the other.
                    Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_OpcionesMerchant")

                    If Not Acceso_Cierre_Eleccion Then

                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "OPCIONES MERCHANT"
                            Frm_Autorizacion.lbl_Permiso.Text = "OPCIONES MERCHANT"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "OPCIONES MERCHANT"
                            Frm_Autorizacion.lbl_Permiso.Text = "OPCIONES MERCHANT"
                            Frm_Autorizacion.TopMost = True
                        End If

                        If Autorizado = False Then
                            Exit Sub
                        End If

                        Autorizado = False
                    Else
                        NombreAutorizado = Usuario
                    End If

                    ' Neither gateway branch writes an audit record or closes this window; each
                    ' only opens or raises its options form.
                    Autorizado = False
                    ' Abrimos ventana Opciones Merchant
                    If Not Frm_OpcionesMerchant.Created Then
                        Frm_OpcionesMerchant.StartPosition = FormStartPosition.CenterScreen
                        Frm_OpcionesMerchant.ShowDialog()
                    Else
                        Frm_OpcionesMerchant.BringToFront()
                    End If

                Case "S"
                    Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_OpcionesSitef")

                    If Not Acceso_Cierre_Eleccion Then

                        Autorizado = False
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "OPCIONES SITEF"
                            Frm_Autorizacion.lbl_Permiso.Text = "MODULO OPCIONES SITEF"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "OPCIONES SITEF"
                            Frm_Autorizacion.lbl_Permiso.Text = "MODULO OPCIONES SITEF"
                            Frm_Autorizacion.TopMost = True
                        End If

                        If Autorizado = False Then
                            Exit Sub
                        End If

                        Autorizado = False
                    Else
                        NombreAutorizado = Usuario
                    End If

                    Autorizado = False
                    ' Abrimos ventana Opciones Sitef
                    If Not Frm_OpcionesSitef.Created Then
                        Frm_OpcionesSitef.StartPosition = FormStartPosition.CenterScreen
                        Frm_OpcionesSitef.ShowDialog()
                    Else
                        Frm_OpcionesSitef.BringToFront()
                    End If
            End Select

        End If

    End Sub

    Private Sub Btn_ReImpresionDespacho_Click(sender As Object, e As EventArgs) Handles Btn_ReimpresionDespacho.Click
        ' This button has no permission check and no authorization step, so the dispatch reprint
        ' form opens for any user who can reach this window.
        Frm_Reimprimir_despacho.ShowDialog()
    End Sub

    Private Sub Btn_Fidelizacion_Click(sender As Object, e As EventArgs) Handles Btn_Fidelizacion.Click
        Dim Acceso_Cierre_Eleccion As Boolean

        ''  Validamos si tenemos permisos para acceder a las Opciones de Fidelizacion
        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_Fidelizacion")

        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "FIDELIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "FIDELIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "FIDELIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "FIDELIZACION"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        Autorizado = False

        Dim DescripcionAuditoria As String = String.Format("Autorizo descuento por fidelidad en Caja: {0}", ConfigCaja.NomCaja)
        ' The audit entry is written before the loyalty form opens, under the "Fidelización"
        ' category, and records NombreAutorizado as the approver.
        CreateAuditoria(Usuario, "Opciones de Caja", DescripcionAuditoria, Date.Now(), "Fidelización", NombreAutorizado)

        Frm_OpcionesFidelizacion.StartPosition = FormStartPosition.CenterScreen
        ' The loyalty form is modal and this window is not closed afterwards.
        Frm_OpcionesFidelizacion.ShowDialog()
    End Sub

    '******************** Reimpresion del recibo de cobro *****************************************
    Private Sub Btn_ReImprimirReciboCobro_Click(sender As Object, e As EventArgs) Handles Btn_ReimprimirReciboCobro.Click
        Dim Acceso_Cierre_Eleccion As Boolean

        '**** Validar si el Usuario tiene Permiso de Hacer Reimpresiones del recibo de cobro.
        Acceso_Cierre_Eleccion = Ws.HasAccessFRONT(Usuario, "FRONT_Reimprimir")

        ' Uses the same FRONT_Reimprimir key and the same Caso "REIMPRIMIR" as the document
        ' reprint button, with only a different caption, so one permission governs both reprint
        ' paths.
        If Not Acceso_Cierre_Eleccion Then

            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "REIMPRIMIR"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO REIMPRESION DE RECIBO DE COBRO"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "REIMPRIMIR"
                Frm_Autorizacion.lbl_Permiso.Text = "MODULO REIMPRESION DE RECIBO DE COBRO"
                Frm_Autorizacion.TopMost = True
            End If

            If Autorizado = False Then
                Exit Sub
            End If

            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        ' As in every gated handler, the flag is cleared before the target form opens, so nothing
        ' that runs inside the receipt reprint form sees a True left over from this handler.
        Autorizado = False

        Frm_ReimprimirReciboCobro.StartPosition = FormStartPosition.CenterScreen
        ' No audit record is written for receipt reprints, and this window stays open once the
        ' reprint form returns.
        Frm_ReimprimirReciboCobro.ShowDialog()
    End Sub
End Class
