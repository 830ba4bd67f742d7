' Handles three events of the customer form. The address book button writes the form's fiscal data
' into the customer's address DataSet, then opens the address dialog on that same DataSet. The
' credit checkbox is gated by a permission check. Without that permission, a supervisor
' authorization dialog is needed, and its result is read from the shared Autorizado flag. The
' reference combo shows a free-text box only for the "Otro" choice.
Partial Public Class Frm_Clientes
    Inherits System.Windows.Forms.Form

    Private Sub Btn_LibretaDirecciones_Click(sender As Object, e As EventArgs) Handles Btn_LibretaDirecciones.Click
        ' Only the first FISCAL row is updated. When none exists, a full row is built in which
        ' every column the form lacks gets an empty string or zero.
        Dim row = DatosDireccionesCliente.Tables(0).AsEnumerable().Where(Function(r) r.Field(Of String)("CodDireccion") = "FISCAL").ToArray()

        If row.Length > 0 Then
            ' The prefix is not trimmed but the number is, so prefix "J" and number " 123 " give
            ' "J-123".
            row.First()("Rif") = $"{Txt_Prefijo.Text}-{Trim(Txt_Rif.Text)}"
            row.First()("Nombre") = Trim(Txt_Nombre.Text)
            row.First()("Direccion") = Trim(Txt_Direccion.Text)
            row.First()("Telefono1") = Trim(Txt_Telefono.Text)
            row.First()("Telefono2") = Trim(Txt_TelefonoLocal.Text)
            row.First()("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
            row.First()("FechaModificado") = DateTime.Now
        Else
            ' The new row's CodCliente is the same prefix-number string, not CodigoCliente.
            Dim newRow = DatosDireccionesCliente.Tables(0).NewRow()

            newRow("CodCliente") = $"{Txt_Prefijo.Text}-{Trim(Txt_Rif.Text)}"
            newRow("CodDireccion") = "FISCAL"
            newRow("Rif") = $"{Txt_Prefijo.Text}-{Trim(Txt_Rif.Text)}"
            newRow("Nombre") = Trim(Txt_Nombre.Text)
            newRow("Direccion") = Trim(Txt_Direccion.Text)
            newRow("Pais") = ""
            newRow("Estado") = ""
            newRow("Ciudad") = ""
            newRow("Longitud") = 0
            newRow("Latitud") = 0
            newRow("CodigoPostal") = ""
            newRow("CodigoLocalizacion") = ""
            newRow("Territorio") = ""
            newRow("CodSunagro") = ""
            newRow("PersonaContacto") = ""
            newRow("Telefono1") = Trim(Txt_Telefono.Text)
            newRow("Telefono2") = Trim(Txt_TelefonoLocal.Text)
            newRow("Telefono3") = ""
            newRow("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
            newRow("FechaModificado") = DateTime.Now
            newRow("FechaCreacion") = DateTime.Now

            DatosDireccionesCliente.Tables(0).Rows.Add(newRow)
        End If

        ' The dialog gets the same DataSet reference, so it sees the fiscal row written above.
        Frm_ClienteDirecciones.StartPosition = FormStartPosition.CenterScreen
        Frm_ClienteDirecciones.CodCliente = CodigoCliente
        Frm_ClienteDirecciones.DatosDireccionesCliente = DatosDireccionesCliente
        Frm_ClienteDirecciones.TopMost = True
        Frm_ClienteDirecciones.ShowDialog()
    End Sub

    Private Sub Chk_ClienteACredito_Click(sender As Object, e As EventArgs) Handles Chk_VentasaCredito.Click
        ' If the user has this permission, authorization is skipped and the fields are updated
        ' directly.
        Dim Aut As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambioClienteACredito")

        If Aut = False Then
            Autorizado = False
            ' Only a newly created authorization form is shown modally. An existing one is only
            ' brought forward, and the code does not wait for it.
            If Not Frm_Autorizacion.Created Then
                With Frm_Autorizacion
                    .StartPosition = FormStartPosition.CenterScreen
                    .Caso = "CAMBIAR CLIENTE A CREDITO"
                    .lbl_Permiso.Text = "CAMBIAR CLIENTE A CREDITO"
                    .ShowDialog()
                    .TopMost = True
                End With
            Else
                With Frm_Autorizacion
                    .StartPosition = FormStartPosition.CenterScreen
                    .BringToFront()
                    .Caso = "CAMBIAR CLIENTE A CREDITO"
                    .lbl_Permiso.Text = "CAMBIAR CLIENTE A CREDITO"
                    .TopMost = True
                End With
            End If

            ' By the time Click fires, Checked has already toggled, so flipping it back restores
            ' the state from before the click.
            If Autorizado = False Then
                If Chk_VentasaCredito.Checked = True Then
                    Chk_VentasaCredito.Checked = False
                Else
                    Chk_VentasaCredito.Checked = True
                End If
                Exit Sub
            Else
                ' The flag is reset so each later change needs a new authorization.
                Autorizado = False
            End If
        End If

        ' Checking the box unlocks the credit fields. Unchecking it locks them and resets days to
        ' 0 and the limit to zero with two decimals, for example "0.00".
        If Chk_VentasaCredito.Checked = True Then
            Txt_DiasCredito.Enabled = True
            Txt_LimiteCredito.Enabled = True

            Txt_DiasCredito.ReadOnly = False
            Txt_LimiteCredito.ReadOnly = False
        Else
            Txt_DiasCredito.Enabled = False
            Txt_LimiteCredito.Enabled = False

            Txt_DiasCredito.Text = 0
            Txt_LimiteCredito.Text = FormatNumber(0, 2)

            Txt_DiasCredito.ReadOnly = True
            Txt_LimiteCredito.ReadOnly = True
        End If
    End Sub

    Private Sub Cbo_ReferenciaCiente_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_ReferenciaCiente.SelectedIndexChanged
        ' Only the exact text "Otro" shows the box. Any other choice hides it and clears it, so
        ' earlier text is not kept.
        If Cbo_ReferenciaCiente.Text = "Otro" Then
            Txt_OtraReferencia.Visible = True
            Txt_OtraReferencia.Focus()
        Else
            Txt_OtraReferencia.Visible = False
            Txt_OtraReferencia.Clear()
        End If
    End Sub

End Class
