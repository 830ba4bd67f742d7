' Edits one address or contact row of a client, held in the shared DataSet
' DatosDireccionesCliente, and hands the result back to Frm_Clientes. On Load the country list is
' bound, then the FISCAL row is shown through CargarDatos. CargarDatos fills every control and
' binds the state, county and district lists itself, while CargandoBuscador mutes the combo
' handlers. Outside a load, those handlers cascade each choice down to the next list through
' Globales.Ws. Accept validates the fields, updates the matching row or adds a new one, copies the
' set to Frm_Clientes and, for FISCAL, also mirrors key fields there; CodCliente and
' DatosDireccionesCliente must be set before the form opens.
Imports Globales
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar


Public Class Frm_ClienteDirecciones

    ''' <summary>
    ''' Shared, so it outlives any one instance; it is written only into newly added rows, never
    ''' into rows being updated.
    ''' </summary>
    Public Shared CodCliente As String = ""
    ''' <summary>
    ''' Shared set whose Tables(0) holds the address rows. Load reads it and Accept edits it in
    ''' place before copying it out, so it must contain at least one table or both will throw.
    ''' </summary>
    Public Shared DatosDireccionesCliente As New DataSet
    ''' <summary>
    ''' Stays False while LlenarComboPais binds the countries, so the SelectedIndexChanged raised by
    ''' that binding does not start a state lookup.
    ''' </summary>
    Dim loaded As Boolean = False
    ''' <summary>
    ''' True only while CargarDatos runs, so the cascade handlers neither replace the lists
    ''' CargarDatos binds nor reset their selection to -1.
    ''' </summary>
    Dim CargandoBuscador As Boolean = False


#Region "Constructor"
    Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

