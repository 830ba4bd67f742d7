' Offers a loyal customer two redemption paths, a points discount and cashback, reachable by
' button or by F2 and F3, with Escape closing the form. The discount path checks the customer data
' in Frm_Main and the DatosFidelizacion tables in order, stops at the first failed check with a
' message, then opens Frm_DescuentoFidelizacion with Caso "1". The cashback path asks Ws whether
' Usuario has access and, if not, depends on Frm_Autorizacion and the shared Autorizado flag.
' Either path hides this form while the next dialog runs, then closes and disposes it.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_OpcionesFidelizacion

    ''' <summary>
    ''' Shortcuts call PerformClick so they pass through the same checks as the buttons.
    ''' </summary>
    Private Sub Frm_OpcionesFidelizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Descuento.PerformClick()
            Case Keys.F3
                Btn_CashBack.PerformClick()

            Case Keys.Escape
                Close()
        End Select
    End Sub

    Private Sub Frm_OpcionesFidelizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub Btn_Descuento_Click(sender As Object, e As EventArgs) Handles Btn_Descuento.Click

        ' Table and row counts are checked before any Rows(0) access, because indexing an empty
        ' DataSet or table would throw.
        If Frm_Main.DatosCliente.Tables.Count <= 0 Then
            FrmMensaje_SoloAceptar.Show("No se ha encontrado informacion de cliente, ingrese un cliente y vuelva a intentar", "Información del Sistema")
            Return
        End If

        If Frm_Main.DatosCliente.Tables(0).Rows.Count <= 0 Then
            FrmMensaje_SoloAceptar.Show("No se ha encontrado informacion de cliente, ingrese un cliente y vuelva a intentar", "Información del Sistema")
            Return
        End If

        If Not CBool(Frm_Main.DatosCliente.Tables(0).Rows(0)("Fidelizacion")) Then
            FrmMensaje_SoloAceptar.Show("El cliente No se encuentra fidelizado", "Información del Sistema")
            Return
        End If

        If DatosFidelizacion.Tables.Count <= 0 Then
            FrmMensaje_SoloAceptar.Show("No se encontraron datos del tipo de fidelizacion asociado al cliente", "Información del Sistema")
            Return
        End If

        If DatosFidelizacion.Tables(0).Rows.Count <= 0 Then
            FrmMensaje_SoloAceptar.Show("No se encontraron datos del tipo de fidelizacion asociado al cliente", "Información del Sistema")
            Return
        End If

        ' Both flags of the loyalty type must be true, and OrElse stops at the first false one.
        If Not CBool(DatosFidelizacion.Tables(0).Rows(0)("PuntosFidelidad")) OrElse Not CBool(DatosFidelizacion.Tables(0).Rows(0)("CanjePtosPorDescuentoAdicional")) Then
            FrmMensaje_SoloAceptar.Show("Opcion no disponible para el cliente", "Información del Sistema")
            Return
        End If

        ' Not applies after the comparison, so zero or negative points stop here.
        If Not Frm_Main.DatosCliente.Tables(0).Rows(0)("PtosAcumulados") > 0 Then
            FrmMensaje_SoloAceptar.Show("El cliente No posee puntos acumulados", "Información del Sistema")
            Return
        End If

        ' Example: 50 points against a minimum of 100 gives 50 < 100, so the message shows the
        ' minimum as 100.00.
        If Frm_Main.DatosCliente.Tables(0).Rows(0)("PtosAcumulados") < DatosFidelizacion.Tables(0).Rows(0)("MinPtosParaCaje") Then
            FrmMensaje_SoloAceptar.Show($"Puntos acumulados insuficente, minimo de puntos para canje {FormatNumber(DatosFidelizacion.Tables(0).Rows(0)("MinPtosParaCaje"), 2)}", "Información del Sistema")
            Return
        End If

        ' The form is hidden rather than closed so the modal dialog runs first, and it is closed
        ' and disposed only after that dialog returns.
        Me.Hide()
        Frm_DescuentoFidelizacion.Caso = "1"
        Frm_DescuentoFidelizacion.StartPosition = FormStartPosition.CenterScreen
        Frm_DescuentoFidelizacion.ShowDialog()
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Btn_CashBack_Click(sender As Object, e As EventArgs) Handles Btn_CashBack.Click

        Dim acceso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CashBackFidelizacion")

        If Not acceso Then
            Autorizado = False
            ' If no instance has been created yet, the authorization dialog opens modally.
            ' Otherwise the existing one is brought forward and is not waited for.
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CASHBACK FIDELIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CASHBACK FIDELIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CASHBACK FIDELIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CASHBACK FIDELIZACION"
                Frm_Autorizacion.TopMost = True
            End If
            ' Autorizado is read after the dialog, and any value other than True ends the cashback
            ' path.
            If Autorizado = False Then
                Return
            End If
            Autorizado = False
        Else
            NombreAutorizado = Usuario
        End If

        ' The flag is cleared on every path, so a later check starts unauthorized.
        Autorizado = False

        Me.Hide()
        Frm_ClienteCashBackFidelizacion.StartPosition = FormStartPosition.CenterScreen
        Frm_ClienteCashBackFidelizacion.ShowDialog()
        Me.Close()
        Me.Dispose()

    End Sub
End Class
