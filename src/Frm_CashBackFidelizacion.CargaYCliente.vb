' Runs the loyalty cash-back payout screen. On load it shows the exchange rates, resets the entry
' controls, binds an empty ticket-line table from the web service to the grid, fills the customer
' fields from the shared DatosCliente data set, and enables only the payment-method buttons
' assigned to the current register. LimpiarControles is the reset path and is reused after load:
' it fetches a fresh empty ticket, the next document number and the register's payment methods
' again. Darformato must follow each rebinding of Grd_CashBack, because the newly generated
' columns come back with default visibility and layout. Closing with unsaved grid rows asks twice
' for confirmation, checks a permission or an authorizing user, and writes an audit entry before
' the form is disposed.
Partial Public Class Frm_CashBackFidelizacion
    Inherits System.Windows.Forms.Form

    Private Sub Frm_CashBackFidelizacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' The COP rate field and its caption are shown only when the POS configuration enables
        ' that currency; the rate text is still filled below either way.
        If Globales.ConfigPOS.Interfaces.VisibleCOP = False Then
            Label8.Visible = False
            Txt_tasaCOP.Visible = False
        End If

        ' Each rate is rounded to two decimals for display only; the stored configuration values
        ' are not changed.
        Txt_TasaUsd.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
        Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuro, 2)
        Txt_tasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)
        lbl_fechatransf.Visible = False
        FechaTransferencia.Enabled = False
        FechaTransferencia.Visible = False
        ' Capping MaxDate at today keeps a transfer date from being set in the future; the picker
        ' stays hidden and disabled until something else turns it on.
        FechaTransferencia.MaxDate = Date.Today
        FechaTransferencia.Value = Date.Today

        ' LimpiarControles blanks the customer fields, so it has to run before CargarCliente
        ' below; in the reverse order the loaded customer data would be wiped. It also calls Clear
        ' on DatosCashBack, so that data set must already exist when the form loads.
        LimpiarControles()
        Me.KeyPreview = True
        Correlativos()
        Txt_correo.ReadOnly = False

        ' Empty arguments request a blank ticket, whose line table gives the grid its column
        ' layout before any payment is added.
        DatosCashBack = Ws.GetTicketCashBackFidelizacion("", "", "")
        DenominacionEfectivoOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")

        Grd_CashBack.DataSource = DatosCashBack.Tables("LINE")
        Globales.FormatearGrid(Grd_CashBack)
        Darformato()
        CargarCliente()

        DatosFormaPago = Ws.GetFormaReintegroPorCaja(ConfigCaja.CodCaja)
        DatosBancos = Ws.GetBancoAll()

        ' Only RJButton controls directly inside Panel_FormaPago are treated as payment-method
        ' buttons; each button's caption is what gets matched against the register's TipoFPago
        ' values.
        Dim Botones As IEnumerable(Of KLK_ComponentesVisuales.Buttons.RJButton) = Panel_FormaPago.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()

        Try

            ' Each button whose caption matches a TipoFPago row (case-insensitive) gets that row's
            ' index as its Tag. Exit For leaves only the inner loop, so the first matching row
            ' wins. A button that already has a Tag keeps it, because the Tag is set only when it
            ' is Nothing. For example, a button captioned "efectivo" that matches row 2 gets Tag =
            ' 2.
            If DatosFormaPago.Tables.Count > 0 AndAlso DatosFormaPago.Tables(0).Rows.Count > 0 Then
                For Each Btn As KLK_ComponentesVisuales.Buttons.RJButton In Botones
                    For v As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(v)("TipoFPago").ToString.ToUpper = Btn.Text.ToUpper Then
                            If IsNothing(Btn.Tag) Then
                                Btn.Tag = v
                                Exit For
                            End If
                        End If
                    Next
                Next
            Else
                EVSAZA.FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
            End If

        Catch ex As Exception

        End Try

        ' This pass is separate from the Tag pass, so buttons are enabled or disabled even when
        ' that block fails or the register has no payment methods.
        For Each Btn As KLK_ComponentesVisuales.Buttons.RJButton In Botones
            If HabilitaFPago(Btn.Text) Then
                Btn.Enabled = True
            Else
                Btn.Enabled = False
            End If
        Next

        Btn_Eliminar.Enabled = True
        Btn_Agregar.Enabled = True
        Btn_Guardar.Enabled = True
        Btn_Salir.Enabled = True

    End Sub

    Private Sub Darformato()

        ' Every column is hidden first, so any extra column returned by the service stays out of
        ' view and only the nine named columns below are shown.
        For v = 0 To Grd_CashBack.Columns.Count - 1
            Grd_CashBack.Columns(v).Visible = False
        Next

        Grd_CashBack.Columns("NroLinea").Visible = True
        Grd_CashBack.Columns("Monto").Visible = True
        Grd_CashBack.Columns("NombreBanco").Visible = True
        Grd_CashBack.Columns("FormadePago").Visible = True
        Grd_CashBack.Columns("NroTransaccion").Visible = True
        Grd_CashBack.Columns("NroLote").Visible = True
        Grd_CashBack.Columns("MontoUsd").Visible = True
        Grd_CashBack.Columns("MontoOM").Visible = True
        Grd_CashBack.Columns("CodMoneda").Visible = True

        Grd_CashBack.Columns("FormadePago").HeaderText = "Forma de pago"
        Grd_CashBack.Columns("NroLinea").HeaderText = "Linea"
        Grd_CashBack.Columns("NombreBanco").HeaderText = "Nombre de banco"
        Grd_CashBack.Columns("NroTransaccion").HeaderText = "Nro. transacción"
        Grd_CashBack.Columns("Monto").HeaderText = "Monto"
        Grd_CashBack.Columns("NroLote").HeaderText = "Lote"
        Grd_CashBack.Columns("MontoUsd").HeaderText = "Monto USD"
        Grd_CashBack.Columns("MontoOM").HeaderText = "Monto OM"
        Grd_CashBack.Columns("CodMoneda").HeaderText = "Moneda"

        Grd_CashBack.Columns("NroLinea").DisplayIndex = 0
        Grd_CashBack.Columns("Monto").DisplayIndex = 1
        Grd_CashBack.Columns("MontoUsd").DisplayIndex = 2
        Grd_CashBack.Columns("MontoOM").DisplayIndex = 3
        Grd_CashBack.Columns("FormadePago").DisplayIndex = 4
        Grd_CashBack.Columns("NroTransaccion").DisplayIndex = 5
        Grd_CashBack.Columns("NroLote").DisplayIndex = 6
        Grd_CashBack.Columns("CodMoneda").DisplayIndex = 7
        Grd_CashBack.Columns("NombreBanco").DisplayIndex = 8

        ' The Venezuelan format provider applies to the local-currency amount only when the system
        ' culture is es-VE (compared case-insensitively); otherwise the column keeps the grid's
        ' default provider.
        If UCase(ConfigPOS.InfoCulturalSistema) = UCase("es-VE") Then
            Grd_CashBack.Columns("Monto").DefaultCellStyle.FormatProvider = VenezuelaFormat
        End If
        ' MontoUsd always uses en-US, so with "C2" a value of 12.5 shows as $12.50. MontoOM uses
        ' "N2" with no provider set here, giving two-decimal numbers without a currency symbol.
        Grd_CashBack.Columns("MontoUsd").DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("en-US")
        Grd_CashBack.Columns("Monto").DefaultCellStyle.Format = "C2"
        Grd_CashBack.Columns("MontoUsd").DefaultCellStyle.Format = "C2"
        Grd_CashBack.Columns("MontoOM").DefaultCellStyle.Format = "N2"

        Grd_CashBack.Columns("FormadePago").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_CashBack.Columns("NroLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_CashBack.Columns("NombreBanco").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_CashBack.Columns("Monto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_CashBack.Columns("MontoUsd").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_CashBack.Columns("MontoOM").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_CashBack.Columns("NroLote").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_CashBack.Columns("NroTransaccion").Width = 130
        Grd_CashBack.Columns("FormadePago").Width = 200
        Grd_CashBack.Columns("NroLinea").Width = 45
        Grd_CashBack.Columns("NombreBanco").Width = 175
        Grd_CashBack.Columns("Monto").Width = 120
        Grd_CashBack.Columns("NroLote").Width = 90
        Grd_CashBack.Columns("MontoUsd").Width = 100
        Grd_CashBack.Columns("MontoOM").Width = 100
        Grd_CashBack.Columns("CodMoneda").Width = 100

        Grd_CashBack.Columns("NroLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_CashBack.Columns("FormadePago").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_CashBack.Columns("NombreBanco").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_CashBack.Columns("NroTransaccion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_CashBack.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_CashBack.Columns("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_CashBack.Columns("MontoOM").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_CashBack.Columns("CodMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_CashBack.Columns("NroLote").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
    End Sub

    Private Sub Correlativos()
        ' The next ticket number is requested per register, so the label always shows the number
        ' for ConfigCaja.CodCaja, as returned by the service.
        Correlativo = Ws.GetNextNumTicketCashBackCorrelativo(ConfigCaja.CodCaja)
        Lbl_NumDoc.Text = Correlativo
    End Sub

    ''' <summary>
    ''' Returns the screen to a blank entry state: it zeroes the amount and balance fields, rebinds
    ''' the grid to a new empty ticket, takes the next document number, and re-evaluates which
    ''' payment buttons are enabled. Focus ends on the ID field.
    ''' </summary>
    Public Sub LimpiarControles()
        FechaTransferencia.Enabled = False
        FechaTransferencia.Visible = False
        FechaTransferencia.MaxDate = Date.Today
        FechaTransferencia.Value = Date.Today
        Txt_cedula.Text = ""
        Txt_nomcliente.Text = ""
        Txt_telefono.Text = ""
        Txt_correo.Text = ""
        Txt_direccion.Text = ""
        Txt_comentario.Text = ""
        Lbl_FormaPago.Text = "-"
        Lbl_Banco.Text = "-"
        Txt_NroTransaccion.Text = ""
        ' Clearing the last-selected payment method and label means a new operation does not carry
        ' over the previous selection.
        UltFPago_Seleccionada = ""
        UltLbfp_Seleccionada = ""
        Txt_MontoUsd.Text = FormatNumber(0, 2)
        Txt_MontoBs.Text = FormatNumber(0, 2)
        Txt_SaldoUSD.Text = FormatNumber(0, 2)
        Txt_PtosDisponibles.Text = FormatNumber(0, 2)
        Txt_TotalBs.Text = FormatNumber(0, 2)
        Txt_TotalUsd.Text = FormatNumber(0, 2)
        Txt_comentario.Enabled = True
        Txt_MontoUsd.Enabled = True
        Txt_MontoBs.Enabled = True
        Btn_Eliminar.Enabled = True
        Btn_Agregar.Enabled = True
        Btn_Guardar.Enabled = True
        DatosCashBack.Clear()
        DatosCashBack = Ws.GetTicketCashBackFidelizacion("", "", "")
        ' This binds by table index 1, while the load handler binds by the table name "LINE"; both
        ' must refer to the ticket's line table for Darformato to find its columns.
        Grd_CashBack.DataSource = DatosCashBack.Tables(1)
        FormatearGrid(Grd_CashBack)
        Darformato()
        Correlativos()
        DatosFormaPago = Ws.GetFormaReintegroPorCaja(ConfigCaja.CodCaja)

        ' A nonzero table count is treated as True here. Both branches with no payment methods
        ' show the same message.
        If DatosFormaPago.Tables.Count Then
            If DatosFormaPago.Tables(0).Rows.Count > 0 Then

            Else
                EVSAZA.FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
            End If
        Else
            EVSAZA.FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
        End If

        For Each Btn As KLK_ComponentesVisuales.Buttons.RJButton In Panel_FormaPago.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)
            If HabilitaFPago(Btn.Text) Then
                Btn.Enabled = True
            Else
                Btn.Enabled = False
            End If
        Next

        Txt_cedula.Focus()
    End Sub

    Private Sub Btn_Salir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Salir.Click
        MyClass.Close()
    End Sub

    Private Sub Frm_Pago_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The prompts appear only when lines were added and the payment was not marked finished;
        ' otherwise the form is disposed at once. Each prompt counts as accepted only when it
        ' returns 1.
        If Grd_CashBack.RowCount > 0 And PagoFinalizado = False Then
            If FrmMensaje_AceptarCancelar.Show("Se cancelaran todos los pagos agregados ¿Desea continuar?", "Información de sistema", "Aceptar", "Cancelar") = 1 Then
                If FrmMensaje_AceptarCancelar.Show("Esta acción eliminara los pagos registrados en la operacion. ¿Desea continuar?", "Información de sistema", "Aceptar", "Cancelar") = 1 Then
                    ' A user who lacks the FRONT_CancelarPagosCashBack permission needs another
                    ' user's authorization. Autorizado is set to False before the dialog, so only
                    ' a value set during authorization lets the close continue.
                    Dim Result As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CancelarPagosCashBack")
                    If Result = False Then
                        Autorizado = False
                        If Frm_Autorizacion.Created = False Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "ELIMINAR CASHBACK FIDELIZACION"
                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA PAGOS REGISTRADOS (CASHBACK FIDELIZACION)"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "ELIMINAR CASHBACK FIDELIZACION"
                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA PAGOS REGISTRADOS (CASHBACK FIDELIZACION)"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Autorizado = False Then
                            Me.KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    Else
                        ' With direct permission, the audit entry records the current user as both
                        ' actor and authorizer.
                        NombreAutorizado = Usuario
                    End If
                    ' The detail reads the first row of DatosCliente for the customer code, so a
                    ' loaded customer row is expected at this point.
                    Dim Detalle As String = String.Format("Elimino Pagos de Cashback generados: Factura: {0} del cliente: {1}/{2} en Caja: {3}", Lbl_NumDoc.Text, DatosCliente.Tables(0).Rows(0)("CodCliente"), Txt_nomcliente.Text, ConfigCaja.NomCaja)
                    Globales.CreateAuditoria(Usuario, "CashBack Fidelizacion", Detalle, Date.Now, "CashBack", NombreAutorizado)
                Else
                    Me.KeyPreview = True
                    Exit Sub
                End If
            Else
                Me.KeyPreview = True
                Exit Sub
            End If
        End If
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Copies the first customer row of DatosCliente into the form. Each DBNull field becomes an
    ''' empty text box. If the table has no rows, nothing changes; any exception shows an error and
    ''' clears the ID field.
    ''' </summary>
    Public Sub CargarCliente()
        Try
            If DatosCliente.Tables(0).Rows.Count > 0 Then

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("RifCliente")) Then
                    Txt_cedula.Text = ""
                Else
                    ' Substring(2) drops the first two characters of RifCliente, so "AB123"
                    ' becomes "123". A value shorter than two characters throws and ends up in the
                    ' Catch.
                    Txt_cedula.Text = DatosCliente.Tables(0).Rows(0)("RifCliente").ToString.Substring(2)
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("NomCliente")) Then
                    Txt_nomcliente.Text = ""
                Else
                    Txt_nomcliente.Text = DatosCliente.Tables(0).Rows(0)("NomCliente")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Telefono")) Then
                    Txt_telefono.Text = ""
                Else
                    Txt_telefono.Text = DatosCliente.Tables(0).Rows(0)("Telefono")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("CorreoElectronico")) Then
                    Txt_correo.Text = ""
                Else
                    Txt_correo.Text = DatosCliente.Tables(0).Rows(0)("CorreoElectronico")
                End If

                If IsDBNull(DatosCliente.Tables(0).Rows(0)("Direccion")) Then
                    Txt_direccion.Text = ""
                Else
                    Txt_direccion.Text = DatosCliente.Tables(0).Rows(0)("Direccion")

                End If

                ' Points and USD balance are filled only when loyalty settings exist. The balance
                ' is points times MontoUsdPorCadaPtsCashBack, so 150 points at 0.10 shows 15.00.
                If Globales.DatosFidelizacion.Tables.Count > 0 Then

                    If Globales.DatosFidelizacion.Tables(0).Rows.Count > 0 Then

                        Txt_PtosDisponibles.Text = FormatNumber(DatosCliente.Tables(0).Rows(0)("PtosAcumulados"), 2)
                        Txt_SaldoUSD.Text = FormatNumber((DatosCliente.Tables(0).Rows(0)("PtosAcumulados") * Globales.DatosFidelizacion.Tables(0).Rows(0)("MontoUsdPorCadaPtsCashBack")), 2)

                    End If

                End If


                Txt_MontoUsd.Focus()

            End If

        Catch ex As Exception
            EVSAZA.FrmMensaje_SoloAceptar.Show("Error al leer información del cliente", "Información del Sistema")
            Txt_cedula.Text = ""
            Txt_cedula.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the caption matches any TipoFPago row of the register's payment methods,
    ''' ignoring case. It returns False when there is no table, no rows, or no match.
    ''' </summary>
    Private Function HabilitaFPago(ByVal Fpago As String) As Boolean

        If DatosFormaPago.Tables.Count Then
            If DatosFormaPago.Tables(0).Rows.Count > 0 Then
                For i As Byte = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                    If Fpago.ToUpper = DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToUpper Then
                        Return True
                    End If
                Next

                Return False
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function


End Class
