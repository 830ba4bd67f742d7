' Drives the credit-note form's lifecycle. While the form is active, serial-port input goes to the
' barcode textbox and this form's processing routine, and that routing is released when the form
' loses activation. Load gets the credit-note tables and active reasons from the web service,
' binds the item grid, sizes the form to the screen and shows or hides the totals fields by
' display currency and the IGTF flag. It then loads the correlatives. Function keys and Ctrl/Alt
' combinations trigger buttons and modes. Closing reloads the main form's parameters and sets the
' printer port back before disposing the form.
#Region "IMPORTACION"
Imports EVSAZA.Globales
Imports EVSAZA.ServerMysql
Imports System.Threading
Imports QRCoder
Imports Newtonsoft.Json.Linq
Imports System.Security.Cryptography
#End Region

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

#Region "Serial Port"
    '//////////monitor serial port

    Private Sub Frm_NotaCredito_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        ' The manager is fetched again on every activation, so the form always binds to whichever
        ' manager is current.
        _currentSerialPortManager = GetCurrentPortManager()

        If _currentSerialPortManager IsNot Nothing Then
            ' While this form is active, received serial data lands in the barcode textbox and is
            ' handled by this form's routine.
            _currentSerialPortManager.ActiveReceiveControl = Me.txt_barra
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_NotaCredito
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"


            Case "3"

            Case "7"


        End Select
    End Sub
    Private Sub Frm_NotaCredito_Deactivate(sender As Object, e As System.EventArgs) Handles Me.Deactivate

        ' If activation found no manager, look again so the handlers can still be cleared.
        If _currentSerialPortManager Is Nothing Then
            _currentSerialPortManager = GetCurrentPortManager()
        End If
        If _currentSerialPortManager IsNot Nothing Then
            ' The receive control is cleared only if it still points at this form's textbox, so
            ' another form that took the port keeps its target. The process function is cleared
            ' either way.
            If _currentSerialPortManager.ActiveReceiveControl Is Me.txt_barra Then
                _currentSerialPortManager.ActiveReceiveControl = Nothing
            End If
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"


            Case "3"
    
            Case "7"
      

        End Select
    End Sub

#End Region

    Private Sub Frm_NotaCredito_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception while resetting the port is swallowed, so the Dispose below always runs.
        Try
            Frm_Opciones.Close()
            Frm_Main.CargarParametrizacion()
            ' Applies only when non-fiscal documents are enabled with type "F". If the main form's
            ' Chk_NotaEntrega is unchecked, the primary port is restored (BemaTech restores its
            ' ini file). If it is checked, the secondary port is selected (BemaTech switches to
            ' its non-fiscal ini).
            If ConfigPOS.ManejaDocNoFiscal = True Then
                If UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                    If Not Frm_Main.Chk_NotaEntrega.Checked = True Then
                        Select Case UCase(ConfigCaja.ModeloImpresora)
                            Case UCase("BemaTech")
                                ImpresionBemaTech.RestaurarPuertoIni()
                            Case Else
                                ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                        End Select
                    Else
                        Select Case UCase(ConfigCaja.ModeloImpresora)
                            Case UCase("BemaTech")
                                ImpresionBemaTech.CambiarPuertoIniNF()
                            Case Else
                                ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria
                        End Select
                    End If
                End If
            End If
        Catch
        End Try

        ' The form is disposed on every close, so it must be created again before it is reopened.
        Me.Dispose()

    End Sub
