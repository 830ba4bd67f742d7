' Handles the payment-method buttons of the cashback form. One shared click handler resets the
' amounts when the method changes and checks that the method is assigned to the register in
' DatosFormaPago. When the user lacks the matching front permission, it asks for authorization
' through Frm_Autorizacion. It then enables the right inputs and opens the follow-up dialog for
' the method: the OM change screen, a Sitef or InstaPago gateway chosen by
' ConfigCaja.TipoPasarelaPago, or the generic Frm_FormasPago. DeseleccionarBtnsFPago runs before
' each case checks its own button, and the shared fields UltLbfp_Seleccionada, Autorizado,
' RifTrasnferencia and TelefonoTrasnferencia carry state between clicks.
Imports DevComponents.DotNetBar.Controls

Partial Public Class Frm_CashBackFidelizacion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves five buttons and branches on the button's Text, so each Case string below
    ''' must match a button caption exactly, accents included, or no case runs after the buttons are
    ''' unchecked.
    ''' </summary>
    Private Sub Btn_Efectivo_Click(sender As Object, e As EventArgs) Handles Btn_Efectivo.Click, Btn_EfectivoOM.Click, Btn_Transferencia.Click, Btn_TransferenciaOM.Click, Btn_PagoMovil.Click

        ' The transaction number and both amounts are cleared only when the clicked method differs
        ' from the last one. Clicking the same button again keeps what was typed; switching from
        ' Efectivo to Transferencia resets both amounts to zero with two decimals.
        If Not UltLbfp_Seleccionada = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text Then
            Txt_NroTransaccion.Text = ""
            Txt_MontoBs.Text = FormatNumber(0, 2)
            Txt_MontoUsd.Text = FormatNumber(0, 2)
            UltLbfp_Seleccionada = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
        End If

        ' The label is updated before the assignment check, so it shows the clicked method even
        ' when the check below rejects it.
        Lbl_FormaPago.Text = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
        lblfp.Text = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
        ' The transfer RIF and phone are dropped on every click so that data captured for an
        ' earlier method is not reused.
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""

        'Primero validamos que esa forma de pago este asignada
        Dim ExisteFP As Integer = 0
        ' Counts rows in the first table whose TipoFPago equals the button caption. For example,
        ' if the table holds only Efectivo and Transferencia rows, clicking Pago móvil leaves
        ' ExisteFP at 0 and the handler stops. Because DeseleccionarBtnsFPago has not run yet, the
        ' previously checked button stays checked.
        For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
            If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago") = Lbl_FormaPago.Text Then ExisteFP += 1
        Next
        If ExisteFP = 0 Then
            FrmMensaje_SoloAceptar.Show("La forma de pago seleccionada no esta asignada a la caja, por favor verifique", "Información del Sistema")
            ' KeyPreview is turned back on before each early exit so the form's own key handling
            ' works again.
            KeyPreview = True
            Exit Sub
        End If

        ' The button's Tag becomes the form's Posicion before any case runs, even if authorization
        ' later fails.
        Me.Posicion = CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Tag
        ' Every button is unchecked first, so only the case below that succeeds leaves a button
        ' checked.
        DeseleccionarBtnsFPago()
        Select Case CType(sender, KLK_ComponentesVisuales.Buttons.RJButton).Text
            Case "Efectivo"
                Btn_Efectivo.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                Btn_Banco.Enabled = False
                Lbl_Banco.Text = "-"
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()
            Case "Efectivo OM"
                ' Authorization pattern shared by the OM, transfer and mobile-payment cases.
                ' Autorizado is cleared and the authorization dialog is configured with the
                ' permission name. The dialog is modal only when it is not yet created. When it
                ' already exists, it is reconfigured and brought to front without waiting, so the
                ' check below reads Autorizado as cleared here.
                If Not Ws.HasAccessFRONT(Usuario, "FRONT_Reintegro_EfectivoOM") Then
                    Autorizado = False
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR EFECTIVO OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_EfectivoOM"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR EFECTIVO OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_EfectivoOM"
                        Frm_Autorizacion.TopMost = True
                    End If
                    ' If authorization is denied, the button is unchecked and the click ends. If
                    ' it is granted, Autorizado is reset so the next click needs authorization
                    ' again.
                    If Not Autorizado Then
                        Btn_EfectivoOM.Checked = False
                        KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                Btn_EfectivoOM.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                Btn_Banco.Enabled = False
                ' The OM cash dialog opens modally. Focus returns to the bolivar amount whether
                ' the dialog was opened here or was already open.
                If Not Frm_CashBackFidelEfectivoOM.Created Then
                    Frm_CashBackFidelEfectivoOM.StartPosition = FormStartPosition.CenterScreen
                    Frm_CashBackFidelEfectivoOM.ShowDialog()
                    Txt_MontoBs.Focus()
                Else
                    Frm_CashBackFidelEfectivoOM.BringToFront()
                    Txt_MontoBs.Focus()
                End If
            Case "Transferencia"
                If Not Ws.HasAccessFRONT(Usuario, "FRONT_Reintegro_Transferencia") Then
                    Autorizado = False
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR TRANSFERENCIA"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_Transferencia"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR TRANSFERENCIA"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_Transferencia"
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Not Autorizado Then
                        Btn_Transferencia.Checked = False
                        KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                Btn_Transferencia.Checked = True
                ' Transferencia is the only case here that enables the transaction-number box; the
                ' transfer date label stays hidden.
                lbl_fechatransf.Visible = False
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = True
                Btn_Banco.Enabled = False
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()
                If ConfigCaja.PasarelaPago AndAlso (stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos) Then
                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                        Case "M"
                            'No hace nada por que el Sitef esta embebido en el pago movil 
                        Case "S"
                            If Not Frm_VueltoTransferenciaSitef.Created Then
                                Frm_VueltoTransferenciaSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_VueltoTransferenciaSitef.Caso = "6"
                                ' The gateway dialog receives Caso "6" as a string, the numeric
                                ' part of the document label, and a copy of DatosCliente, so its
                                ' edits do not touch the form's data.
                                Frm_VueltoTransferenciaSitef.NumDocumento = ExtraerDigitosNumericos(Lbl_NumDoc.Text)
                                Frm_VueltoTransferenciaSitef.DatosCliente = DatosCliente.Copy
                                Frm_VueltoTransferenciaSitef.ShowDialog()
                            Else
                                Frm_VueltoTransferenciaSitef.BringToFront()
                            End If
                        Case "I"
                            If Not Frm_VueltoTransferenciaInstaPago.Created Then
                                Frm_VueltoTransferenciaInstaPago.StartPosition = FormStartPosition.CenterScreen
                                Frm_VueltoTransferenciaInstaPago.Caso = "6"
                                Frm_VueltoTransferenciaInstaPago.NumDocumento = ExtraerDigitosNumericos(Lbl_NumDoc.Text)
                                Frm_VueltoTransferenciaInstaPago.DatosCliente = DatosCliente.Copy
                                Frm_VueltoTransferenciaInstaPago.ShowDialog()
                            Else
                                Frm_VueltoTransferenciaInstaPago.BringToFront()
                            End If
                    End Select
                Else
                    ' Without a gateway, the generic payment dialog is used with Caso 6 as a
                    ' number. It is modal only when it is not already created.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 6
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 6
                        Frm_FormasPago.BringToFront()
                    End If
                End If
            Case "Transferencia OM"
                If Not Ws.HasAccessFRONT(Usuario, "FRONT_Reintegro_TransferenciaOM") Then
                    Autorizado = False
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR TRANSFERENCIA OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_TransferenciaOM"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR TRANSFERENCIA OM"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_TransferenciaOM"
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Not Autorizado Then
                        Btn_TransferenciaOM.Checked = False
                        KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                Btn_TransferenciaOM.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                Txt_NroTransaccion.Enabled = False
                Btn_Banco.Enabled = False
                Lbl_Banco.Text = "-"
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()
                ' The OM transfer dialog gets Caso "6" on both paths. It is shown modally only
                ' when it is not created yet.
                If Not Frm_VueltoTransferenciaOM.Created Then
                    Frm_VueltoTransferenciaOM.Caso = "6"
                    Frm_VueltoTransferenciaOM.StartPosition = FormStartPosition.CenterScreen
                    Frm_VueltoTransferenciaOM.ShowDialog()
                    Txt_MontoBs.Focus()
                Else
                    Frm_VueltoTransferenciaOM.Caso = "6"
                    Frm_VueltoTransferenciaOM.BringToFront()
                    Txt_MontoBs.Focus()
                End If
                Txt_MontoBs.Focus()
                ' DeseleccionarBtnsFPago runs again after the dialog, so this case ends with every
                ' payment button unchecked and the transaction number disabled, unlike the other
                ' cases.
                DeseleccionarBtnsFPago()
            Case "Pago móvil"
                If Not Ws.HasAccessFRONT(Usuario, "FRONT_Reintegro_Pago_móvil") Then
                    Autorizado = False
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR PAGO MOVIL"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_Pago_móvil"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "APLICAR FORMA DE PAGO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR REINTEGRO POR PAGO MOVIL"
                        Frm_Autorizacion.PermisoSolicitado = "FRONT_Reintegro_Pago_móvil"
                        Frm_Autorizacion.TopMost = True
                    End If
                    If Not Autorizado Then
                        Btn_PagoMovil.Checked = False
                        KeyPreview = True
                        Exit Sub
                    Else
                        Autorizado = False
                    End If
                End If
                Btn_PagoMovil.Checked = True
                Txt_MontoBs.Enabled = True
                Txt_MontoUsd.Enabled = True
                ' The mobile-payment gateway check also accepts a connected merchant
                ' (ms.MerchantConectado). This is the same condition that DeseleccionarBtnsFPago
                ' stores in ValidarPogoPorPasarelaDePago.
                If ConfigCaja.PasarelaPago AndAlso ((ms.MerchantConectado OrElse stf.ManejaSitef) OrElse InstPgo.ManejaInstaPagos) Then
                    Select Case ConfigCaja.TipoPasarelaPago.ToUpper
                        ' For type M no dialog opens. The transaction number and bank button stay
                        ' disabled, and the bank label is reset, so only the amounts are typed
                        ' here.
                        Case "M"
                            'No hace nada por que el pago movil esta embebido 
                            Txt_NroTransaccion.Enabled = False
                            Btn_Banco.Enabled = False
                            Lbl_Banco.Text = "-"
                            Txt_MontoBs.Focus()
                            Txt_MontoBs.SelectAll()
                        Case "S"
                            ' The Sitef and InstaPago mobile-payment dialogs receive the same
                            ' Caso, document digits and customer copy as the transfer ones. If the
                            ' type letter is none of M, S or I, nothing opens and the transaction
                            ' number keeps the state DeseleccionarBtnsFPago left.
                            If Not Frm_VueltoPagoMovilSitef.Created Then
                                Frm_VueltoPagoMovilSitef.StartPosition = FormStartPosition.CenterScreen
                                Frm_VueltoPagoMovilSitef.Caso = "6"
                                Frm_VueltoPagoMovilSitef.NumDocumento = ExtraerDigitosNumericos(Lbl_NumDoc.Text)
                                Frm_VueltoPagoMovilSitef.DatosCliente = DatosCliente.Copy
                                Frm_VueltoPagoMovilSitef.ShowDialog()
                            Else
                                Frm_VueltoPagoMovilSitef.BringToFront()
                            End If
                        Case "I"
                            If Not Frm_VueltoPagoMovilInstaPago.Created Then
                                Frm_VueltoPagoMovilInstaPago.StartPosition = FormStartPosition.CenterScreen
                                Frm_VueltoPagoMovilInstaPago.Caso = "6"
                                Frm_VueltoPagoMovilInstaPago.NumDocumento = ExtraerDigitosNumericos(Lbl_NumDoc.Text)
                                Frm_VueltoPagoMovilInstaPago.DatosCliente = DatosCliente.Copy
                                Frm_VueltoPagoMovilInstaPago.ShowDialog()
                            Else
                                Frm_VueltoPagoMovilInstaPago.BringToFront()
                            End If
                    End Select
                Else
                    ' Without a gateway, mobile payment falls back to the generic payment dialog
                    ' with Caso 6, like Transferencia.
                    If Not Frm_FormasPago.Created Then
                        Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 6
                        Frm_FormasPago.ShowDialog()
                    Else
                        Frm_FormasPago.TopMost = True
                        Frm_FormasPago.Caso = 6
                        Frm_FormasPago.BringToFront()
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Resets the payment-method selection. It unchecks only RJButton controls placed directly in
    ''' Panel_FormaPago, disables the transaction number and transfer date, and clears the transfer
    ''' RIF and phone.
    ''' </summary>
    Sub DeseleccionarBtnsFPago()
        Dim Botones = Panel_FormaPago.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)
        For Each boton As KLK_ComponentesVisuales.Buttons.RJButton In Botones
            boton.Checked = False
        Next
        Txt_NroTransaccion.Enabled = False
        lbl_fechatransf.Visible = False
        FechaTransferencia.Enabled = False
        FechaTransferencia.Visible = False
        RifTrasnferencia = ""
        TelefonoTrasnferencia = ""
        ' Recomputes from current configuration whether payments must go through a gateway. Mobile
        ' payment uses the same three-way condition, so the two must be kept in step.
        ValidarPogoPorPasarelaDePago = ConfigCaja.PasarelaPago AndAlso ((ms.MerchantConectado OrElse stf.ManejaSitef) OrElse InstPgo.ManejaInstaPagos)
    End Sub

    ''' <summary>
    ''' Opens the bank picker with Caso 6. It is modal only when not yet created; otherwise it is
    ''' just raised, and the click returns at once.
    ''' </summary>
    Private Sub Btn_Banco_Click(sender As Object, e As EventArgs) Handles Btn_Banco.Click
        If Not Frm_Bancos.Created Then
            Frm_Bancos.StartPosition = FormStartPosition.CenterScreen
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 6
            Frm_Bancos.ShowDialog()
        Else
            Frm_Bancos.TopMost = True
            Frm_Bancos.Caso = 6
            Frm_Bancos.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The cash denomination calculator opens only when Efectivo is checked and the POS interface
    ''' setting enables it. If the calculator already exists, the click does nothing.
    ''' </summary>
    Private Sub Lbl_TextoEfectivoBs_Click(sender As Object, e As EventArgs) Handles Lbl_TextoEfectivoBs.Click
        If Btn_Efectivo.Checked = True Then

            If ConfigPOS.Interfaces.CalculadorDenomEfectivo = True Then
                If Not Frm_DenominacionesEfectivo.Created Then
                    Frm_DenominacionesEfectivo.StartPosition = FormStartPosition.CenterScreen
                    Frm_DenominacionesEfectivo.TopMost = True
                    Frm_DenominacionesEfectivo.Caso = 6
                    Frm_DenominacionesEfectivo.ShowDialog()
                End If
            End If

        End If

    End Sub
End Class
