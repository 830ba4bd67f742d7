' Builds a vault transfer (pase a bóveda) for the current cash register and sends it to the web
' service. The user picks a currency and pass type and enters amounts; Btn_Agregar_Click
' accumulates them as rows in the LINE table of DatosPaseBoveda, which the grid displays directly.
' Btn_Aceptar_Click and Btn_Anular_Click each ask for authorization, rebuild a single HDR row from
' the LINE totals, and post the whole DataSet through ws.CreateUpdatePaseBoveda. They differ in
' that annulment marks the header Rechazado and stores a reason. The form shares state with other
' code through globals such as Autorizado, NombreAutorizado, CodApertura and NroTurno, and the
' Load handler must run first because it binds the grid and fills the combos that the other
' handlers read.
Imports System.ComponentModel

Public Class Frm_Pase_Boveda
    Dim TipoEgreso As New DataSet
    ''' <summary>
    ''' Currencies returned by ws.GetMonedasTiendaAll; llenarcombo reads the description column of
    ''' its first table.
    ''' </summary>
    Dim TipoMoneda As New DataSet
    ''' <summary>
    ''' Holds the LINE table (one row per currency and pass type) bound to Grd_Monedas and the HDR
    ''' table rebuilt just before saving.
    ''' </summary>
    Dim DatosPaseBoveda As New DataSet
    ''' <summary>
    ''' Running or final total of the LINE amounts, kept as a String although it is filled from
    ''' Decimal sums.
    ''' </summary>
    Dim TotalPase As String
    ''' <summary>
    ''' Annulment reason read into the HDR Comentario column by Btn_Anular_Click through Me.Motivo.
    ''' </summary>
    Public Motivo As String

    ''' <summary>
    ''' Keyboard shortcuts work by clicking the matching button, so each key follows exactly the
    ''' same validation path as a mouse click. F3 and F4 are matched but do nothing.
    ''' </summary>
    Private Sub Frm_Egresos_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                Btn_Consultar.PerformClick()
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.F5
                Btn_Agregar.PerformClick()
            Case Keys.F6
                Btn_Eliminar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F3
            Case Keys.F4
        End Select

        ' Ctrl+Alt together, with any other key, moves focus into the lines grid.
        If e.Control And e.Alt Then
            Grd_Monedas.Focus()
            Grd_Monedas.Select()
        End If
    End Sub
    ''' <summary>
    ''' The order matters: combos are filled before LimpiarControles sets
    ''' Cbo_Tipo_Pase.SelectedIndex to 0. The grid is also bound to LINE before Darformato, which
    ''' addresses its columns by name.
    ''' </summary>
    Private Sub Frm_Egresos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ************************* INICIO SEGURIDAD V3: ATAJOS DE TECLADO DINÁMICOS *************************
        ' 1. Aplicamos la configuración global maestra a todos los botones de este formulario
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        ' ************************* FIN SEGURIDAD V3: ATAJOS DE TECLADO DINÁMICOS *************************
        Cbo_nombre.Items.Clear()
        TipoMoneda.Tables.Clear()
        Cbo_Tipo_Pase.Items.Clear()
        'buscar monedas'
        'Llama al WS para traer la data de la 
        'Moneda
        TipoMoneda = ws.GetMonedasTiendaAll()
        llenarcombo()
        'Pase Boveda
        DatosPaseBoveda = ws.GetPaseBoveda("", "")
        'grd pase boveda
        Grd_Monedas.DataSource = DatosPaseBoveda.Tables("LINE")
        FormatearGrid(Grd_Monedas)

        Darformato()
        LimpiarControles()
        'colocar foco en el primer control
        Cbo_nombre.Focus()
    End Sub
    ''' <summary>
    ''' Resets the entry controls and fetches the next pass number for this register. It runs on
    ''' load and again after every added line, so Txt_codigo is refreshed each time.
    ''' </summary>
    Private Sub LimpiarControles()
        Dim Codigos As New DataSet
        Codigos = ws.GetPaseBovedaCorrelativo(ConfigCaja.CodCaja)
        ' The first row of the first table must exist; a DBNull value there means no previous
        ' pass, so numbering starts at PB-00000001.
        If IsDBNull(Codigos.Tables(0).Rows(0)(0)) Then
            Txt_codigo.Text = "PB-" & "00000001"
        Else
            Txt_codigo.Text = Codigos.Tables(0).Rows(0)(0)
        End If
        Txt_monto.Text = ""
        Cbo_nombre.SelectedIndex = -1
        ' Index 0 is valid because llenarcombo always adds "Efectivo" before this runs.
        Cbo_Tipo_Pase.SelectedIndex = 0
        Txt_comentario.Text = ""
        ' A 100 ms one-shot timer moves focus to the currency combo after the form has finished
        ' showing, when a direct Focus call might not take effect.
        Timer1.Interval = 100
        Timer1.Enabled = True
        Timer1.Start()
    End Sub


    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        LimpiarControles()
    End Sub

    ''' <summary>
    ''' Saves the transfer. It needs at least one grid row and a selected vault, then authorization,
    ''' then builds the header and posts LINE and HDR together.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        'No debe permitir guardar sin productos
        If Grd_Monedas.RowCount = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe agregar un registro", "Información del Sistema")
        Else
            If Txt_nomcajaoperativa.Text.Trim = "" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una boveda", "Información del Sistema")
            Else

                'autorizado por:'
                Autorizado = False
                ' When the authorization dialog does not exist yet it is shown modally, so the
                ' Autorizado check below waits for it. Otherwise it is only brought to the front
                ' and the check runs immediately.
                If Frm_Autorizacion.Created = False Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "PASE A BOVEDA"
                    Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR PASE A BOVEDA"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True
                Else
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "PASE A BOVEDA"
                    Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR PASE A BOVEDA"
                    Frm_Autorizacion.TopMost = True
                End If
                If Autorizado = True Then
                    Autorizado = False
                    ' When no authorizing name came back, the current cashier's name is recorded
                    ' as the receiver.
                    If IsNothing(NombreAutorizado) Or NombreAutorizado = "" Or IsDBNull(NombreAutorizado) = True Then
                        NombreAutorizado = Nom_Cajero
                    End If
                    ' Sums Monto across all LINE rows. For example, lines of 100 and 50.5 give
                    ' 150.5.
                    TotalPase = (From s In DatosPaseBoveda.Tables("LINE") Select s.Field(Of Decimal)("Monto")).Sum
                    ' Clearing first guarantees the DataSet carries exactly one header row, even
                    ' if an earlier attempt left one behind.
                    DatosPaseBoveda.Tables("HDR").Clear()
                    Dim Datarow As DataRow
                    Datarow = DatosPaseBoveda.Tables("HDR").NewRow
                    Datarow("NroPase") = Txt_codigo.Text
                    Datarow("CodApertura") = CodApertura
                    Datarow("CodCaja") = ConfigCaja.CodCaja
                    Datarow("NomCaja") = ConfigCaja.NomCaja
                    Datarow("Fecha") = Today.Date
                    Datarow("Monto") = TotalPase
                    Datarow("Usuario") = NombreVendedorPOS
                    Datarow("AprobadoPor") = ""
                    Datarow("RecibidoPor") = NombreAutorizado
                    ' A normal save is sent as not posted and not rejected; Btn_Anular_Click sends
                    ' the same header with Rechazado set to True.
                    Datarow("Contabilizado") = False
                    Datarow("Rechazado") = False

                    Datarow("FechaContabilizado") = Today.Date
                    Datarow("Comentario") = ""
                    Datarow("Comentario1") = ""
                    Datarow("CodBovedaPrincipal") = Txt_idcajaoperativa.Text
                    Datarow("NombreBoveda") = Txt_nomcajaoperativa.Text
                    Datarow("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    Datarow("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    Datarow("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    Datarow("CodigoVendedorPOS") = CodigoVendedorPOS
                    Datarow("NombreVendedorPOS") = NombreVendedorPOS
                    Datarow("NroTurno") = NroTurno

                    DatosPaseBoveda.Tables("HDR").Rows.Add(Datarow)
                    Dim Mensaje As String

                    If DatosPaseBoveda.Tables("LINE").Rows.Count > 0 Then
                        Mensaje = ws.CreateUpdatePaseBoveda(DatosPaseBoveda)
                        ' The service returns "0" on success; any other string is treated as a
                        ' failure.
                        If Mensaje = "0" Then
                            Try
                                ' Errors from closing the splash are swallowed so that they cannot
                                ' block the result message.
                                CerrarSplashRobusto()
                            Catch
                            End Try

                            Btn_Aceptar.Enabled = True
                            FrmMensaje_SoloAceptar.Show("Pase a boveda grabado Satisfactoriamente", "Información del Sistema")

                            ' The form is closed and disposed on both success and failure, so a
                            ' failed save has to be re-entered from a new form.
                            Me.Close()
                            Me.Dispose()
                        Else
                            Try
                                CerrarSplashRobusto()
                            Catch
                            End Try

                            FrmMensaje_SoloAceptar.Show("Error al guardar pase a boveda", "Información del Sistema")
                            Me.Close()
                            Me.Dispose()
                        End If
                    Else
                        Try
                            CerrarSplashRobusto()
                        Catch
                        End Try

                        Btn_Aceptar.Enabled = True
                        FrmMensaje_SoloAceptar.Show("Transaccion Incompleta debe agregar por lo menos un tipo de moneda para continuar", "Información del Sistema")

                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs once: it sets focus and stops itself, and LimpiarControles restarts it on the next
    ''' reset.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Cbo_nombre.Focus()
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Enter (key code 13) is marked handled so no beep or default action occurs, and focus moves
    ''' to the amount box.
    ''' </summary>
    Private Sub Cmb_tipo_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = 13 Then
            e.Handled = True
            Txt_monto.Focus()
        End If
    End Sub

    Private Sub Cmb_supervisor_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = 13 Then
            e.Handled = True
            Txt_comentario.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the comment box submits the whole transfer through Btn_Aceptar.
    ''' </summary>
    Private Sub Txt_comentario_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_comentario.KeyDown
        If e.KeyCode = 13 Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Fills the currency combo from TipoMoneda. When VisibleCOP is False, a currency whose
    ''' description upper-cases to "PESOS" is skipped; for example, "Pesos" is left out but
    ''' "Dolares" is added. The pass-type combo gets one entry, "Efectivo".
    ''' </summary>
    Private Sub llenarcombo()
        For i = 0 To TipoMoneda.Tables(0).Rows.Count - 1
            If ConfigPOS.Interfaces.VisibleCOP = False And UCase(TipoMoneda.Tables(0).Rows(i)("DescripcionMoneda")) = "PESOS" Then
            Else
                Cbo_nombre.Items.Add(TipoMoneda.Tables(0).Rows(i)("DescripcionMoneda"))
            End If
        Next
        Cbo_Tipo_Pase.Items.Add("Efectivo")

    End Sub
        ''' <summary>
        ''' Hides the internal code columns, sets readable headers, and makes every column fill the
        ''' grid width. It requires the grid to be bound to LINE already.
        ''' </summary>
        Sub Darformato()
            'aplica el formato
            Grd_Monedas.Columns("NroPase").Visible = False
            Grd_Monedas.Columns("NroLinea").Visible = True
            Grd_Monedas.Columns("CodApertura").Visible = False
            Grd_Monedas.Columns("CodCaja").Visible = False
            Grd_Monedas.Columns("NomCaja").Visible = True
            Grd_Monedas.Columns("Fecha").Visible = True
            Grd_Monedas.Columns("Tipo_Pase").Visible = True
            Grd_Monedas.Columns("TipoMoneda").Visible = True
            Grd_Monedas.Columns("Monto").Visible = True
            'cambiamos los titulos de las columnas
            Grd_Monedas.Columns("NroPase").HeaderText = "Nro Pase"
            Grd_Monedas.Columns("NroLinea").HeaderText = "NroLinea"
            Grd_Monedas.Columns("CodApertura").HeaderText = "Codigo Apertura"
            Grd_Monedas.Columns("CodCaja").HeaderText = "Codigo Caja"
            Grd_Monedas.Columns("NomCaja").HeaderText = "Caja"
            Grd_Monedas.Columns("Fecha").HeaderText = "Fecha"
            Grd_Monedas.Columns("Tipo_Pase").HeaderText = "Tipo Pase"
            Grd_Monedas.Columns("TipoMoneda").HeaderText = "Moneda"
            Grd_Monedas.Columns("Monto").HeaderText = "Monto Total"
            ' N2 shows two decimals with group separators, for example 1234.5 as 1,234.50 under a
            ' comma-grouping culture.
            Grd_Monedas.Columns("Monto").DefaultCellStyle.Format = "N2"

            Grd_Monedas.Columns("NroPase").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("NroLinea").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("CodApertura").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("CodCaja").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("NomCaja").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("Fecha").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("Tipo_Pase").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("TipoMoneda").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Grd_Monedas.Columns("Monto").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub


    ''' <summary>
    ''' Validates the currency, pass type and a non-zero numeric amount, then either adds the amount
    ''' to an existing line or appends a new one.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        Dim Total As Decimal
        Total = 0
        If Cbo_nombre.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una moneda", "Información del Sistema")
            Cbo_nombre.Focus()
            Cbo_nombre.DroppedDown = True
            Exit Sub
        End If

        If Cbo_Tipo_Pase.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de pase", "Información del Sistema")
            Cbo_Tipo_Pase.Focus()
            Cbo_Tipo_Pase.DroppedDown = True
            Exit Sub
        End If


        ' IsNumeric is checked before CDec so that text such as "abc" shows a message instead of
        ' throwing.
        If IsNumeric(Txt_monto.Text) = False Then
            FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
            Txt_monto.Focus()
            Exit Sub
        ElseIf CDec(Txt_monto.Text) = 0 Then
            FrmMensaje_SoloAceptar.Show("El monto a aplicar es cero", "Información del Sistema")
            Txt_monto.Focus()
            Exit Sub
        End If

        Dim Seencontro As String
        Seencontro = 0
        ' Reset here only; the saved total is recomputed from the LINE rows in Btn_Aceptar_Click.
        TotalPase = 0
        ' Lines are merged by currency plus pass type. For example, an existing Dolares/Efectivo
        ' line of 20 becomes 50 when 30 is added, and no new row is created. The loop does not
        ' stop at the first match.
        For i = DatosPaseBoveda.Tables("LINE").Rows.Count - 1 To 0 Step -1
            If DatosPaseBoveda.Tables("LINE").Rows(i)("TipoMoneda") = Cbo_nombre.Text _
            And DatosPaseBoveda.Tables("LINE").Rows(i)("Tipo_Pase") = Cbo_Tipo_Pase.Text Then
                DatosPaseBoveda.Tables("LINE").Rows(i)("Monto") += CDec(Txt_monto.Text)
                Seencontro = 1
            End If
        Next

        Try
            If Seencontro = 0 Then
                Dim DataRow As DataRow
                DataRow = DatosPaseBoveda.Tables("LINE").NewRow
                DataRow("NroPase") = Txt_codigo.Text
                ' The line number is the row count plus one, taken before the add. Lines stay
                ' numbered 1..n because Btn_Eliminar_Click renumbers them after each removal.
                DataRow("NroLinea") = DatosPaseBoveda.Tables("LINE").Rows.Count + 1
                DataRow("CodApertura") = CodApertura
                DataRow("CodCaja") = ConfigCaja.CodCaja
                DataRow("NomCaja") = ConfigCaja.NomCaja
                DataRow("Fecha") = Today.Date
                DataRow("Tipo_Pase") = Cbo_Tipo_Pase.Text
                DataRow("TipoMoneda") = Cbo_nombre.Text
                DataRow("Monto") = CDec(Txt_monto.Text)
                ' The comment typed at this moment is stored on the line only when a new line is
                ' created; merged amounts keep the first line's comment.
                DataRow("Comentario") = Txt_comentario.Text
                DatosPaseBoveda.Tables("LINE").Rows.Add(DataRow)

            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try
        ' Clears the amount and comment for the next entry and refetches the pass number.
        LimpiarControles()
        Cbo_nombre.Focus()
    End Sub


    ''' <summary>
    ''' SoloNum handles each key first; Enter then moves focus to the Add button instead of adding
    ''' directly.
    ''' </summary>
    Private Sub Txt_monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_monto.KeyDown
        Call SoloNum(sender, e)
        If e.KeyCode = 13 Then
            e.Handled = True
            Btn_Agregar.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Removes the line whose NroLinea matches the grid's current row. It then renumbers the
    ''' remaining lines consecutively and recomputes TotalPase. Any exception is silently ignored.
    ''' </summary>
    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Dim Valores As Double
        Try
            If Grd_Monedas.RowCount = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe agregar un registro", "Información del Sistema")
                Exit Sub
            End If
            Valores = Grd_Monedas.CurrentCell.RowIndex

            For i = DatosPaseBoveda.Tables("LINE").Rows.Count - 1 To 0 Step -1
                If DatosPaseBoveda.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                    ' Matching is by NroLinea rather than by grid position, so the correct DataRow
                    ' is found even if the grid is sorted.
                    If DatosPaseBoveda.Tables("LINE").Rows(i).Item("NroLinea") = Grd_Monedas.CurrentRow.Cells("NroLinea").Value Then
                        DatosPaseBoveda.Tables("LINE").Rows.RemoveAt(i)
                        Dim Nrolinea As Integer = 0
                        TotalPase = 0
                        For x = 0 To DatosPaseBoveda.Tables("LINE").Rows.Count - 1
                            If DatosPaseBoveda.Tables("LINE").Rows(x).RowState <> DataRowState.Deleted Then
                                Nrolinea += 1
                                DatosPaseBoveda.Tables("LINE").Rows(x).Item("NroLinea") = Nrolinea
                                TotalPase += DatosPaseBoveda.Tables("LINE").Rows(x).Item("Monto")
                            End If
                        Next
                        Exit For
                    End If
                End If
            Next
        Catch
        End Try

        Cbo_nombre.Focus()
    End Sub

    ''' <summary>
    ''' Opens the pass search non-modally, so this handler returns at once while the search window
    ''' stays open.
    ''' </summary>
    Private Sub Btn_Consultar_Click(sender As Object, e As EventArgs) Handles Btn_Consultar.Click
        Dim f2 As New Frm_Busqueda
        f2.StartPosition = FormStartPosition.CenterScreen
        f2.Caso = "BUSCARPASESBOVEDA"
        f2.Text = "Buscar Pases Boveda"
        f2.Lbl_Buscar.Text = "Status"
        f2.Show()
        f2.txt_filtro.Focus()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Annuls a transfer. It follows the same authorization and header-building path as
    ''' Btn_Aceptar_Click, but it exits when authorization is refused, asks for a reason, and sends
    ''' the header with Rechazado set to True.
    ''' </summary>
    Private Sub Btn_Anular_Click(sender As Object, e As EventArgs) Handles Btn_Anular.Click
        If Grd_Monedas.RowCount = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe agregar un registro", "Información del Sistema")
        Else
            'clave de autorizacion para anular '
            Autorizado = False
            If Frm_Autorizacion.Created = False Then

                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "PASE A BOVEDA"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR PASE A BOVEDA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "PASE A BOVEDA"
                Frm_Autorizacion.lbl_Permiso.Text = "ANULAR PASE A BOVEDA"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = True Then
                Autorizado = False
                If IsNothing(NombreAutorizado) Or NombreAutorizado = "" Or IsDBNull(NombreAutorizado) = True Then
                    NombreAutorizado = Nom_Cajero
                End If
            Else

                Exit Sub
            End If



            'solicitar motivo'
            Dim Motivo As String = ""
            ' The reason dialog is modal only when it is first created; if it already exists it is
            ' brought forward and execution continues without waiting.
            If Frm_Motivo.Created = False Then
                Frm_Motivo.StartPosition = FormStartPosition.CenterScreen
                Frm_Motivo.Caso = "ANULAR_PASE_BOVEDA"
                Frm_Motivo.TopMost = True
                Frm_Motivo.BringToFront()
                Frm_Motivo.Txt_Motivo.Focus()
                Frm_Motivo.ShowDialog()
            Else
                Frm_Motivo.Caso = "ANULAR_PASE_BOVEDA"
                Frm_Motivo.BringToFront()
                Frm_Motivo.Txt_Motivo.Focus()

            End If


            TotalPase = (From s In DatosPaseBoveda.Tables("LINE") Select s.Field(Of Decimal)("Monto")).Sum
            DatosPaseBoveda.Tables("HDR").Clear()
            Dim Datarow As DataRow
            Datarow = DatosPaseBoveda.Tables("HDR").NewRow
            Datarow("NroPase") = Txt_codigo.Text
            Datarow("CodApertura") = CodApertura
            Datarow("CodCaja") = ConfigCaja.CodCaja
            Datarow("NomCaja") = ConfigCaja.NomCaja
            Datarow("Fecha") = Today.Date
            Datarow("Monto") = TotalPase
            Datarow("Usuario") = NombreVendedorPOS
            Datarow("AprobadoPor") = ""
            Datarow("RecibidoPor") = NombreAutorizado
            Datarow("Contabilizado") = False
            Datarow("Rechazado") = True

            Datarow("FechaContabilizado") = Today.Date
            ' The comment is read from the form-level Motivo field (Me.Motivo), not from the local
            ' Motivo declared above.
            Datarow("Comentario") = Me.Motivo
            Datarow("Comentario1") = ""
            Datarow("CodBovedaPrincipal") = Txt_idcajaoperativa.Text
            Datarow("NombreBoveda") = Txt_nomcajaoperativa.Text
            Datarow("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            Datarow("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            Datarow("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
            Datarow("CodigoVendedorPOS") = CodigoVendedorPOS
            Datarow("NombreVendedorPOS") = NombreVendedorPOS
            Datarow("NroTurno") = NroTurno

            DatosPaseBoveda.Tables("HDR").Rows.Add(Datarow)
            Dim Mensaje As String
            ' The service is called only when there is at least one line.
            If DatosPaseBoveda.Tables("LINE").Rows.Count > 0 Then
                Mensaje = ws.CreateUpdatePaseBoveda(DatosPaseBoveda)
            End If
            If Mensaje = "0" Then

                Try
                    CerrarSplashRobusto()
                Catch
                End Try

                Btn_Aceptar.Enabled = True
                FrmMensaje_SoloAceptar.Show("Pase a boveda grabado Satisfactoriamente", "Información del Sistema")
                Me.Close()
                Me.Dispose()

            Else
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                FrmMensaje_SoloAceptar.Show("Error al guardar pase a boveda", "Información del Sistema")
                Me.Close()
                Me.Dispose()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Opens the operating-vault search non-modally with case CAJAOPERATIVA. Txt_nomcajaoperativa
    ''' must hold a vault name before Btn_Aceptar_Click will save.
    ''' </summary>
    Private Sub Btn_Busqueda_Click(sender As Object, e As EventArgs) Handles Btn_Busqueda.Click
        Dim f2 As New Frm_Busqueda
        f2.StartPosition = FormStartPosition.CenterScreen
        f2.Caso = "CAJAOPERATIVA"
        f2.Text = "Buscar Caja Operativa"

        f2.Show()
        f2.txt_filtro.Focus()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Every key press in the amount box is passed to DecimalPointComa; KeyDown separately passes
    ''' keys to SoloNum.
    ''' </summary>
    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        Call DecimalPointComa(sender, e)
    End Sub
End Class
