' Sets up and runs the payment-entry form. Load pulls the Cobros, ReciboCobros, Vueltos,
' reintegro, anticipo, payment-method and bank data through Ws, binds the payment lines to
' Grd_Pagos, and fills the amount, rate and IGTF fields from Frm_CobroFactura and ConfigPOS.
' FormatoPantalla and Darformato then shape the screen and the grid, and each payment-method
' button stores in its Tag the row index of its matching DatosFormaPago entry. Btn_Contado_Click
' re-applies the button enablement rules and, when the grid is empty, resets the amounts to the
' invoice total. KeyDown turns function keys and Alt+letter combinations into button clicks, which
' works because Load turns on KeyPreview at its end.
Imports EVSAZA.Globales
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports KLK_ComponentesVisuales.UI
Imports KLK_ComponentesVisuales.Buttons
Imports EVSAZA.TecladoTactilManager

Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives keys before the focused control because Load sets KeyPreview. Each shortcut runs
    ''' through PerformClick, which raises Click only when the button can be selected, so a disabled
    ''' or hidden button ignores its key. The CType casts assume every one of these controls derives
    ''' from Button.
    ''' </summary>
    Private Sub Frm_PagoCred_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        'Accion Dependiendo del Atajo del Teclado.  
        Select Case e.KeyCode
            ' The function-key cases ignore modifiers, so Alt+F4 or Ctrl+F5 reach the same branch
            ' as a plain F4 or F5.
            Case Keys.F2
                'Llama a Guardar Pago)
                CType(Btn_guardar, Button).PerformClick()
            Case Keys.F3
                'Llama a Agregar Tarjeta de Credito)
            Case Keys.F4
                'Llama a Total
                Lbl_TextoEfectivoBs_Click(Lbl_TextoEfectivoBs, New EventArgs())
            Case Keys.F5
                'Llama a Agregar)
                CType(Btn_Agregar, Button).PerformClick()
            Case Keys.F6
                'Llama a Eliminar)
                CType(Btn_Eliminar, Button).PerformClick()
            Case Keys.F7
                'Llama a Contado)
                CType(Btn_Contado, Button).PerformClick()
            Case Keys.F8
                'Llama a Vuelto)
            Case Keys.F9
                'Llama a Anticipo)
            Case Keys.F10
                'Llama a Transferencia) 
                CType(Btn_Banco, Button).PerformClick()
            Case Keys.Escape
                'Llama a Cancelar) 
                CType(Btn_Cancelar, Button).PerformClick()
        End Select
        ' The Alt checks run after the Select as independent Ifs. A key press can therefore match
        ' one function-key case and, with Alt held, one of these letters in the same call.
        If e.Alt And e.KeyCode = Keys.A Then
            CType(Btn_Efectivo, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.B Then
            CType(Btn_EfectivoOM, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.C Then
            CType(Btn_PagoRapidoOM, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.D Then
            CType(Btn_PagoNotaCredito, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.E Then
            CType(Btn_TarjetaDebito, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.F Then
            CType(Btn_TarjetaCredito, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.G Then
            CType(Btn_TarjetaOM, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.H Then
            CType(Btn_Transferencia, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.I Then
            CType(Btn_TransferenciaOM, Button).PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.J Then
            CType(Btn_Merchant, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.K Then
            CType(Btn_MegaSoft, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.L Then
            CType(Btn_PagoMovil, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.M Then
            CType(Btn_BioPago, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.N Then
            CType(Btn_GiftCard, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.O Then
            CType(Btn_Wallet, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.P Then
            CType(Btn_AnticipoDifCambiario, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.Q Then
            CType(Btn_BeneficioCorp, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.R Then
            CType(Btn_PagosEcommerce, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.S Then
            CType(Btn_Cupon, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.T Then
            CType(Btn_OtrasFormasPago, Button).PerformClick()
        End If

        If e.Alt And e.KeyCode = Keys.U Then
            CType(Btn_PuntosFidelidad, Button).PerformClick()
        End If

        ' Fires for any key pressed while both Ctrl and Alt are held. Ctrl+Alt+A therefore clicks
        ' Btn_Efectivo above and then moves focus to the grid.
        If e.Control And e.Alt Then
            Grd_Pagos.Focus()
            Grd_Pagos.Select()
        End If
    End Sub

    ''' <summary>
    ''' The order of steps matters. The data tables must be loaded and bound before the grid is
    ''' formatted, and button texts must be final before they are matched against DatosFormaPago and
    ''' HabilitaFPago.
    ''' </summary>
    Private Sub Frm_PagoCred_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Try
            ' The context menu that opens the on-screen keyboard is attached only on touch devices
            ' without a keyboard. Any exception from the detection is swallowed, which leaves
            ' whatever menu the designer assigned.
            If EsDispositivoTactilSinTeclado() AndAlso Not ConfigCaja.SuprimirTecladoVirtual Then
                Me.ContextMenuStrip = ContextMenuStrip1
            Else
                Me.ContextMenuStrip = Nothing
            End If
        Catch ex As Exception
        End Try
        Btn_Banco.Enabled = False
        'Llena Tabla de Cobros.
        Btn_Contado.Checked = True
        Cobros = Ws.GetTablaCobrosByCodigo("")
        ReciboCobros = Ws.GetTablasReciboCobroByCodigo("", "")
        Vueltos = Ws.GetTablaVueltosSelectRow("", "", "")
        DatosReIntegro = Ws.GetTablaReitegroByCodigo("", "")
        ' These two tables are loaded and then emptied at once, so the form starts with their
        ' column structure and no rows.
        DatosReIntegro.Clear()
        EfectivoReIntegroOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        EfectivoReIntegroOM.Clear()

        DatosAnticipo = Ws.GetAnticipoClienteRecibo("", "", "")
        DatosFormaPago = Ws.GetFormaPagoPorCaja(ConfigCaja.CodCaja)
        DatosBancos = Ws.GetBancoAll()
        ' Darformato and FormatearGrid address columns by name, so they must run after this
        ' binding. If a named column is absent, Columns.Item throws.
        Grd_Pagos.DataSource = Cobros.Tables("LINE")
        FormatearGrid(Grd_Pagos)
        FormatoPantalla()
        Darformato()
        '(1)---> Se iguala el Txt_Usd1 al Txt_Usd1 para que sea visible el cursor en el Txt_Usd1
        Txt_Usd1.Text = Txt_Usd.Text '1 usd
        '(2--> Se iguala el Txt_Monto al Txt_Monto1 para que sea visible el cursor en el Txt_Monto1)
        Txt_Monto1.Text = Txt_Monto.Text '1 bs
        ' Captured once at load as the starting amounts. Later edits to Txt_Monto or Txt_Usd do
        ' not update them.
        MontoApagarBS = Txt_Monto.Text
        MontoApagarUSD = Txt_Usd.Text
        ' Converts the USD total from the calling form into the local amount. For example, 10 USD
        ' at a TasaUsd of 36.5 gives FormatNumber(365), which is "365.00" with the default two
        ' decimals.
        TotalPagarOriginal = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrarUsd.Text) * ConfigPOS.TasaCambio.TasaUsd)
        '************* Contabilizacion con FechaderecepcionaY Locales ********************************'
        Label31.Visible = Frm_CobroFactura.ContabilizacionFechasAnteriores
        ' The contabilization date is shown only when Frm_CobroFactura allows earlier dates, and
        ' it is displayed as a short date.
        lblfecha.Visible = Frm_CobroFactura.ContabilizacionFechasAnteriores
        lblfecha.Text = FormatDateTime(G_FechaContabilizacion, DateFormat.ShortDate)

        '*****************************************************************************************'
        Txt_TasaUsd.Text = FormatNumber(ConfigPOS.TasaCambio.TasaUsd, 2) 'Muestra el formato punto por mil. 
        Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuro, 2)

        Txt_tasaCOP.Text = FormatNumber(ConfigPOS.TasaCambio.TasaPesos, 2) 'Muestra el formato punto por mil.
        ' CDec throws if Txt_TpagarIGTF or Txt_Pagado does not already hold numeric text. Worked
        ' example: 378.00 to pay with IGTF and 100.00 paid leaves 278.00.
        Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
        Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

        ' The local amount is first turned into USD with four decimals, then multiplied by the COP
        ' rate parsed back from its formatted text box. For example, 365 / 36.5 = 10.0000, and at
        ' a COP rate of 4000 that gives 40000, shown as "40,000.00".
        Dim MontoRestanCop As Decimal = Picardecimales(CDbl(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd, 4) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
        MontoRestanCop = Picardecimales(MontoRestanCop, 2)
        Txt_MontoCOP.Text = FormatNumber(MontoRestanCop, 2)

        ' Fetches the collection number for this register now, before any payment line is entered.
        NroCobro = Ws.GetNextNumCobro(ConfigCaja.CodCaja)

        ' This text must be set before the Tag matching and HabilitaFPago below, because both
        ' compare against the button's current Text.
        If (ConfigPOS.Modulos.ManejaSaldoAfavor = True) Then
            Btn_PagoNotaCredito.Text = "Anticipo Cliente"
        Else
            Btn_PagoNotaCredito.Text = "Nota de crédito"
        End If

        ' OfType returns a lazy query, so each For Each below enumerates the panel's RJButtons
        ' again.
        Dim Controles = Panel_FormaPago.Controls.OfType(Of RJButton)()
        'aquui agregar el tag a cada boton

        Try
            ' Gives each button the index of the first row whose TipoFPago equals its text,
            ' ignoring case. If row 2 holds "EFECTIVO", a button reading "Efectivo" gets Tag = 2.
            ' A button with no matching row keeps Tag = Nothing, and a button that already has a
            ' Tag is left unchanged. Exceptions in this block are swallowed.
            If DatosFormaPago.Tables.Count > 0 AndAlso DatosFormaPago.Tables(0).Rows.Count > 0 Then
                For Each btn In Controles
                    For i = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                        If DatosFormaPago.Tables(0).Rows(i).Item("TipoFPago").ToString.ToUpper = btn.Text.ToUpper Then
                            If IsNothing(btn.Tag) Then
                                btn.Tag = i
                                Exit For
                            End If
                        End If
                    Next
                Next
            Else
                FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
            End If
        Catch ex As Exception
        End Try


        ' Enablement is recomputed from the button text for every payment-method button, which
        ' overrides any designer state.
        For Each btn In Controles
            If HabilitaFPago(btn.Text) Then
                btn.Enabled = True
            Else
                btn.Enabled = False
            End If
        Next


        ' Runs after the HabilitaFPago loop so that the terminal buttons stay disabled while no
        ' merchant connection exists, whatever HabilitaFPago returned.
        If ms.MerchantConectado = False Then
            Btn_Merchant.Enabled = False
            Btn_MegaSoft.Enabled = False
        End If

        'Desbloquear 
        'Desbloquear Botones
        Btn_guardar.Enabled = True
        Btn_Eliminar.Enabled = True
        Btn_Agregar.Enabled = True
        Btn_Cancelar.Enabled = True
        Btn_Contado.Enabled = True

        ' GeneraIgft is assigned only when IGTF is on for both the company and the register;
        ' otherwise it keeps its earlier value. UCase makes the setting case-insensitive. "S"
        ' always charges, "P" asks the cashier (1 means Aceptar), "N" never charges, and any other
        ' value charges.
        If (ConfigEmpresa.IGTF = True) Then
            'Proceso de Cobro de IGTF////////////////
            If (ConfigCaja.IGTFCaja) Then


                If UCase(ConfigPOS.IGTF.CobrarIGTF) = "S" Then
                    GeneraIgft = True
                ElseIf UCase(ConfigPOS.IGTF.CobrarIGTF) = "P" Then
                    'Generacion de mensaje y validaciopn boton
                    If FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL IGTF?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        GeneraIgft = True
                    Else
                        GeneraIgft = False
                    End If

                ElseIf UCase(ConfigPOS.IGTF.CobrarIGTF) = "N" Then
                    GeneraIgft = False
                Else
                    GeneraIgft = True
                End If
            End If

        End If

        ValidarCasheaPorPasarelaDePago = ConfigCaja.PasarelaPago AndAlso (ms.CasheaMegasoft OrElse stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos)
        ' Set last so the KeyDown shortcuts only take effect once loading has finished.
        Me.KeyPreview = True

    End Sub


    ''' <summary>
    ''' Hides the IGTF and COP fields that are not in use and moves the USD and bolívar rows up by
    ''' one box height plus a pixel to close the gap. Each call shifts the controls again, so it
    ''' must run only once per form load.
    ''' </summary>
    Private Sub FormatoPantalla()
        If ConfigEmpresa.IGTF = False Then
            Label23.Visible = False
            Label22.Visible = False
            Txt_TpagarIGTF.Visible = False
            Txt_IGTF.Visible = False
            Txt_TMontoIGTF.Visible = False
            Txt_MontoIGTF.Visible = False

        End If

        If ConfigPOS.Interfaces.VisibleCOP = False Then
            Label30.Visible = False
            Txt_MontoCOP.Visible = False
            Label29.Visible = False
            Txt_tasaCOP.Visible = False
        End If

        ' When only COP is visible, or when both COP and IGTF are visible, nothing moves. When
        ' IGTF is on and COP is hidden, the IGTF boxes also move up, by exactly their height.
        If ConfigPOS.Interfaces.VisibleCOP = False AndAlso ConfigEmpresa.IGTF = False Then
            'Ubicacion para USD en caja 
            Txt_Usd.Location = New Point(Txt_Usd.Left, Txt_Usd.Top - Txt_Usd.Height - 1)
            Txt_Monto.Location = New Point(Txt_Usd.Left, Txt_Monto.Top - Txt_Monto.Height - 1)
            Label19.Location = New Point(Label19.Left, Label19.Top - Txt_Usd.Height - 1)
            Lbl_TextoEfectivoBs.Location = New Point(Lbl_TextoEfectivoBs.Left, Lbl_TextoEfectivoBs.Top - Txt_Monto.Height - 1)
        ElseIf ConfigPOS.Interfaces.VisibleCOP = True AndAlso ConfigEmpresa.IGTF = False Then
            Exit Sub
        ElseIf ConfigPOS.Interfaces.VisibleCOP = False AndAlso ConfigEmpresa.IGTF Then
            Txt_Usd.Location = New Point(Txt_Usd.Left, Txt_Usd.Top - Txt_Usd.Height - 1)
            Txt_Monto.Location = New Point(Txt_Monto.Left, Txt_Monto.Top - Txt_Monto.Height - 1)
            Txt_MontoIGTF.Location = New Point(Txt_MontoIGTF.Left, Txt_MontoIGTF.Top - Txt_MontoIGTF.Height)
            Txt_TMontoIGTF.Location = New Point(Txt_TMontoIGTF.Left, Txt_TMontoIGTF.Top - Txt_TMontoIGTF.Height)

            Label19.Location = New Point(Label19.Left, Label19.Top - Txt_Usd.Height - 1)
            Lbl_TextoEfectivoBs.Location = New Point(Lbl_TextoEfectivoBs.Left, Lbl_TextoEfectivoBs.Top - Txt_Monto.Height - 1)
            Label23.Location = New Point(Label23.Left, Label23.Top - Txt_MontoIGTF.Height - 1)
            Label22.Location = New Point(Label22.Left, Label22.Top - Txt_TMontoIGTF.Height - 1)
        Else

        End If


    End Sub

    ''' <summary>
    ''' Hides every bound column, then shows eight of them. The display order is Linea, Monto, Monto
    ''' OM, Forma Pago, N. Transacción, Lote, Moneda, Banco, and both amount columns use two-decimal
    ''' number format.
    ''' </summary>
    Private Sub Darformato()
        Dim i As Integer
        For i = 0 To Grd_Pagos.Columns.Count - 1
            Grd_Pagos.Columns(i).Visible = False
        Next

        Grd_Pagos.Columns.Item("NroLinea").Visible = True
        Grd_Pagos.Columns.Item("Monto").Visible = True
        Grd_Pagos.Columns.Item("NombreBanco").Visible = True
        Grd_Pagos.Columns.Item("FormadePago").Visible = True
        Grd_Pagos.Columns.Item("NTransaccion").Visible = True
        Grd_Pagos.Columns.Item("TarjetaCredito").Visible = True
        Grd_Pagos.Columns.Item("MontoUsd").Visible = True
        Grd_Pagos.Columns.Item("ComentarioUSD").Visible = True

        Grd_Pagos.Columns.Item("FormadePago").HeaderText = "Forma Pago"
        Grd_Pagos.Columns.Item("NroLinea").HeaderText = "Linea"
        Grd_Pagos.Columns.Item("NombreBanco").HeaderText = "Banco"
        Grd_Pagos.Columns.Item("NTransaccion").HeaderText = "N. Transacción"
        Grd_Pagos.Columns.Item("Monto").HeaderText = "Monto"
        Grd_Pagos.Columns.Item("TarjetaCredito").HeaderText = "Lote"
        Grd_Pagos.Columns.Item("MontoUsd").HeaderText = "Monto OM"
        Grd_Pagos.Columns.Item("ComentarioUSD").HeaderText = "Moneda"

        Grd_Pagos.Columns.Item("NroLinea").DisplayIndex = 0
        Grd_Pagos.Columns.Item("Monto").DisplayIndex = 1
        Grd_Pagos.Columns.Item("MontoUsd").DisplayIndex = 2
        Grd_Pagos.Columns.Item("ComentarioUSD").DisplayIndex = 6
        Grd_Pagos.Columns.Item("FormadePago").DisplayIndex = 3
        Grd_Pagos.Columns.Item("NombreBanco").DisplayIndex = 7
        Grd_Pagos.Columns.Item("NTransaccion").DisplayIndex = 4
        Grd_Pagos.Columns.Item("TarjetaCredito").DisplayIndex = 5

        Grd_Pagos.Columns.Item("Monto").DefaultCellStyle.Format = "N2"
        Grd_Pagos.Columns.Item("MontoUsd").DefaultCellStyle.Format = "N2"
        Grd_Pagos.Columns.Item("FormadePago").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("NroLinea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("NombreBanco").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("Monto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos.Columns.Item("TarjetaCredito").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Pagos.Columns.Item("NTransaccion").Width = 130
        Grd_Pagos.Columns.Item("FormadePago").Width = 200
        Grd_Pagos.Columns.Item("NroLinea").Width = 45
        Grd_Pagos.Columns.Item("NombreBanco").Width = 175
        Grd_Pagos.Columns.Item("Monto").Width = 120
        Grd_Pagos.Columns.Item("TarjetaCredito").Width = 90
        Grd_Pagos.Columns.Item("MontoUsd").Width = 100
        Grd_Pagos.Columns.Item("ComentarioUSD").Width = 100


        Grd_Pagos.Columns.Item("NroLinea").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("FormadePago").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("NombreBanco").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("NTransaccion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Pagos.Columns.Item("MontoUsd").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
        Grd_Pagos.Columns.Item("ComentarioUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
        Grd_Pagos.Columns.Item("TarjetaCredito").DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight


    End Sub

    ''' <summary>
    ''' Both branches apply the same enablement rules as Load, except that Btn_guardar starts
    ''' disabled here. Only an empty grid also resets the amount fields to the invoice total from
    ''' Frm_CobroFactura.
    ''' </summary>
    Private Sub Btn_Contado_Click(sender As Object, e As EventArgs) Handles Btn_Contado.Click
        'Bloquear y DesBloquear
        If Grd_Pagos.RowCount > 0 Then

            Dim Controles = Panel_FormaPago.Controls.OfType(Of RJButton)()

            For Each btn As RJButton In Controles
                If HabilitaFPago(btn.Text) Then
                    btn.Enabled = True
                Else
                    btn.Enabled = False
                End If
            Next


            If ms.MerchantConectado = False Then
                Btn_Merchant.Enabled = False
                Btn_MegaSoft.Enabled = False
            End If

            'Desbloquear Botones
            Btn_guardar.Enabled = False
            Btn_Eliminar.Enabled = True
            Btn_Agregar.Enabled = True
            Btn_Cancelar.Enabled = True
            Btn_Contado.Enabled = True
            Txt_Monto.Enabled = True
            'Bloquear la grilla si tiene un Blujo 
            Grd_Pagos.Enabled = True
            Btn_Contado.Checked = True
            ' Btn_vuelto is only ever enabled here, never disabled, so it keeps its previous state
            ' when ValorCambio is zero or negative.
            If ValorCambio > 0 Then
                Btn_vuelto.Enabled = True
            End If
        Else

            Dim Controles = Panel_FormaPago.Controls.OfType(Of RJButton)()

            For Each btn As RJButton In Controles
                If HabilitaFPago(btn.Text) Then
                    btn.Enabled = True
                Else
                    btn.Enabled = False
                End If
            Next

            If ms.MerchantConectado = False Then
                Btn_Merchant.Enabled = False
                Btn_MegaSoft.Enabled = False
            End If

            'Desbloquear Botones
            Btn_guardar.Enabled = False
            Btn_Eliminar.Enabled = True
            Btn_Agregar.Enabled = True
            Btn_Cancelar.Enabled = True
            Btn_Contado.Enabled = True
            Txt_Monto.Enabled = True
            'Bloquear la grilla si tiene un Bloque 
            Grd_Pagos.Enabled = True
            Btn_Contado.Checked = True
            If ValorCambio > 0 Then
                Btn_vuelto.Enabled = True
            End If
            ' With no payment lines entered, the amount to pay, the remaining amount and the entry
            ' amount all restart from Frm_CobroFactura's total.
            Txt_aPagar.Text = Frm_CobroFactura.Txt_aCobrar.Text
            Txt_Restan.Text = Frm_CobroFactura.Txt_aCobrar.Text

            Txt_Monto.Text = Frm_CobroFactura.Txt_aCobrar.Text
        End If
        'OJO////////////////
        If CDec(Txt_Restan.Text) = 0 Then
            Btn_guardar.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Reached only through the context menu, which Load attaches only on touch devices without a
    ''' keyboard.
    ''' </summary>
    Private Sub MenuTacladoEnPantalla_Click(sender As Object, e As EventArgs) Handles MenuTacladoEnPantalla.Click

        AbrirTecladoGlobal("DEFAULT", True, False)

    End Sub

End Class