#End Region

    Private Sub Frm_ClienteDirecciones_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F2 goes through Btn_Aceptar so the shortcut runs the same validation as a click.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub Frm_ClienteDirecciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Must run before loaded is set, for the reason given on that field.
        LlenarComboPais()
        loaded = True
        Try
            ' Only an exception from the query itself reaches this Catch and resets the form. A
            ' missing FISCAL row reaches CargarDatos as Nothing, and it returns without filling
            ' anything.
            Call CargarDatos((From DR As DataRow In DatosDireccionesCliente.Tables(0) Where DR.Field(Of String)("CodDireccion") = "FISCAL").ToArray.FirstOrDefault)
        Catch ex As Exception
            ' A failed query leaves the form in the same blank state as the reset button.
            Btn_Resetear.PerformClick()
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the country list and binds it with NombrePais shown and IDPais as value. Any failure
    ''' is swallowed, leaving the combo empty and every later cascade idle.
    ''' </summary>
    Private Sub LlenarComboPais()
        Try
            Dim Ds_Paises As New DataSet
            Ds_Paises = Globales.Ws.GetPaises

            Cbo_Pais.DataSource = Ds_Paises.Tables(0)
            ' Reading ColumnName only confirms the column exists; a missing column gives Nothing,
            ' the call throws and the Catch leaves the list unbound.
            Cbo_Pais.DisplayMember = Trim(Ds_Paises.Tables(0).Columns("NombrePais").ColumnName.ToString)
            Cbo_Pais.ValueMember = Trim(Ds_Paises.Tables(0).Columns("IDPais").ColumnName.ToString)
            ' No country is preselected; CargarDatos or the user chooses one.
            Cbo_Pais.SelectedIndex = -1
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Public entry that shows one address row. Nothing returns at once; each DBNull column becomes
    ''' a blank control, and an exception partway leaves the fields set so far in place and shows a
    ''' message.
    ''' </summary>
    Public Sub CargarDatos(ByVal DrDireccion As DataRow)
        Dim Ced() As String = Nothing
        If DrDireccion Is Nothing Then Exit Sub
        Try
            CargandoBuscador = True

            ' A null code marks a new address, so the code box is editable; an existing code is
            ' locked so Accept finds the same row again by that code.
            If IsDBNull(DrDireccion.Item("CodDireccion")) Then
                Txt_CodigoDireccion.Text = ""
                Txt_CodigoDireccion.Enabled = True
            Else
                Txt_CodigoDireccion.Text = DrDireccion.Item("CodDireccion")
                Txt_CodigoDireccion.Enabled = False
            End If

            If IsDBNull(DrDireccion.Item("Rif")) Then
                Txt_Rif.Text = ""
            Else

                ' Rif is stored as "prefix-number", so "V-12345678" gives Ced(0) = "V" and Ced(1)
                ' = "12345678". A value without a hyphen is taken whole as the number, with no
                ' prefix.
                Ced = DrDireccion.Item("Rif").ToString.Split("-")
                ' Only the first two parts are used: "V-1-2" splits into three, the prefix becomes
                ' "V" and the number "1", and the rest is dropped.
                If Ced.Length > 1 Then
                    Txt_Rif.Text = Ced(1).ToString
                Else
                    Txt_Rif.Text = Ced(0).ToString
                End If

            End If

            ' When Rif is DBNull, Ced is still Nothing; OrElse stops before Ced.Length is read, so
            ' no exception is raised.
            If IsDBNull(DrDireccion.Item("Rif")) OrElse Ced.Length < 2 Then
                Cbo_Prefijo.Text = ""
            Else
                Cbo_Prefijo.Text = Ced(0).ToString
            End If


            ' The FISCAL address keeps the identity it was loaded with; Rif and prefix are locked
            ' only for it.
            If Txt_CodigoDireccion.Text.Trim.ToUpper = "FISCAL" Then
                Txt_Rif.Enabled = False
                Cbo_Prefijo.Enabled = False
            Else
                Txt_Rif.Enabled = True
                Cbo_Prefijo.Enabled = True
            End If

            If IsDBNull(DrDireccion.Item("Nombre")) Then
                Txt_Nombre.Text = ""
            Else
                Txt_Nombre.Text = DrDireccion.Item("Nombre")
            End If

            If IsDBNull(DrDireccion.Item("Direccion")) Then
                Txt_Direccion.Text = ""
            Else
                Txt_Direccion.Text = DrDireccion.Item("Direccion")
            End If


            ' Each level selects its value and then binds the child list from that value. The
            ' order matters: a list must be bound before its SelectedValue is set on the next
            ' step.
            If IsDBNull(DrDireccion.Item("Pais")) Then
                Cbo_Pais.SelectedValue = ""
                Cbo_Estado.DataSource = Nothing
            Else
                Cbo_Pais.SelectedValue = DrDireccion.Item("Pais")

                Dim Ds_Estados As New DataSet
                ' The handlers are muted here, so the state list is fetched and bound directly
                ' rather than through Cbo_Pais_SelectedIndexChanged.
                Ds_Estados = Globales.Ws.GetEstadosByCodPias(Cbo_Pais.SelectedValue)

                Cbo_Estado.DataSource = Ds_Estados.Tables(0)
                Cbo_Estado.DisplayMember = Trim(Ds_Estados.Tables(0).Columns("NombreEstado").ColumnName.ToString)
                Cbo_Estado.ValueMember = Trim(Ds_Estados.Tables(0).Columns("IDEstado").ColumnName.ToString)

            End If

            If IsDBNull(DrDireccion.Item("Estado")) Then
                Cbo_Estado.SelectedValue = ""
                Cbo_Condado.DataSource = Nothing
            Else
                Cbo_Estado.SelectedValue = DrDireccion.Item("Estado")

                Dim Ds_Condado As New DataSet
                Ds_Condado = Globales.Ws.GetCondadosByCodEstado(Cbo_Estado.SelectedValue)

                Cbo_Condado.DataSource = Ds_Condado.Tables(0)
                Cbo_Condado.DisplayMember = Trim(Ds_Condado.Tables(0).Columns("NombreCondado").ColumnName.ToString)
                Cbo_Condado.ValueMember = Trim(Ds_Condado.Tables(0).Columns("IDCondado").ColumnName.ToString)

            End If

            If IsDBNull(DrDireccion.Item("Condado")) Then
                Cbo_Condado.SelectedValue = ""
                Cbo_Distrito.DataSource = Nothing
            Else
                Cbo_Condado.SelectedValue = DrDireccion.Item("Condado")

                Dim Ds_Distritos As New DataSet
                Ds_Distritos = Globales.Ws.GetDistritosByCodCondado(Cbo_Condado.SelectedValue)

                Cbo_Distrito.DataSource = Ds_Distritos.Tables(0)
                Cbo_Distrito.DisplayMember = Trim(Ds_Distritos.Tables(0).Columns("NombreDistrito").ColumnName.ToString)
                Cbo_Distrito.ValueMember = Trim(Ds_Distritos.Tables(0).Columns("IDDistrito").ColumnName.ToString)

            End If


            If IsDBNull(DrDireccion.Item("Distrito")) Then
                Cbo_Distrito.SelectedValue = ""
            Else
                Cbo_Distrito.SelectedValue = DrDireccion.Item("Distrito")
            End If

            If IsDBNull(DrDireccion.Item("Ciudad")) Then
                Txt_Ciudad.Text = ""
            Else
                Txt_Ciudad.Text = DrDireccion.Item("Ciudad")
            End If


            If IsDBNull(DrDireccion.Item("CodigoPostal")) Then
                Txt_CodPostal.Text = ""
            Else
                Txt_CodPostal.Text = DrDireccion.Item("CodigoPostal")
            End If


            If IsDBNull(DrDireccion.Item("PersonaContacto")) Then
                Txt_PersonaContacto.Text = ""
            Else
                Txt_PersonaContacto.Text = DrDireccion.Item("PersonaContacto")
            End If


            If IsDBNull(DrDireccion.Item("Telefono1")) Then
                Txt_Telefono.Text = ""
            Else
                Txt_Telefono.Text = DrDireccion.Item("Telefono1")
            End If

            If IsDBNull(DrDireccion.Item("Telefono2")) Then
                Txt_TelefonoLocal.Text = ""
            Else
                Txt_TelefonoLocal.Text = DrDireccion.Item("Telefono2")
            End If

            If IsDBNull(DrDireccion.Item("Telefono3")) Then
                Txt_TelefonoContacto.Text = ""
            Else
                Txt_TelefonoContacto.Text = DrDireccion.Item("Telefono3")
            End If


            ' A null birth date falls back to today, the same value the reset button uses.
            If IsDBNull(DrDireccion.Item("FechaNacimiento")) Then
                DTP_FechaNacimiento.Value = Date.Today
            Else
                DTP_FechaNacimiento.Value = DrDireccion.Item("FechaNacimiento")
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("No se pudieron cargar todos los datos de la dirección: " & ex.Message, "Información del Sistema")
        Finally
            ' Runs even after an error, so the cascade handlers work again afterwards.
            CargandoBuscador = False
        End Try

    End Sub

    ''' <summary>
    ''' Checks run in order and the first failure focuses its field and returns without saving.
    ''' Nothing is saved unless the first phone is filled, because the saving code sits in that Else
    ''' branch.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        ' Only length is tested, so a value of spaces passes here, while the phone check below
        ' trims first.
        If Txt_Rif.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar la cédula o rif", "Información del Sistema")
            Txt_Rif.Focus()
            Exit Sub
        End If

        If Txt_Nombre.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar el nombre", "Información del Sistema")
            Txt_Nombre.Focus()
            Exit Sub
        End If


        If Txt_Direccion.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar la dirección", "Información del Sistema")
            Txt_Direccion.Focus()
            Exit Sub
        End If

        If Len(Trim(Txt_Telefono.Text)) = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar un Número de telefono", "Información del Sistema")
            Txt_Telefono.Focus()
            Exit Sub
        Else

            If Txt_Telefono.TextLength > 0 Then
                ' A number passes if IsValidPhoneNumber accepts it with either "3" or "7". Or does
                ' not short-circuit, so both calls always run.
                If Not (Globales.IsValidPhoneNumber(Trim(Txt_Telefono.Text), "3") Or IsValidPhoneNumber(Trim(Txt_Telefono.Text), "7")) Then
                    FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del Sistema")
                    Txt_Telefono.Focus()
                    Exit Sub
                End If
            End If

            ' The second and third phones are optional and checked only when not empty.
            If Txt_TelefonoLocal.TextLength > 0 Then
                If Not (Globales.IsValidPhoneNumber(Trim(Txt_TelefonoLocal.Text), "3") Or IsValidPhoneNumber(Trim(Txt_TelefonoLocal.Text), "7")) Then
                    FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del Sistema")
                    Txt_TelefonoLocal.Focus()
                    Exit Sub
                End If
            End If


            If Txt_TelefonoContacto.TextLength > 0 Then
                If Not (Globales.IsValidPhoneNumber(Trim(Txt_TelefonoContacto.Text), "3") Or IsValidPhoneNumber(Trim(Txt_TelefonoContacto.Text), "7")) Then
                    FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del Sistema")
                    Txt_TelefonoContacto.Focus()
                    Exit Sub
                End If
            End If


            ' An unselected combo yields an empty string. SelectedValue is an Object and is stored
            ' straight into a String.
            Dim Pais As String = ""
            If Cbo_Pais.SelectedValue IsNot Nothing Then
                Pais = Cbo_Pais.SelectedValue
            End If

            Dim Estado As String = ""
            If Cbo_Estado.SelectedValue IsNot Nothing Then
                Estado = Cbo_Estado.SelectedValue
            End If

            Dim Condado As String = ""
            If Cbo_Condado.SelectedValue IsNot Nothing Then
                Condado = Cbo_Condado.SelectedValue
            End If

            Dim Distrito As String = ""
            If Cbo_Distrito.SelectedValue IsNot Nothing Then
                Distrito = Cbo_Distrito.SelectedValue
            End If


            ' Matches on the trimmed code with an exact, case-sensitive comparison; rows whose
            ' code is DBNull read as Nothing and never match.
            Dim BuscarDireccion() As DataRow = (From DFila As DataRow In
                                                DatosDireccionesCliente.Tables(0)
                                                Where DFila.Field(Of String)("CodDireccion") = Me.Txt_CodigoDireccion.Text.Trim).ToArray


            ' A match updates the first matching row; no match adds a new row under CodCliente.
            If BuscarDireccion.Length > 0 Then

                ' Rif is rebuilt as prefix-number. With no prefix "12345678" is saved as
                ' "-12345678", which CargarDatos later splits into {"", "12345678"}, giving an
                ' empty prefix and the same number.
                BuscarDireccion.First.Item("Rif") = String.Format("{0}-{1}", Cbo_Prefijo.Text, Trim(Txt_Rif.Text))
                BuscarDireccion.First.Item("Nombre") = Trim(Txt_Nombre.Text)
                BuscarDireccion.First.Item("Direccion") = Trim(Txt_Direccion.Text)
                BuscarDireccion.First.Item("Pais") = Pais
                BuscarDireccion.First.Item("Estado") = Estado
                BuscarDireccion.First.Item("Ciudad") = Trim(Txt_Ciudad.Text)
                BuscarDireccion.First.Item("CodigoPostal") = Trim(Txt_CodPostal.Text)
                BuscarDireccion.First.Item("PersonaContacto") = Trim(Txt_PersonaContacto.Text)
                BuscarDireccion.First.Item("Telefono1") = Trim(Txt_Telefono.Text)
                BuscarDireccion.First.Item("Telefono2") = Trim(Txt_TelefonoLocal.Text)
                BuscarDireccion.First.Item("Telefono3") = Trim(Txt_TelefonoContacto.Text)
                BuscarDireccion.First.Item("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
                ' Updates refresh FechaModificado only; FechaCreacion keeps its stored value.
                BuscarDireccion.First.Item("FechaModificado") = Date.Now
                BuscarDireccion.First.Item("Condado") = Condado
                BuscarDireccion.First.Item("Distrito") = Distrito

            Else
                ' Columns the form does not show (Longitud, Latitud, CodigoLocalizacion,
                ' Territorio, CodSunagro) get 0 or "" so the new row has no DBNull there.
                Dim DrPuntoVenta As DataRow = DatosDireccionesCliente.Tables(0).NewRow

                DrPuntoVenta.Item("CodCliente") = CodCliente

                DrPuntoVenta.Item("CodDireccion") = Trim(Txt_CodigoDireccion.Text)
                DrPuntoVenta.Item("Rif") = String.Format("{0}-{1}", Cbo_Prefijo.Text, Trim(Txt_Rif.Text))
                DrPuntoVenta.Item("Nombre") = Trim(Txt_Nombre.Text)
                DrPuntoVenta.Item("Direccion") = Trim(Txt_Direccion.Text)
                DrPuntoVenta.Item("Pais") = Pais
                DrPuntoVenta.Item("Estado") = Estado
                DrPuntoVenta.Item("Ciudad") = Trim(Txt_Ciudad.Text)
                DrPuntoVenta.Item("Longitud") = 0
                DrPuntoVenta.Item("Latitud") = 0
                DrPuntoVenta.Item("CodigoPostal") = Trim(Txt_CodPostal.Text)
                DrPuntoVenta.Item("CodigoLocalizacion") = ""
                DrPuntoVenta.Item("Territorio") = ""
                DrPuntoVenta.Item("CodSunagro") = ""
                DrPuntoVenta.Item("PersonaContacto") = Trim(Txt_PersonaContacto.Text)
                DrPuntoVenta.Item("Telefono1") = Trim(Txt_Telefono.Text)
                DrPuntoVenta.Item("Telefono2") = Trim(Txt_TelefonoLocal.Text)
                DrPuntoVenta.Item("Telefono3") = Trim(Txt_TelefonoContacto.Text)
                DrPuntoVenta.Item("FechaNacimiento") = DTP_FechaNacimiento.Value.Date
                DrPuntoVenta.Item("FechaModificado") = Date.Now
                DrPuntoVenta.Item("FechaCreacion") = Date.Now

                DrPuntoVenta.Item("Condado") = Condado
                DrPuntoVenta.Item("Distrito") = Distrito
                DatosDireccionesCliente.Tables(0).Rows.Add(DrPuntoVenta)
            End If

            ' Frm_Clientes gets a copy of the whole set, including rows not touched here, so later
            ' edits on this form reach it only through another Accept.
            Frm_Clientes.DatosDireccionesCliente = DatosDireccionesCliente.Copy


            ' Only the FISCAL address feeds the main fields of Frm_Clientes; other codes change
            ' the DataSet alone.
            If Txt_CodigoDireccion.Text.Trim.ToUpper = "FISCAL" Then
                Frm_Clientes.Txt_Direccion.Text = Txt_Direccion.Text
                Frm_Clientes.Txt_Telefono.Text = Txt_Telefono.Text
                Frm_Clientes.Txt_TelefonoLocal.Text = Txt_TelefonoLocal.Text
                Frm_Clientes.Txt_Nombre.Text = Txt_Nombre.Text
                Frm_Clientes.DTP_FechaNacimiento.Value = DTP_FechaNacimiento.Value.Date
            End If


            ' The form is closed and disposed here, so an instance cannot be shown again after
            ' Accept.
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the search dialog modally with case LISTA_DIRECCIONES_CLIENTE and disposes it
    ''' afterwards; no result is read back in this method.
    ''' </summary>
    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim FrmBusqueda As New Frm_Busqueda
        FrmBusqueda.StartPosition = FormStartPosition.CenterScreen
        FrmBusqueda.Caso = "LISTA_DIRECCIONES_CLIENTE"
        FrmBusqueda.Text = "Buscar Direccines y Contactos"
        FrmBusqueda.Lbl_Buscar.Text = "Codigo/Dir./Nombre"
        FrmBusqueda.TopMost = True
        FrmBusqueda.txt_filtro.Focus()
        FrmBusqueda.ShowDialog()
        FrmBusqueda.Dispose()
    End Sub

    ''' <summary>
    ''' Runs only after Load has bound the countries and outside CargarDatos. A new country rebinds
    ''' the states and clears their selection; the county and district lists keep their items until
    ''' a state is chosen.
    ''' </summary>
    Private Sub Cbo_Pais_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Pais.SelectedIndexChanged
        If loaded AndAlso CargandoBuscador = False Then
            If Cbo_Pais.SelectedValue IsNot Nothing Then

                Dim Ds_Estados As New DataSet
                Ds_Estados = Globales.Ws.GetEstadosByCodPias(Cbo_Pais.SelectedValue)

                Cbo_Estado.DataSource = Ds_Estados.Tables(0)
                Cbo_Estado.DisplayMember = Trim(Ds_Estados.Tables(0).Columns("NombreEstado").ColumnName.ToString)
                Cbo_Estado.ValueMember = Trim(Ds_Estados.Tables(0).Columns("IDEstado").ColumnName.ToString)
                ' Clearing the index raises Cbo_Estado's handler with SelectedValue Nothing, so no
                ' county lookup follows.
                Cbo_Estado.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same cascade one level down: a chosen state rebinds the counties and clears their selection.
    ''' </summary>
    Private Sub Cbo_Estado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Estado.SelectedIndexChanged
        If loaded AndAlso CargandoBuscador = False Then
            If Cbo_Estado.SelectedValue IsNot Nothing Then
                Dim Ds_Condado As New DataSet
                Ds_Condado = Globales.Ws.GetCondadosByCodEstado(Cbo_Estado.SelectedValue)

                Cbo_Condado.DataSource = Ds_Condado.Tables(0)
                Cbo_Condado.DisplayMember = Trim(Ds_Condado.Tables(0).Columns("NombreCondado").ColumnName.ToString)
                Cbo_Condado.ValueMember = Trim(Ds_Condado.Tables(0).Columns("IDCondado").ColumnName.ToString)
                Cbo_Condado.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' A chosen county rebinds the districts and clears their selection; the district is the last
    ''' level.
    ''' </summary>
    Private Sub Cbo_Condado_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Condado.SelectedIndexChanged
        If loaded AndAlso CargandoBuscador = False Then
            If Cbo_Condado.SelectedValue IsNot Nothing Then

                Dim Ds_Distritos As New DataSet
                Ds_Distritos = Globales.Ws.GetDistritosByCodCondado(Cbo_Condado.SelectedValue)

                Cbo_Distrito.DataSource = Ds_Distritos.Tables(0)
                Cbo_Distrito.DisplayMember = Trim(Ds_Distritos.Tables(0).Columns("NombreDistrito").ColumnName.ToString)
                Cbo_Distrito.ValueMember = Trim(Ds_Distritos.Tables(0).Columns("IDDistrito").ColumnName.ToString)
                Cbo_Distrito.SelectedIndex = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears and re-enables only the TextBoxes directly inside ColorGroupBox1, including the code
    ''' box, so a new code can be typed. Nested controls and combos are handled by the lines after
    ''' the loop.
    ''' </summary>
    Private Sub Btn_Resetear_Click(sender As Object, e As EventArgs) Handles Btn_Resetear.Click
        For Each txt As TextBox In ColorGroupBox1.Controls.OfType(Of TextBox)()
            txt.Text = ""
            txt.Enabled = True
        Next
        Cbo_Pais.SelectedIndex = -1
        ' The state list keeps its items with nothing selected, while the county and district
        ' lists are removed.
        Cbo_Estado.SelectedIndex = -1
        Cbo_Condado.DataSource = Nothing
        Cbo_Distrito.DataSource = Nothing
        Cbo_Prefijo.SelectedIndex = -1
        DTP_FechaNacimiento.Value = Date.Today
    End Sub

    Private Sub Txt_Rif_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Rif.KeyDown
        ' Key filtering for the Rif box is left to SoloNumEntero.
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_Telefono_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Telefono.KeyDown
        SoloNumEntero(sender, e)
        ' Enter is marked handled and moves focus to the next phone field.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_TelefonoLocal.Focus()
        End If
    End Sub

    Private Sub Txt_TelefonoLocal_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TelefonoLocal.KeyDown
        SoloNumEntero(sender, e)
        ' Enter moves on from the local phone to the contact person.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_PersonaContacto.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shared by both phone boxes; sender is an Object, so TextLength and Text are resolved late. A
    ''' trimmed value under 10 characters shows the message and pulls focus back; a failure in that
    ''' late-bound access is caught and handled the same way.
    ''' </summary>
    Private Sub Txt_Telefono_LostFocus(sender As Object, e As EventArgs) Handles Txt_Telefono.LostFocus, Txt_TelefonoLocal.LostFocus
        If sender.TextLength > 0 Then
            Try
                If Len(Trim(sender.Text)) < 10 Then
                    FrmMensaje_SoloAceptar.Show("Formato de correo incorrecto", "Información del Sistema")
                    sender.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show("Formato de correo incorrecto", "Información del Sistema")
                sender.Focus()
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only warns; focus still leaves and the value stays. Accept repeats this check and is what
    ''' blocks saving.
    ''' </summary>
    Private Sub Txt_Telefono_Leave(sender As Object, e As EventArgs) Handles Txt_Telefono.Leave
        If Trim(sender.text).Length > 0 Then
            If (Globales.IsValidPhoneNumber(Trim(sender.Text), "3") Or IsValidPhoneNumber(Trim(sender.Text), "7")) = False Then
                FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del Sistema")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same warning for the local phone. The contact phone has no such handler and is checked only
    ''' in Accept.
    ''' </summary>
    Private Sub Txt_TelefonoLocal_Leave(sender As Object, e As EventArgs) Handles Txt_TelefonoLocal.Leave
        If Trim(sender.text).Length > 0 Then
            If (Globales.IsValidPhoneNumber(Trim(sender.Text), "3") Or IsValidPhoneNumber(Trim(sender.Text), "7")) = False Then
                FrmMensaje_SoloAceptar.Show("Formato de Telefono no valido", "Información del Sistema")
            End If
        End If

    End Sub

End Class
