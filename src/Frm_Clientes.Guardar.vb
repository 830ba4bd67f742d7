' Validates the customer form, builds the customer record that the web service expects, and saves
' it through Ws.CreateUpdateCliente. Checks run in a fixed order; the first failure shows a
' message, usually moves focus to the field at fault, and leaves the handler. After validation,
' the structure returned for the code "prefix-rif" is filled in one of two ways: the existing
' GENERAL row is edited, or a new row is added. RETENCIONES and DIRECCIONES are then rebuilt from
' the form's DatosRetencionesCliente and DatosDireccionesCliente. The handler also changes those
' two datasets in place, pruning withholding rows and creating or refreshing the FISCAL address.
' On success, the value of caso decides which calling form reloads the customer.
Imports BarcodeStandard
Imports Newtonsoft.Json
Imports InterconectadosLib.Servicio
Imports SkiaSharp

Partial Public Class Frm_Clientes
    Inherits System.Windows.Forms.Form

    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        Try
            ' Stays empty unless the bank-account block further down runs. Whatever it holds at
            ' the end is written to CuentaBanco on both the update path and the insert path.
            Dim CuentaBanco As String = ""
            ' Rif, name and address use TextLength, so text made only of spaces passes. The phone
            ' and email checks trim first, so spaces alone fail there.
            If Txt_Rif.TextLength = 0 Then MensajeLocal("Debe ingresar la cédula o rif", 1) : Txt_Rif.Focus() : Exit Sub
            If Txt_Nombre.TextLength = 0 Then MensajeLocal("Debe ingresar el nombre", 1) : Txt_Nombre.Focus() : Exit Sub
            If Txt_Direccion.TextLength = 0 Then MensajeLocal("Debe ingresar la dirección", 1) : Txt_Direccion.Focus() : Exit Sub
            If Len(Trim(Txt_Telefono.Text)) = 0 Then MensajeLocal("Debe ingresar un Número de telefono", 1) : Txt_Telefono.Focus() : Exit Sub
            If Globales.ConfigPOS.EmailObligatorio Then
                If Len(Trim(Txt_Correo.Text)) = 0 Then MensajeLocal("Debe ingresar un correo electronico", 1) : Txt_Correo.Focus() : Exit Sub
            End If
            ' Stored in the Agente column as the strings "SI" or "NO", not as a Boolean. An IVA
            ' withholding code is required only when the agent box is checked.
            Dim Agente As String = "NO"
            If Chk_AgenteRetencionIVA.Checked Then
                If Txt_CodigoRetencionIVA.TextLength = 0 Then MensajeLocal("Debe seleccionar el codigo de retención", 1) : Txt_CodigoRetencionIVA.Focus() : Exit Sub
                Agente = "SI"
            End If
            If Txt_Telefono.TextLength > 0 Then
                ' The trimmed number is accepted if IsValidPhoneNumber returns true for either the
                ' "3" or the "7" argument.
                If Not (IsValidPhoneNumber(Trim(Txt_Telefono.Text), "3") Or IsValidPhoneNumber(Trim(Txt_Telefono.Text), "7")) Then MensajeLocal("Formato de Teléfono no válido", 1) : Txt_Telefono.Focus() : Exit Sub
            End If
            ' The local phone is optional. It is format-checked only when something was typed.
            If Txt_TelefonoLocal.TextLength > 0 Then
                If Not (IsValidPhoneNumber(Trim(Txt_TelefonoLocal.Text), "3") Or IsValidPhoneNumber(Trim(Txt_TelefonoLocal.Text), "7")) Then MensajeLocal("Formato de Teléfono no válido", 1) : Txt_TelefonoLocal.Focus() : Exit Sub
            End If
            ' An email typed here is always validated, even when EmailObligatorio is off. It must
            ' first pass IsValidEmail and then construct as a System.Net.Mail.MailAddress.
            If Txt_Correo.TextLength > 0 Then
                If Not IsValidEmail(Trim(Txt_Correo.Text)) Then MensajeLocal("Formato de correo electronico no válido", 1) : Txt_Correo.Focus() : Exit Sub

                Try
                    ' The MailAddress constructor throws on input it cannot parse. The inner Catch
                    ' turns that into a form message instead of letting the outer handler show the
                    ' raw exception text. It is named e1 because e is already the event argument.
                    Dim address As New System.Net.Mail.MailAddress(Txt_Correo.Text)
                Catch e1 As Exception
                    MensajeLocal("El correo introducido no es una dirección válida", 1) : Txt_Correo.Focus() : Exit Sub
                End Try

            End If

            ' Focus goes to the price-list button rather than the code textbox.
            If Txt_CodListaPrecio.TextLength = 0 Then MensajeLocal("Debe seleccionar una lista de precios", 1) : Btn_ListaPrecios.Focus() : Exit Sub
            ' Blank credit fields become "0" so that CDec and CInt on the update path do not
            ' throw. New customers ignore these fields and always get zero credit.
            If Len(Trim(Txt_LimiteCredito.Text)) = 0 Then Txt_LimiteCredito.Text = "0"
            If Len(Trim(Txt_DiasCredito.Text)) = 0 Then Txt_DiasCredito.Text = "0"
            ' With ISLR on, a contribuyente type and at least one ISLR row for that type are
            ' required. ISLR rows for any other type are then removed. Example: three ISLR rows,
            ' two matching the selected type, give Count = 2, so the check passes and one row is
            ' removed.
            If Chk_RetencionISLR.Checked Then
                If IsNothing(Cbo_TipoContribuyente.SelectedValue) Then MensajeLocal("Debe seleccionar un tipo de contribuyente", 1) : Exit Sub
                ' SelectedValue is compared to "" through late binding. A null value was already
                ' rejected on the line before.
                If Cbo_TipoContribuyente.SelectedValue = "" Then MensajeLocal("Debe seleccionar un tipo de contribuyente", 1) : Exit Sub
                Dim Count As Integer = DatosRetencionesCliente.Tables(0).Select(String.Format("Tipo = '{0}' and TipoContribuyente = '{1}'", "ISLR", Cbo_TipoContribuyente.SelectedValue)).Count
                If Count <= 0 Then MensajeLocal("Debe seleccionar el codigo de retención de ISLR", 1) : Btn_RetencionesISLR.Focus() : Exit Sub
                Dim Borrar() As DataRow = DatosRetencionesCliente.Tables(0).Select(String.Format("Tipo = '{0}' and TipoContribuyente <> '{1}'", "ISLR", Cbo_TipoContribuyente.SelectedValue))
                For Each borrarRow As DataRow In Borrar
                    DatosRetencionesCliente.Tables(0).Rows.Remove(borrarRow)
                Next
                ' Marks the remaining rows Unchanged after the removals. The table is later copied
                ' row by row into RETENCIONES.
                DatosRetencionesCliente.AcceptChanges()
            Else
                ' With ISLR off, every ISLR row is discarded so none are sent with the customer.
                Dim Borrar() As DataRow = DatosRetencionesCliente.Tables(0).Select(String.Format("Tipo = '{0}'", "ISLR"))
                For Each borrarRow As DataRow In Borrar
                    DatosRetencionesCliente.Tables(0).Rows.Remove(borrarRow)
                Next
                DatosRetencionesCliente.AcceptChanges()
            End If
            ' Municipal withholding works the same way. When checked, at least one RRMM row must
            ' exist; when unchecked, all RRMM rows are removed.
            If Chk_RetencionMunicipal.Checked Then

                Dim Count As Integer = DatosRetencionesCliente.Tables(0).Select(String.Format("Tipo = '{0}'", "RRMM")).Count
                If Count <= 0 Then MensajeLocal("Debe seleccionar el codigo de retención municipal", 1) : Btn_RetencionesMunicipales.Focus() : Exit Sub
            Else

                Dim Borrar() As DataRow = DatosRetencionesCliente.Tables(0).Select(String.Format("Tipo = '{0}'", "RRMM"))
                For Each borrarRow As DataRow In Borrar
                    DatosRetencionesCliente.Tables(0).Rows.Remove(borrarRow)
                Next
                DatosRetencionesCliente.AcceptChanges()
            End If
            ' The bank account is required only when SumaRetencionEnPago is on and the customer is
            ' an IVA agent. In every other case CuentaBanco stays empty and an empty account is
            ' saved.
            If ConfigPOS.SumaRetencionEnPago Then
                If Chk_AgenteRetencionIVA.Checked Then
                    CuentaBanco = Txt_CuentaBanco.Text.Trim
                    If Len(CuentaBanco) = 0 Then MensajeLocal("Debe introducir una Nro. de Cuenta", 1) : Txt_CuentaBanco.Focus() : Exit Sub
                    ' Only shortness is rejected, so values longer than 20 characters pass.
                    ' Passing this check also guarantees that Substring(0, 4) below cannot throw.
                    If Len(CuentaBanco) < 20 Then MensajeLocal("Debe completar los 20 digitos del Nro. de Cuenta", 1) : Txt_CuentaBanco.Focus() : Exit Sub

                    Dim db As DataSet = New DataSet()
                    ' The empty DataSet created on the line above is replaced straight away. If
                    ' the service returns Nothing or no tables, the save is aborted with a retry
                    ' message.
                    db = Ws.GetBancoAll
                    If db IsNot Nothing AndAlso db.Tables.Count > 0 Then
                        If Not db.Tables(0).AsEnumerable.Any(Function(b)
                                                                 ' The first four characters must equal some
                                                                 ' COD_BANCO value. Example: an account starting
                                                                 ' "0102" passes only if a bank row has COD_BANCO
                                                                 ' "0102".
                                                                 Return CuentaBanco.Substring(0, 4) = b.Field(Of String)("COD_BANCO")
                                                             End Function) Then MensajeLocal("Los primeros 4 digitos del Nro. de Cuenta no corresponden a ningún banco", 1) : Txt_CuentaBanco.Focus() : Exit Sub
                    Else
                        MensajeLocal("No se pudo validar el Nro. de Cuenta, intente nuevamente", 1)
                        Txt_CuentaBanco.Focus()
                        Exit Sub
                    End If

                End If
            End If


            Dim Referencia As String = ""
            ' When ReferenciaCliente is off, an empty Referencia is saved. When the chosen item is
            ' "Otro", the trimmed free text replaces it.
            If Globales.ConfigPOS.ReferenciaCliente Then
                If Cbo_ReferenciaCiente.SelectedIndex = -1 OrElse Cbo_ReferenciaCiente.Text = "" Then MensajeLocal("Debe seleccionar una Referencia (Cómo nos conoció)", 1) : Cbo_ReferenciaCiente.Focus() : Exit Sub
                Referencia = Cbo_ReferenciaCiente.Text
                If Referencia = "Otro" Then
                    If Txt_OtraReferencia.Text.Trim.Length = 0 Then MensajeLocal("Debe especificar la otra referencia", 1) : Txt_OtraReferencia.Focus() : Exit Sub
                    Referencia = Txt_OtraReferencia.Text.Trim
                End If
            End If

            Dim dtCliente As DataSet = New DataSet()
            ' A non-empty GENERAL table marks an existing customer; an empty one means an insert.
            ' The rest of the handler assumes GENERAL, RETENCIONES and DIRECCIONES tables are
            ' present in the returned structure.
            dtCliente = Ws.GetClienteEstructura(Txt_Prefijo.Text & "-" & Txt_Rif.Text)
            Dim CodFidelizacion As String = ""
            Dim fidelizacion As Boolean = False

            Dim dtFidelizaciones As DataSet = New DataSet
            ' The active loyalty programs are fetched on every save. They are used only for a new
            ' customer when AutoFidelizarCliente is on.
            dtFidelizaciones = Ws.GetFidelizacionesActivasSelectAll

            ' An existing customer always keeps its stored Fidelizacion and CodFidelizacion,
            ' whichever mode applies. Only new customers can be enrolled automatically.
            If AutoFidelizarCliente Then
                Dim resFid As DataRow()
                ' Interpolating a Boolean produces "Bloqueado = False", a literal that DataTable
                ' expressions accept.
                Dim filterFid As String = $"Bloqueado = {False}"
                Dim sortFid As String = ""


                If dtCliente.Tables("GENERAL").Rows.Count > 0 Then
                    fidelizacion = dtCliente.Tables("GENERAL").Rows(0)("Fidelizacion")
                    CodFidelizacion = dtCliente.Tables("GENERAL").Rows(0)("CodFidelizacion")
                Else
                    ' Level mode sorts by NivelJerarquia descending and narrows the filter by
                    ' level. Otherwise the programs are taken in ascending Codigo order.
                    If FidelizacionPorNivel Then
                        sortFid = "NivelJerarquia DESC"
                        If dtCliente.Tables.Count > 0 AndAlso dtCliente.Tables("GENERAL").Rows.Count > 0 Then
                            filterFid &= $" and PtosParaNivel <= {CType(dtCliente.Tables("GENERAL").Rows(0).Item("SaldoAcumulado"), Integer)}"
                        Else
                            filterFid &= $" and NivelJerarquia = {1}"
                        End If
                    Else
                        sortFid = "Codigo ASC"
                    End If
                    ' The first row after filtering and sorting wins. Example: in non-level mode,
                    ' the filter is "Bloqueado = False" sorted by "Codigo ASC", so the unblocked
                    ' program with the lowest code is chosen.
                    resFid = dtFidelizaciones.Tables(0).Select(filterFid, sortFid)


                    ' If no program matches, the new customer is saved with Fidelizacion False and
                    ' an empty CodFidelizacion.
                    If resFid.Length > 0 Then
                        fidelizacion = True
                        CodFidelizacion = resFid.First.Item("Codigo")
                    End If
                End If
            Else
                ' Without auto-enrolment, a new customer gets no program and an existing one keeps
                ' what is stored.
                If dtCliente.Tables("GENERAL").Rows.Count > 0 Then
                    fidelizacion = dtCliente.Tables("GENERAL").Rows(0)("Fidelizacion")
                    CodFidelizacion = dtCliente.Tables("GENERAL").Rows(0)("CodFidelizacion")
                End If
            End If


            ' Updating an existing row leaves some fields untouched: Estatus, balances, points,
            ' creation date and the code/RIF columns.
            If dtCliente.Tables("GENERAL").Rows.Count > 0 Then
                dtCliente.Tables("GENERAL").Rows(0)("NomCliente") = Txt_Nombre.Text
                dtCliente.Tables("GENERAL").Rows(0)("Telefono") = Trim(Txt_Telefono.Text)
                dtCliente.Tables("GENERAL").Rows(0)("Telefono1") = Trim(Txt_TelefonoLocal.Text)
                dtCliente.Tables("GENERAL").Rows(0)("Correo") = Trim(Txt_Correo.Text)
                dtCliente.Tables("GENERAL").Rows(0)("Direccion") = Txt_Direccion.Text
                ' CDec and CInt parse the text using the current culture. Non-numeric text throws,
                ' which the outer Catch reports, and nothing is sent.
                dtCliente.Tables("GENERAL").Rows(0)("LimiteCredito") = CDec(Txt_LimiteCredito.Text)
                dtCliente.Tables("GENERAL").Rows(0)("DiasCredito") = CInt(Txt_DiasCredito.Text)
                dtCliente.Tables("GENERAL").Rows(0)("VentasACredito") = Chk_VentasaCredito.Checked
                dtCliente.Tables("GENERAL").Rows(0)("Agente") = Agente
                dtCliente.Tables("GENERAL").Rows(0)("CodigoRet") = Txt_CodigoRetencionIVA.Text
                dtCliente.Tables("GENERAL").Rows(0)("NombreRetencion") = Txt_NombreRetencionIVA.Text
                ' The IVA percentage textbox is converted even when the customer is not an agent.
                ' Empty or non-numeric text throws here and on the insert path.
                dtCliente.Tables("GENERAL").Rows(0)("Tasa") = CDec(Txt_PorcRetencionIVA.Text)
                dtCliente.Tables("GENERAL").Rows(0)("CorreoElectronico") = Trim(Txt_Correo.Text)
                dtCliente.Tables("GENERAL").Rows(0)("Facebook") = Trim(Txt_Facebook.Text)
                dtCliente.Tables("GENERAL").Rows(0)("Twitter") = Trim(Txt_Twitter.Text)
                dtCliente.Tables("GENERAL").Rows(0)("Instagram") = Trim(Txt_Instagram.Text)
                dtCliente.Tables("GENERAL").Rows(0)("Contribuyente") = If(IsNothing(Cbo_TipoContribuyente.SelectedValue), "", Cbo_TipoContribuyente.SelectedValue)
                dtCliente.Tables("GENERAL").Rows(0)("FechaModificacionCliente") = Date.Now
                dtCliente.Tables("GENERAL").Rows(0)("ListaPrecio") = Txt_CodListaPrecio.Text
                ' Both sent flags are reset to False on every save, which marks the record as not
                ' yet sent to either destination.
                dtCliente.Tables("GENERAL").Rows(0)("EnviadoSTDA") = False
                dtCliente.Tables("GENERAL").Rows(0)("EnviadoASAP") = False
                dtCliente.Tables("GENERAL").Rows(0)("TipoCliente") = Txt_CodTipoCliente.Text
                dtCliente.Tables("GENERAL").Rows(0)("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
                dtCliente.Tables("GENERAL").Rows(0)("RetencionISLR") = Chk_RetencionISLR.Checked
                dtCliente.Tables("GENERAL").Rows(0)("RetencionRRMM") = Chk_RetencionMunicipal.Checked
                dtCliente.Tables("GENERAL").Rows(0)("CodigoVendedorAsignado") = Txt_Vendedor.Tag
                dtCliente.Tables("GENERAL").Rows(0)("CuentaBanco") = CuentaBanco
                dtCliente.Tables("GENERAL").Rows(0)("Referencia") = Referencia
                dtCliente.Tables("GENERAL").Rows(0)("Fidelizacion") = fidelizacion
                dtCliente.Tables("GENERAL").Rows(0)("CodFidelizacion") = CodFidelizacion
            Else
                ' On insert, CodCliente and RifCliente both get "prefix-rif". Credit is forced to
                ' zero with VentasACredito False regardless of the form. Estatus starts False and
                ' CreadoModificado True.
                Dim dr As DataRow
                dr = dtCliente.Tables("GENERAL").NewRow
                dr.Item("CodCliente") = Txt_Prefijo.Text & "-" & Txt_Rif.Text
                dr.Item("RifCliente") = Txt_Prefijo.Text & "-" & Txt_Rif.Text
                dr.Item("NomCliente") = Txt_Nombre.Text
                dr.Item("Telefono") = Trim(Txt_Telefono.Text)
                dr.Item("Telefono1") = Trim(Txt_TelefonoLocal.Text)
                dr.Item("Correo") = Trim(Txt_Correo.Text)
                dr.Item("Direccion") = Txt_Direccion.Text
                dr.Item("Estatus") = False
                dr.Item("FechaUltimaTrans") = DBNull.Value
                dr.Item("Error") = ""
                dr.Item("CreadoModificado") = True
                dr.Item("Agente") = Agente
                dr.Item("CodigoRet") = Txt_CodigoRetencionIVA.Text
                dr.Item("NombreRetencion") = Txt_NombreRetencionIVA.Text
                dr.Item("Tasa") = CDec(Txt_PorcRetencionIVA.Text)
                dr.Item("CorreoElectronico") = Trim(Txt_Correo.Text)
                dr.Item("Facebook") = Trim(Txt_Facebook.Text)
                dr.Item("Twitter") = Trim(Txt_Twitter.Text)
                dr.Item("Instagram") = Trim(Txt_Instagram.Text)
                dr.Item("Contribuyente") = If(IsNothing(Cbo_TipoContribuyente.SelectedValue), "", Cbo_TipoContribuyente.SelectedValue)
                dr.Item("SaldoaFavorBs") = 0
                dr.Item("SaldoaFavorUSD") = 0
                dr.Item("FechaCreacionCliente") = Date.Now
                dr.Item("FechaModificacionCliente") = Date.Now
                dr.Item("ListaPrecio") = Txt_CodListaPrecio.Text
                dr.Item("EnviadoSTDA") = False
                dr.Item("LimiteCredito") = 0D
                dr.Item("DiasCredito") = 0
                dr.Item("VentasACredito") = False
                dr.Item("EnviadoASAP") = False
                dr.Item("Bloqueado") = False
                dr.Item("Fidelizacion") = fidelizacion
                dr.Item("PtosAcumulados") = 0
                dr.Item("PtosCambiados") = 0
                dr.Item("SaldoAcumulado") = 0
                dr.Item("CodFidelizacion") = CodFidelizacion
                dr.Item("TipoCliente") = Txt_CodTipoCliente.Text
                dr.Item("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
                dr.Item("RetencionISLR") = Chk_RetencionISLR.Checked
                dr.Item("RetencionRRMM") = Chk_RetencionMunicipal.Checked
                dr.Item("CodigoVendedorAsignado") = Txt_Vendedor.Tag
                dr.Item("CuentaBanco") = CuentaBanco
                dr.Item("Referencia") = Referencia
                ' The row is added to GENERAL, so the structure holds exactly one customer row
                ' when it is sent.
                dtCliente.Tables("GENERAL").Rows.Add(dr)
                dr = Nothing
            End If

            ' RETENCIONES is emptied and rebuilt from the pruned in-memory withholding table. Only
            ' CodRetencion, Tipo and TipoContribuyente are copied, and each row is stamped with
            ' the current customer code.
            dtCliente.Tables("RETENCIONES").Clear()
            If DatosRetencionesCliente.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In DatosRetencionesCliente.Tables(0).Rows
                    Dim dr As DataRow
                    dr = dtCliente.Tables("RETENCIONES").NewRow
                    dr.Item("CodCliente") = Txt_Prefijo.Text & "-" & Txt_Rif.Text
                    dr.Item("CodRetencion") = row("CodRetencion")
                    dr.Item("Tipo") = row("Tipo")
                    dr.Item("TipoContribuyente") = row("TipoContribuyente")
                    dtCliente.Tables("RETENCIONES").Rows.Add(dr)
                    dr = Nothing
                Next
            End If

            ' DIRECCIONES is rebuilt from the in-memory address table. Before that, the FISCAL
            ' address is made to mirror the form's RIF, name, address, phones and birth date.
            dtCliente.Tables("DIRECCIONES").Clear()
            Dim fiscalRows = DatosDireccionesCliente.Tables(0).AsEnumerable.Where(Function(b)
                                                                                      ' Field(Of String) gives Nothing for a null
                                                                                      ' CodDireccion, and that row does not match. Only
                                                                                      ' the first FISCAL row found is refreshed.
                                                                                      Return (b.Field(Of String)("CodDireccion") = "FISCAL")

                                                                                  End Function).ToArray
            If fiscalRows.Length > 0 Then
                fiscalRows(0).Item("Rif") = String.Format("{0}-{1}", Txt_Prefijo.Text, Trim(Txt_Rif.Text))
                fiscalRows(0).Item("Nombre") = Trim(Txt_Nombre.Text)
                fiscalRows(0).Item("Direccion") = Trim(Txt_Direccion.Text)
                fiscalRows(0).Item("Telefono1") = Trim(Txt_Telefono.Text)
                fiscalRows(0).Item("Telefono2") = Trim(Txt_TelefonoLocal.Text)
                fiscalRows(0).Item("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
                fiscalRows(0).Item("FechaModificado") = DateTime.Now
            Else
                Dim dr As DataRow
                ' If no FISCAL row exists, a new one is created with empty location fields and
                ' zero coordinates. It is added to DatosDireccionesCliente itself, so it stays
                ' there if the save fails and the form is used again.
                dr = DatosDireccionesCliente.Tables(0).NewRow
                dr.Item("CodCliente") = String.Format("{0}-{1}", Txt_Prefijo.Text, Trim(Txt_Rif.Text))
                dr.Item("CodDireccion") = "FISCAL"
                dr.Item("Rif") = String.Format("{0}-{1}", Txt_Prefijo.Text, Trim(Txt_Rif.Text))
                dr.Item("Nombre") = Trim(Txt_Nombre.Text)
                dr.Item("Direccion") = Trim(Txt_Direccion.Text)
                dr.Item("Pais") = ""
                dr.Item("Estado") = ""
                dr.Item("Ciudad") = ""
                dr.Item("Longitud") = 0
                dr.Item("Latitud") = 0
                dr.Item("CodigoPostal") = ""
                dr.Item("CodigoLocalizacion") = ""
                dr.Item("Territorio") = ""
                dr.Item("CodSunagro") = ""
                dr.Item("PersonaContacto") = ""
                dr.Item("Telefono1") = Trim(Txt_Telefono.Text)
                dr.Item("Telefono2") = Trim(Txt_TelefonoLocal.Text)
                dr.Item("Telefono3") = ""
                dr.Item("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
                dr.Item("FechaModificado") = DateTime.Now
                dr.Item("FechaCreacion") = DateTime.Now
                dr.Item("Condado") = ""
                dr.Item("Distrito") = ""
                DatosDireccionesCliente.Tables(0).Rows.Add(dr)
                dr = Nothing
            End If

            If DatosDireccionesCliente.Tables(0).Rows.Count > 0 Then
                For Each row As DataRow In DatosDireccionesCliente.Tables(0).Rows
                    ' Every address row is imported, not only FISCAL. ImportRow keeps each row's
                    ' current values and RowState.
                    dtCliente.Tables("DIRECCIONES").ImportRow(row)
                Next
            End If

            ' Success is recognised only by the exact string "SUCCESSFULL". Any other result is
            ' shown to the user as error text.
            Resultado = Ws.CreateUpdateCliente(dtCliente)
            If Resultado = "SUCCESSFULL" Then
                ' The audit entry is written only after a successful save and records the RIF
                ' without its prefix.
                CreateAuditoria(Usuario, Me.Text, $"Guardo/Actualizó cliente {Txt_Rif.Text} en Caja: {ConfigCaja.NomCaja}", Date.Now, "Agregar/Actualizar", Usuario)
                MensajeLocal(msg_success, 2)
                ' caso picks the form to refresh. "1" reloads the customer in Frm_Main and, if the
                ' grid has items, optionally reprices from the current list and always re-totals.
                ' "2", "3" and "4" reload the customer in the other three forms. Any other value
                ' refreshes nothing.
                Select Case caso
                    Case "1"
                        Frm_Main.BuscarClientes(Txt_Prefijo.Text & "-" & Txt_Rif.Text)
                        If Frm_Main.grd_articulos.Rows.Count > 0 Then
                            If Globales.ConfigPOS.ListaPrecio.ManejaListaPrecioAgentesRetencion Then Frm_Main.ActualizarPreciosPorLista(Globales.GCodListaPrecioActual)
                            Frm_Main.SumaFactura()
                        End If
                    Case "2"
                        Frm_Cotizacion.BuscarClientes(Txt_Prefijo.Text & "-" & Txt_Rif.Text)
                    Case "3"
                        Frm_CargarAnticipo.BuscarCliente(Txt_Prefijo.Text & "-" & Txt_Rif.Text)
                    Case "4"
                        Frm_NotaDeEntrega.BuscarClientes(Txt_Prefijo.Text & "-" & Txt_Rif.Text)

                End Select

                ' The form is closed and disposed only on success. After a failure the user keeps
                ' the entered data.
                Me.Close()
                Me.Dispose()
            Else
                MensajeLocal("Error creando cliente", 1)
                FrmMensaje_SoloAceptar.Show(String.Format("Error Creando/Editando cliente{0}{1}", vbCrLf, Resultado), "Información del Sistema")

            End If

        Catch ex As Exception
            ' Any exception from conversions, service calls or missing tables ends here as a plain
            ' message. Changes already made to the in-memory withholding and address tables stay
            ' in place.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try

    End Sub
End Class