#Region "Shortcut"
    Private Sub Frm_NotaCredito_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown


        Select Case e.KeyCode


            Case Keys.F2
                Btn_guardar.PerformClick()


            Case Keys.F3
                Btn_borrar.PerformClick()

            Case Keys.F5

                txt_factura.Focus()

            Case Keys.F6

                txt_barra.Focus()

            ' F9 saves without printing, and only with non-fiscal documents enabled. If the
            ' delivery-note return box is unchecked, it shows a message and exits, so the modifier
            ' checks below are skipped.
            Case Keys.F9
                If ConfigPOS.ManejaDocNoFiscal = True Then
                    If Chk_DevolucionNotaEntrega.Checked = False Then
                        FrmMensaje_SoloAceptar.Show("Modalidad de devolución de Nota de Entrega desactivada, no es posible guardar sin imprimir", "Información de sistema")
                        Exit Sub
                    End If
                    GuardarNotaCreditoSinImprimir(False)
                End If

            Case Keys.F12
                SolicitarPermisoNCManual()


            Case Keys.Escape
                Btn_Cancelar.PerformClick()

            Case Keys.F4
               
            Case Keys.F7

            Case Keys.F8

            Case Keys.F10

            Case Keys.F11


        End Select
        ' The modifier combinations are tested after the Select, so they run in addition to any
        ' function-key action.
        If e.Alt And e.KeyCode = Keys.B Then

            Btn_Buscarproducto.PerformClick()
        End If

        ' Any key pressed while Ctrl and Alt are held moves focus to the grid. With Ctrl+Alt+M
        ' this happens together with the manual-mode switch below.
        If (e.Control And e.Alt) Then
            grd_articulos.Focus()
            grd_articulos.Select()
        End If

        If e.Control And e.KeyCode = Keys.M Then
            ' Darformato runs after each mode switch so the display follows the new mode.
            ActivarNotaCreditoManual()
            Darformato()
        End If

        If e.Control And e.KeyCode = Keys.N Then
            ' Ctrl+N does nothing unless non-fiscal documents are enabled.
            If ConfigPOS.ManejaDocNoFiscal = True Then
                ActivarNotaEntrega()
                Darformato()
            End If

        End If

    End Sub

