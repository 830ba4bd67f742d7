' Loads one client, looked up by code through the web service Ws, into the controls of the client
' form. BuscarCliente reads the first row of the first returned table and copies each column into
' its control, putting a blank, zero, today's date or a configured default where the column is
' null. It also fills the form-level fields DatosCliente, ClienteVentaCredito, LimiteCredito and
' DiasCredito, which other parts of the form can read. It then replaces DatosRetencionesCliente
' and DatosDireccionesCliente with fresh service results, whether or not a client row was found.
Imports System.Windows.Forms
Imports EVSAZA.Globales
Imports Newtonsoft.Json


Partial Public Class Frm_Clientes
    Inherits System.Windows.Forms.Form

    Public Sub BuscarCliente(Codigo As String)

        ' The code is trimmed before the query, so " V123 " and "V123" look up the same client;
        ' DatosCliente is overwritten on every call.
        DatosCliente = Ws.GetClienteSelectRif(Trim(Codigo))

        ' When no table or no row comes back, no control is touched, so the form keeps whatever
        ' the previous client left in it.
        If DatosCliente.Tables.Count > 0 Then
            If DatosCliente.Tables(0).Rows.Count > 0 Then
                ' ArrayRif is declared outside both RIF blocks so the prefix block below can reuse
                ' the split; both blocks test the same null condition, so the prefix is only read
                ' after the split has run.
                Dim ArrayRif As String()
                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RifCliente")) Then
                    Txt_Rif.Text = ""
                    ' The RIF box can only be edited when the client has no RIF stored; a stored
                    ' RIF is shown locked.
                    Txt_Rif.Enabled = True
                Else
                    Txt_Rif.Enabled = False
                    ' The stored RIF is split on hyphens. Part 0 becomes the prefix and part 1 the
                    ' number, so "J-12345678-9" shows "J" and "12345678" and drops the last part.
                    ' A value without a hyphen has no part 1, so the number is left blank and the
                    ' prefix shows the whole value.
                    ArrayRif = DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString.Split("-")
                    Txt_Rif.Text = If(ArrayRif.Length > 1, ArrayRif(1).ToString(), "")

                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RifCliente")) Then
                    Txt_Prefijo.Text = ""
                Else
                    Txt_Prefijo.Text = ArrayRif(0).ToString()

                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NomCliente")) Then
                    Txt_Nombre.Text = ""
                Else
                    Txt_Nombre.Text = DatosCliente.Tables(0).Rows(0).Item("NomCliente")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono")) Then
                    Txt_Telefono.Text = ""
                Else
                    Txt_Telefono.Text = DatosCliente.Tables(0).Rows(0).Item("Telefono")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Telefono1")) Then
                    Txt_TelefonoLocal.Text = ""
                Else
                    Txt_TelefonoLocal.Text = DatosCliente.Tables(0).Rows(0).Item("Telefono1")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CorreoElectronico")) Then
                    Txt_Correo.Text = ""
                Else
                    Txt_Correo.Text = DatosCliente.Tables(0).Rows(0).Item("CorreoElectronico")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Direccion")) Then
                    Txt_Direccion.Text = ""
                Else
                    Txt_Direccion.Text = DatosCliente.Tables(0).Rows(0).Item("Direccion")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Agente")) Then
                    Chk_AgenteRetencionIVA.Checked = False
                Else
                    ' UCase makes the test case-insensitive, so "si", "Si" and "SI" all check the
                    ' box, and any other text, such as "NO" or an empty string, clears it.
                    Select Case UCase(DatosCliente.Tables(0).Rows(0).Item("Agente"))
                        Case "SI"
                            Chk_AgenteRetencionIVA.Checked = True
                        Case Else
                            Chk_AgenteRetencionIVA.Checked = False
                    End Select
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("tasa")) Then
                    ' FormatNumber with 2 decimals renders per the current culture, so a rate of
                    ' 75 shows as "75.00" in an invariant-style culture.
                    Txt_PorcRetencionIVA.Text = FormatNumber(0, 2)
                Else
                    Txt_PorcRetencionIVA.Text = FormatNumber(DatosCliente.Tables(0).Rows(0).Item("tasa"), 2)
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("codigoret")) Then
                    Txt_CodigoRetencionIVA.Text = ""
                Else
                    Txt_CodigoRetencionIVA.Text = DatosCliente.Tables(0).Rows(0).Item("codigoret")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreRetencion")) Then
                    Txt_NombreRetencionIVA.Text = ""
                Else
                    Txt_NombreRetencionIVA.Text = DatosCliente.Tables(0).Rows(0).Item("NombreRetencion")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Facebook")) Then
                    Txt_Facebook.Text = ""
                Else
                    Txt_Facebook.Text = DatosCliente.Tables(0).Rows(0).Item("Facebook")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Twitter")) Then
                    Txt_Twitter.Text = ""
                Else
                    Txt_Twitter.Text = DatosCliente.Tables(0).Rows(0).Item("Twitter")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Instagram")) Then
                    Txt_Instagram.Text = ""
                Else
                    Txt_Instagram.Text = DatosCliente.Tables(0).Rows(0).Item("Instagram")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("VentasACredito")) Then
                    ClienteVentaCredito = False
                    Chk_VentasaCredito.Checked = False
                Else
                    ' The flag takes the raw column value, while the checkbox gets the two-decimal
                    ' text, which Visual Basic converts back to Boolean; a value of 1 becomes
                    ' "1.00" and checks the box, and 0 clears it.
                    ClienteVentaCredito = DatosCliente.Tables(0).Rows(0).Item("VentasACredito")
                    Chk_VentasaCredito.Checked = FormatNumber(DatosCliente.Tables(0).Rows(0).Item("VentasACredito"), 2)
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("LimiteCredito")) Then
                    LimiteCredito = 0
                    Txt_LimiteCredito.Text = FormatNumber(0, 2)
                Else
                    ' LimiteCredito holds the unformatted amount for later use, while the text box
                    ' shows the two-decimal version, e.g. 1500 as "1,500.00" with comma grouping.
                    LimiteCredito = DatosCliente.Tables(0).Rows(0).Item("LimiteCredito")
                    Txt_LimiteCredito.Text = FormatNumber(DatosCliente.Tables(0).Rows(0).Item("LimiteCredito"), 2)
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("DiasCredito")) Then
                    DiasCredito = 0
                    Txt_DiasCredito.Text = 0
                Else
                    ' Zero decimals rounds the days to a whole number, e.g. 30.4 becomes 30, for
                    ' both the field and the box.
                    DiasCredito = FormatNumber(DatosCliente.Tables(0).Rows(0).Item("DiasCredito"), 0)
                    Txt_DiasCredito.Text = FormatNumber(DatosCliente.Tables(0).Rows(0).Item("DiasCredito"), 0)
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")) Then
                    ' A client with no price list gets the point-of-sale default code and name
                    ' from ConfigPOS instead of a blank.
                    Txt_CodListaPrecio.Text = ConfigPOS.ListaPrecio.CodListaPrecioSap
                Else
                    Txt_CodListaPrecio.Text = DatosCliente.Tables(0).Rows(0).Item("ListaPrecio")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")) Then
                    Txt_DescListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap
                Else
                    Txt_DescListaPrecios.Text = DatosCliente.Tables(0).Rows(0).Item("NombreListaPrecio")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("TipoCliente")) Then
                    Txt_CodTipoCliente.Text = ""
                    Txt_DescTipoCliente.Text = ""
                Else
                    Txt_CodTipoCliente.Text = DatosCliente.Tables(0).Rows(0).Item("TipoCliente")
                    ' The description is cleared first so that it stays empty if the lookup below
                    ' fails.
                    Txt_DescTipoCliente.Text = ""
                    Dim tmp As New DataSet
                    ' Any failure here is swallowed, whether the service call fails or no type
                    ' matches the code, since First throws on an empty result; the code box stays
                    ' filled either way.
                    Try
                        tmp = Ws.GetTipoClienteAll()
                        ' The DataTable filter picks the rows whose Codigo equals the type code,
                        ' and the name of the first match is shown.
                        Txt_DescTipoCliente.Text = tmp.Tables(0).Select(String.Format("Codigo='{0}'", Txt_CodTipoCliente.Text)).First()("Nombre")
                    Catch ex As Exception

                    End Try

                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("FechaNacimiento")) Then
                    ' A missing birth date shows today rather than leaving the picker empty.
                    DTP_FechaNacimiento.Value = Date.Today
                Else
                    DTP_FechaNacimiento.Value = DatosCliente.Tables(0).Rows(0).Item("FechaNacimiento")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Contribuyente")) Then
                    Cbo_TipoContribuyente.SelectedIndex = -1
                Else
                    Cbo_TipoContribuyente.SelectedValue = DatosCliente.Tables(0).Rows(0).Item("Contribuyente")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")) Then
                    Chk_RetencionISLR.Checked = False
                Else
                    Chk_RetencionISLR.Checked = DatosCliente.Tables(0).Rows(0).Item("RetencionISLR")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")) Then
                    Chk_RetencionMunicipal.Checked = False
                Else
                    Chk_RetencionMunicipal.Checked = DatosCliente.Tables(0).Rows(0).Item("RetencionRRMM")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CodigoVendedorAsignado")) Then
                    ' The seller's code is kept in Tag, out of sight, while Text shows the
                    ' seller's name.
                    Txt_Vendedor.Tag = ""
                Else
                    Txt_Vendedor.Tag = DatosCliente.Tables(0).Rows(0).Item("CodigoVendedorAsignado")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("NombreVendedor")) Then
                    Txt_Vendedor.Text = ""
                Else
                    Txt_Vendedor.Text = DatosCliente.Tables(0).Rows(0).Item("NombreVendedor")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CuentaBanco")) Then
                    Txt_CuentaBanco.Text = ""
                Else
                    Txt_CuentaBanco.Text = DatosCliente.Tables(0).Rows(0).Item("CuentaBanco")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("Referencia")) Then
                    Cbo_ReferenciaCiente.SelectedIndex = -1
                    Txt_OtraReferencia.Visible = False
                    Txt_OtraReferencia.Text = ""
                Else
                    Dim referenciaCliente As String = DatosCliente.Tables(0).Rows(0).Item("Referencia").ToString().Trim()
                    ' FindStringExact matches the whole item text, ignoring case, and returns -1
                    ' when no item matches.
                    Dim index As Integer = Cbo_ReferenciaCiente.FindStringExact(referenciaCliente)
                    If index >= 0 Then
                        Cbo_ReferenciaCiente.SelectedIndex = index
                        Txt_OtraReferencia.Visible = False
                        Txt_OtraReferencia.Text = ""
                    Else
                        ' A stored reference that is not in the list selects "Otro" and shows the
                        ' stored text in the free-text box; e.g. a stored "Radio" with no such
                        ' item gives "Otro" plus "Radio". If the list has no "Otro" item either,
                        ' FindStringExact gives -1 and the selection is cleared.
                        Cbo_ReferenciaCiente.SelectedIndex = Cbo_ReferenciaCiente.FindStringExact("Otro")
                        Txt_OtraReferencia.Visible = True
                        Txt_OtraReferencia.Text = referenciaCliente
                    End If
                End If

            End If
        End If

        ' The withholdings and addresses are fetched even when no client row was found, using the
        ' same trimmed code, and each call replaces the dataset from the previous client.
        DatosRetencionesCliente = Ws.GetRetencionAllByCodCliente(Trim(Codigo), "")
        DatosDireccionesCliente = Ws.GetDireccionesClienteByCodCliente(Trim(Codigo))
    End Sub


End Class