#End Region

    ''' <summary>
    ''' Per-form data shared by the event handlers: the source invoice, the credit-note tables bound
    ''' to the grid, the customer and the reason list.
    ''' </summary>
    Public DatosFactura As New DataSet
    Public DatosNotaCredito As New DataSet
    Public DatosCliente As New DataSet
    Public MotivosNCredito As New DataSet
    Public ContabilizacionFechasAnteriores As Boolean = False
    Public PorcentajeDescClienteFact As Decimal = 0
    ''' <summary>
    ''' Private, and reset to zero on every load.
    ''' </summary>
    Dim PorcRetencionIVAFactura As Decimal = 0
    Public AgenteRetencionIVA As String = "NO"
    Public PorcentajeRetencionIVA As Decimal = 0
    Public CodigoRetencionIVA As String = ""
    Public NombreRetencionIVA As String = ""
    Public AgenteRetencionISLR As Boolean = False
    Public AgenteRetencionMunicipal As Boolean = False
    ''' <summary>
    ''' Retention amounts in base currency, mirrored in USD by the _Usd fields below.
    ''' </summary>
    Public MontoRetencionIVA As Decimal = 0
    Public MontoRetencionISLR As Decimal = 0
    Public MontoRetencionRRMM As Decimal = 0
    Public TotalRetencion As Decimal = 0

    Public MontoRetencionIVA_Usd As Decimal = 0
    Public MontoRetencionISLR_Usd As Decimal = 0
    Public MontoRetencionRRMM_Usd As Decimal = 0
    Public TotalRetencion_Usd As Decimal = 0
    Public PorcDescFidelizacion As Decimal = 0
    Public PuntosGastados As Decimal = 0
    ''' <summary>
    ''' -1 means no grid row has been added or modified yet.
    ''' </summary>
    Public UltimoIndiceGrdAgregadoModificado As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Load"

    Private Sub Frm_NotaCredito_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Try
            ' The context menu is attached only on a touch device without a keyboard when the
            ' virtual keyboard is not suppressed. Any exception leaves the menu as designed.
            If TecladoTactilManager.EsDispositivoTactilSinTeclado() AndAlso Not ConfigCaja.SuprimirTecladoVirtual Then
                Me.ContextMenuStrip = ContextMenuStrip1
            Else
                Me.ContextMenuStrip = Nothing
            End If
        Catch
        End Try

        ' Agrandar el formulario dependiendo de la resolución
        Dim pantalla = Screen.PrimaryScreen
        ' The two checks are independent. On a 1366x768 screen only the width grows to the
        ' maximum, and on 1920x1080 both do.
        If pantalla.Bounds.Size.Height > 768 Then
            Me.MinimumSize = New Drawing.Size(Me.Size.Width, Me.MaximumSize.Height)
            Me.Size = New Drawing.Size(Me.Size.Width, Me.MaximumSize.Height)
        End If

        If pantalla.Bounds.Size.Width > 1024 Then
            Me.MinimumSize = New Drawing.Size(Me.MaximumSize.Width, Me.Size.Height)
            Me.Size = New Drawing.Size(Me.MaximumSize.Width, Me.Size.Height)
        End If

        ' Called with empty codes. Its LINE table becomes the grid's data source below.
        DatosNotaCredito = Ws.GetTablasNCreditoByCodigo("", "")

        LlenarCboMotivos()

        EfectivoReIntegroOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        ' Item order sets the indexes: Parcial 0, Total 1, and Financiera 2 only when financial
        ' documents are enabled.
        Cbo_TipoNotaCredito.Items.Add("Parcial")
        Cbo_TipoNotaCredito.Items.Add("Total")

        If ConfigPOS.ManejaDocFinanciero = True Then
            Cbo_TipoNotaCredito.Items.Add("Financiera")
        End If


        lblfecha.Text = FormatDateTime(Now, DateFormat.ShortDate)

        ' The timer is started and then given a 1 ms interval.
        Timer1.Enabled = True
        Timer1.Start()
        Timer1.Interval = 1

        grd_articulos.DataSource = DatosNotaCredito.Tables("LINE")
        PorcRetencionIVAFactura = 0

        If ConfigPOS.Interfaces.VisibleCOP = True Then

        Else
            Txt_totalCOP.Visible = False
            Label24.Visible = False

        End If
        ' USD selects index 1, anything else index 0. The Text read at the currency visibility
        ' block depends on this choice.
        If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            Cbo_MonedaVisualizacion.SelectedIndex = 1
        Else
            Cbo_MonedaVisualizacion.SelectedIndex = 0
        End If
        Darformato()

        FormatearGrid(grd_articulos)
        ' Correlativo fills both number labels first. The non-fiscal default below may then
        ' overwrite Lbl_NumNCFiscal, so this order matters.
        Correlativo()


        If ConfigPOS.ManejaDocNoFiscal = True Then

            ' With a Ticket or PrinterX printer the return checkbox is left as designed. Otherwise
            ' it is shown and checked, and the non-fiscal number is displayed.
            If ConfigPOS.DocNFDefault = True Then
                If UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket") Or UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX") Then
                Else
                    Chk_DevolucionNotaEntrega.Visible = True
                    Chk_DevolucionNotaEntrega.Checked = True
                    Lbl_NumNCFiscal.Text = ConfigCaja.NumActualNotaCreditoNF
                End If

            End If
        End If

        ' When reasons are required the combo is visible but disabled until another step enables
        ' it.
        If ConfigPOS.Modulos.NotaCredito.ManejaMotivoNC = True Then
            Cbo_MotivosNCredito.Enabled = False
            Cbo_MotivosNCredito.Visible = True
            Lbl_Motivo.Visible = True
        Else
            Cbo_MotivosNCredito.Visible = False
            Lbl_Motivo.Visible = False
        End If

        ' With IGTF, the IGTF totals replace the plain totals in both currencies.
        If ConfigEmpresa.IGTF = True Then
            Label19.Visible = True
            Txt_IGTF.Visible = True
            Txt_TotalIGTF.Visible = True
            Txt_IGTF_USD.Visible = True
            Txt_TotalIGTF_USD.Visible = True

            Txt_Total.Visible = False
            Txt_TotalUSD.Visible = False

        Else
            Label19.Visible = False
            Txt_IGTF.Visible = False
            Txt_TotalIGTF.Visible = False
            Txt_IGTF_USD.Visible = False
            Txt_TotalIGTF_USD.Visible = False

            Txt_Total.Visible = True
            Txt_TotalUSD.Visible = True
        End If

        ' Only one currency's subtotal, discount, VAT and retention boxes stay visible. The IGTF
        ' box for that currency shows only when IGTF is on.
        If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then

            Txt_subtotal.Visible = False
            Txt_Descuento.Visible = False
            Txt_Iva.Visible = False
            Txt_Retencion.Visible = False

            Txt_subtotalUSD.Visible = True
            Txt_DescuentoUSD.Visible = True
            Txt_IvaUSD.Visible = True
            Txt_RetencionUSD.Visible = True

            If ConfigEmpresa.IGTF = True Then
                Txt_IGTF.Visible = False
                Txt_IGTF_USD.Visible = True
            Else
                Txt_IGTF.Visible = False
                Txt_IGTF_USD.Visible = False
            End If

        Else
            Txt_subtotal.Visible = True
            Txt_Descuento.Visible = True
            Txt_Iva.Visible = True
            Txt_Retencion.Visible = True

            Txt_subtotalUSD.Visible = False
            Txt_DescuentoUSD.Visible = False
            Txt_IvaUSD.Visible = False
            Txt_RetencionUSD.Visible = False

            If ConfigEmpresa.IGTF = True Then
                Txt_IGTF.Visible = True
                Txt_IGTF_USD.Visible = False
            Else
                Txt_IGTF.Visible = False
                Txt_IGTF_USD.Visible = False
            End If

        End If


    End Sub

    ''' <summary>
    ''' Reads the Descripcion and CodigoMotivo columns by name and binds them as display and value
    ''' members. A missing column fails here. SelectedIndex -1 leaves no reason selected.
    ''' </summary>
    Private Sub LlenarCboMotivos()
        MotivosNCredito = Ws.GetMotivosNotaCreditoActivo
        Cbo_MotivosNCredito.DataSource = MotivosNCredito.Tables(0)
        Cbo_MotivosNCredito.DisplayMember = Trim(MotivosNCredito.Tables(0).Columns("Descripcion").ColumnName.ToString)
        Cbo_MotivosNCredito.ValueMember = Trim(MotivosNCredito.Tables(0).Columns("CodigoMotivo").ColumnName.ToString)
        Cbo_MotivosNCredito.DropDownStyle = ComboBoxStyle.DropDownList
        Cbo_MotivosNCredito.SelectedIndex = -1
    End Sub
    ''' <summary>
    ''' Loads the till's correlatives from the web service into ConfigCaja and the two labels. Any
    ''' exception is swallowed, keeping whatever values were set before it.
    ''' </summary>
    Public Sub Correlativo()
        Try
            Dim Tablacorrelativos As New DataSet
            Tablacorrelativos = Ws.GetCajaSelectCorrelativos(ConfigCaja.CodCaja)
            If Tablacorrelativos.Tables(0).Rows.Count > 0 Then
                ' The internal number always comes from NumActualNCPOS.
                ConfigCaja.NumNCActual = Tablacorrelativos.Tables(0).Rows(0).Item("NumActualNCPOS")

                ' Ticket and PrinterX printers use the non-fiscal sequence, which falls back to
                ' "DE-00000001" when null. Other printers use NumActualNC.
                If UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket") Or UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX") Then
                    ConfigCaja.NumNCActualImpresora = If(IsDBNull(Tablacorrelativos.Tables(0).Rows(0).Item("NumNotaCreditoNF")), "DE-00000001", Tablacorrelativos.Tables(0).Rows(0).Item("NumNotaCreditoNF"))
                Else
                    ConfigCaja.NumNCActualImpresora = Tablacorrelativos.Tables(0).Rows(0).Item("NumActualNC")
                End If

                ConfigCaja.NumActualNotaCreditoNF = If(IsDBNull(Tablacorrelativos.Tables(0).Rows(0).Item("NumNotaCreditoNF")), "DE-00000001", Tablacorrelativos.Tables(0).Rows(0).Item("NumNotaCreditoNF"))

                Lbl_NumNotaCredito.Text = ConfigCaja.NumNCActual
                Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora
            Else
                ' Without a row for the till, every sequence starts at its first number.
                ConfigCaja.NumNCActual = "00000001"
                ConfigCaja.NumNCActualImpresora = "00000001"
                ConfigCaja.NumActualNotaCreditoNF = "DE-00000001"
                Lbl_NumNotaCredito.Text = ConfigCaja.NumNCActual
                Lbl_NumNCFiscal.Text = ConfigCaja.NumNCActualImpresora
            End If

            ' Runs after the labels are set, inside the same Try.
            ObtenerCorrelativoFiscalImpresora()

        Catch
        End Try

    End Sub

#End Region

End Class
