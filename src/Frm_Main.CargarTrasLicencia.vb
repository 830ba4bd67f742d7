' Finishes starting the main point-of-sale form once a licence is confirmed. The Load handler
' subscribes to licence status changes, awaits the initial licence check and ends the process if
' it fails. Otherwise CargarTrasLicencia reads ConfigPOS and ConfigCaja flags to start timers,
' bind the search-method and warehouse combos from the ws service, choose bolivar or USD totals,
' prepare the fiscal printer and optional devices, and show or hide optional fields. Both handlers
' are Async Sub, so Load hands control back to the form at its first Await, and Shown can start
' before CargarTrasLicencia has run. Shown adjusts the layout, checks ws for unbilled delivery
' notes from earlier periods (which may lock sale entry) and finally awaits RecuperarRespaldo.
Option Strict Off
Option Explicit On

Imports System.IO.Ports
Imports System.Management
Imports System.Net.Mail
Imports KLK_ComponentesVisuales
Imports Newtonsoft.Json

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    Private Async Sub Frm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Control.CheckForIllegalCrossThreadCalls = False
        ' Subscribed before the initial check, so OnLicenseStatusChanged also receives any status
        ' change raised during or after validation.
        AddHandler LicenseValidator.LicenseStatusChanged, AddressOf OnLicenseStatusChanged
        ' The wait cursor covers only the awaited check and is reset before the result is
        ' examined, so it is restored on both outcomes unless the check throws.
        Me.Cursor = Cursors.WaitCursor
        Dim isLicenseValid As Boolean = Await LicenseValidator.ValidateInitialLicense()
        Me.Cursor = Cursors.Default
        If Not isLicenseValid Then
            ' On an invalid licence the user is told, and End then stops the whole process at
            ' once, so none of the setup below runs.
            MessageBox.Show("No se pudo activar una licencia válida. La aplicación se cerrará.", "Licencia Requerida", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End
        End If

        ' La licencia es válida. Continuar con la carga normal del formulario.
        CargarTrasLicencia()
    End Sub

    ' The form's setup once the licence check has passed.
    Private Sub CargarTrasLicencia()
        UpdateLicenseUI()
        EnableMainControls(True)

        SuscritedPortal = True
        TimerRefreshToken.Enabled = True
        TimerRefreshToken.Start()

        Autorizado = False

        Me.FormActivo = Me

        DesLogearUser = False

        ' Requires the prefix combo to already hold at least one item; with an empty list, setting
        ' SelectedIndex to 0 throws.
        Me.Cmb_Prefijo.SelectedIndex = 0

        Me.txt_cedula.Focus()

        ' Short date from the machine clock, formatted for the current culture.
        Me.lblfecha.Text = FormatDateTime(Now, DateFormat.ShortDate)

        'Damos Formatos a nuestra grilla
        FormatearGrid(grd_articulos)

        Me.TimerHora.Enabled = True
        Me.TimerHora.Start()
        ' Interval is in milliseconds, so the clock timer ticks as fast as a Windows Forms timer
        ' allows; changing Interval on a started timer applies the new period.
        Me.TimerHora.Interval = 1

        ' The keyboard timer polls every 10 ms.
        Me.TimerTeclado.Interval = 10
        Me.TimerTeclado.Enabled = True

        TimerVerificarTecladoConectado.Start()

        Dim dt_MetodosBuqueda As New DataTable


        ' There are two search modes: Value "A" looks up by barcode or product code, and "S" looks
        ' up by serial or IMEI. The combo returns these codes through ValueMember.
        dt_MetodosBuqueda.TableName = "MetodosBuqueda"
        dt_MetodosBuqueda.Columns.Add("Value", GetType(String))
        dt_MetodosBuqueda.Columns.Add("Display", GetType(String))

        dt_MetodosBuqueda.Rows.Add("A", "Código de Barra/Código Producto/")
        dt_MetodosBuqueda.Rows.Add("S", "Serial/IMEI")

        Cbo_MetodoBuscador.DataSource = dt_MetodosBuqueda
        Cbo_MetodoBuscador.ValueMember = Trim(dt_MetodosBuqueda.Columns("Value").ColumnName.ToString)
        Cbo_MetodoBuscador.DisplayMember = Trim(dt_MetodosBuqueda.Columns("Display").ColumnName.ToString)
        ' Index 0 selects mode "A" by default; the combo itself is shown only when serial search
        ' is configured.
        Cbo_MetodoBuscador.SelectedIndex = 0

        If ConfigPOS.Interfaces.BuscarArtPorSerial Then
            Lbl_BuscadorArticulos.Visible = False
            Cbo_MetodoBuscador.Visible = True
        Else
            Lbl_BuscadorArticulos.Visible = True
            Cbo_MetodoBuscador.Visible = False
        End If

        ' The warehouses assigned to this till come from ws. Tables(0) must contain NombreAlmacen
        ' and CodigoAlmacen columns, because a missing column makes Columns(...) return Nothing
        ' and the Trim line throw.
        CajaAlmacen = ws.GetCaja_Almacen(ConfigCaja.CodCaja)

        Cmb_Alm.Items.Clear()
        Cmb_Alm.DataSource = CajaAlmacen.Tables(0)
        Cmb_Alm.DisplayMember = Trim(CajaAlmacen.Tables(0).Columns("NombreAlmacen").ColumnName.ToString)
        Cmb_Alm.ValueMember = Trim(CajaAlmacen.Tables(0).Columns("CodigoAlmacen").ColumnName.ToString)

        Try
            Dim dsGetAlmacendefault As DataSet
            dsGetAlmacendefault = New DataSet


            dsGetAlmacendefault = ws.GetCaja_AlmacenPredeterminado(ConfigCaja.codcaja)

            ' A till with no default-warehouse row is fatal: the message is shown and End closes
            ' the program. Any exception from the call, such as a missing table, takes the Catch
            ' path and ends the program the same way.
            If dsGetAlmacendefault.Tables(0).Rows.Count > 0 Then
                CodAlmacenDefault = dsGetAlmacendefault.Tables(0).Rows(0)("CodigoAlmacen").ToString()
            Else
                FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado, esta caja no posee almacen predeterminado", "Información del Sistema")
                End
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado: " & ex.Message, "Información del Sistema")
            End
        End Try

        ' Loads the default warehouse into Almacen, then selects it in the combo by matching its
        ' CodigoAlmacen against the bound ValueMember.
        Almacen.CargarAlmacen(CodAlmacenDefault)

        Cmb_Alm.SelectedValue = Almacen.CodigoAlmacen

        ' This is an exact, case-sensitive match, so only "USD" starts the currency switch
        ' checked. The switch's Checked state later decides whether the USD or bolivar total boxes
        ' are shown.
        If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            swithBS.Checked = True
        Else
            swithBS.Checked = False
        End If

        Inicializar()
        Correlativo()

        ' Both sides are upper-cased, so the match is case-insensitive: a ModeloImpresora of
        ' "factory hka" runs the HKA initial programming. Any model other than HKA or AEG gets no
        ' printer programming here.
        Select Case UCase(ConfigCaja.ModeloImpresora)

            Case UCase("Factory HKA")

                ImpresionHKA.ProgramacionInicialHKA()

            Case UCase("AEG")

                ImpresionAEG.ProgramacionInicialAEG()

            Case Else

        End Select

        'Chequear si se maneja Documentos No fiscales
        If ConfigPOS.ManejaDocNoFiscal Then
            'Chequear si se activa por defecto el Documento No Fiscal
            If ConfigPOS.DocNFDefault Then
                ' Delivery-note mode is defaulted on only when the printer model is neither Ticket
                ' nor PrinterX, compared case-insensitively. For those two models the check box
                ' keeps its designer state and TipoFacturacion is not changed here.
                If (UCase(ConfigCaja.ModeloImpresora) <> UCase("Ticket")) And (UCase(ConfigCaja.ModeloImpresora) <> UCase("PrinterX")) Then
                    Chk_NotaEntrega.Visible = True
                    Chk_NotaEntrega.Checked = True
                    ' The label shows the till's current non-fiscal number instead of the fiscal
                    ' one.
                    Lbl_NumFactFiscal.Text = ConfigCaja.NumActualFacturaNF
                    TipoFacturacion = "NOTA ENTREGA"
                End If
            End If
        End If


        ' The scale's serial port is opened only when the till is configured with a connected
        ' scale.
        If ConfigCaja.BalanzaConetada Then
            AbrirPuertoSerial()
        End If

        LlenarCboBoxVendedores()
        CargaEstructuraDocRecuperado()

        If ConfigPOS.Interfaces.VisibleTasaCambio Then
            Me.BunifuPanel11.Visible = True
        Else
            Me.BunifuPanel11.Visible = False
        End If

        ' The COP fields are only hidden here; when VisibleCOP is true they keep their designer
        ' visibility.
        If ConfigPOS.Interfaces.VisibleCOP = False Then
            Me.Txt_totalCOP.Visible = False
            Me.Label24.Visible = False
            Me.Label23.Visible = False
            Me.Txt_tasaCOP.Visible = False

        End If
        'PARAMETRIZACION DEL PEDIDO
        If Not ConfigPOS.ListaPrecio.ManejaListasdePrecios Then
            Me.Btn_CambiarListaPrecios.Visible = False
            Me.Btn_CambiarListaPrecios.Enabled = False
            Me.Txt_NombreListaPrecios.Visible = False
            Me.Label27.Visible = False
        Else
            Me.Btn_CambiarListaPrecios.Visible = True
            Me.Btn_CambiarListaPrecios.Enabled = True
            Me.Txt_NombreListaPrecios.Visible = True
            Me.Label27.Visible = True
        End If

        Txt_NombreListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap

        '__divisas
        Txt_DescuentoUSD.Size = New Size(txt_descuento.Width, txt_descuento.Height)
        ' Each USD total box is resized and moved onto its bolivar counterpart, so the two share
        ' the same spot and only their visibility is swapped. All four USD boxes start hidden
        ' until the switch state is applied below.
        Txt_IVAUSD.Size = New Size(txt_iva.Width, txt_iva.Height)
        Txt_RetencionUSD.Size = New Size(txt_retencion.Width, txt_retencion.Height)
        Txt_SubTotalUSD.Size = New Size(txt_subtotal.Width, txt_subtotal.Height)

        Txt_DescuentoUSD.Location = New Point(txt_descuento.Left, txt_descuento.Top)
        Txt_IVAUSD.Location = New Point(txt_iva.Left, txt_iva.Top)
        Txt_RetencionUSD.Location = New Point(txt_retencion.Left, txt_retencion.Top)
        Txt_SubTotalUSD.Location = New Point(txt_subtotal.Left, txt_subtotal.Top)
        Txt_DescuentoUSD.Visible = False
        Txt_IVAUSD.Visible = False
        Txt_RetencionUSD.Visible = False
        Txt_SubTotalUSD.Visible = False


        ' The switch and its labels can be hidden while the switch stays checked. For example,
        ' MonedaVisualizaion "USD" with CambiarMonedaVisual False shows USD totals while the
        ' switch itself is hidden.
        If ConfigPOS.Interfaces.CambiarMonedaVisual = False Then
            Label25.Visible = False
            swithBS.Visible = False
            LabelMoneda.Visible = False
        Else
            Label25.Visible = True
            swithBS.Visible = True
            LabelMoneda.Visible = True
        End If

        ' Exactly one set of the four total boxes ends up visible: the USD set when the switch is
        ' checked, the bolivar set otherwise.
        If swithBS.Checked Then
            txt_descuento.Visible = False
            txt_iva.Visible = False
            txt_retencion.Visible = False
            txt_subtotal.Visible = False
            Txt_DescuentoUSD.Visible = True
            Txt_IVAUSD.Visible = True
            Txt_RetencionUSD.Visible = True
            Txt_SubTotalUSD.Visible = True
        Else
            txt_descuento.Visible = True
            txt_iva.Visible = True
            txt_retencion.Visible = True
            txt_subtotal.Visible = True
            Txt_DescuentoUSD.Visible = False
            Txt_IVAUSD.Visible = False
            Txt_RetencionUSD.Visible = False
            Txt_SubTotalUSD.Visible = False
        End If

        TimerParametrizaciones.Enabled = True
        TimerParametrizaciones.Start()
        ' The parameter timer also runs at a 1 ms interval.
        TimerParametrizaciones.Interval = 1
        Try
            If Not ConfigCaja.SolicitarVendedor Then
                Txt_Vendedor.Text = ""
                ' Tag "-1" marks that this till does not ask for a salesperson; any exception in
                ' this block is swallowed by the empty Catch.
                Txt_Vendedor.Tag = "-1"
            Else

            End If
        Catch
        End Try


        ' The delivery person, sales channel and shipping method fields are cleared here, with Tag
        ' holding the selected code. Each group is made visible only when its ConfigPOS flag is
        ' set; otherwise it keeps its designer visibility.
        Txt_Repartidor.Tag = ""
        Txt_Repartidor.Text = ""
        If ConfigPOS.ManejaRepartidor Then
            Me.Lbl_Repartidor.Visible = True
            Me.Txt_Repartidor.Visible = True
            Me.Btn_BuscarRepartidor.Visible = True
        End If

        Txt_CanalVenta.Tag = ""
        Txt_CanalVenta.Text = ""
        If ConfigPOS.ManejaCanalesDeVenta Then
            Me.Lbl_CanalVenta.Visible = True
            Me.Txt_CanalVenta.Visible = True
            Me.Btn_CanalVenta.Visible = True
        End If

        Txt_MedioEnvio.Tag = ""
        Txt_MedioEnvio.Text = ""
        If ConfigPOS.ManejaMetodosEnvio Then
            Me.Lbl_MedioEnvio.Visible = True
            Me.Txt_MedioEnvio.Visible = True
            Me.Btn_MedioEnvio.Visible = True
        End If

        ' The invoice-count timer fires every 30000 ms, that is, every 30 seconds.
        TimerCantidadFactura.Interval = 30000
        TimerCantidadFactura.Enabled = True
        TimerCantidadFactura.Start()

        ' The RFID button is enabled only when ConfigPOS enables RFID and the till reports a
        ' connected reader; every other combination disables it.
        If ConfigPOS.RFID Then


            If ConfigCaja.RFID_Conectado Then
                Btn_RFID.Enabled = True
            Else
                Btn_RFID.Enabled = False
            End If

        Else
            Btn_RFID.Enabled = False
        End If

        'PARAMETRIZACION PARA EL ESCANER RFID
        EPCDictionary.TableName = "EtiquetasEscaneadasRFID"
        ' These columns are added to the shared EPCDictionary table each time this setup runs, so
        ' running it a second time on the same table would fail with a duplicate column name.
        EPCDictionary.Columns.Add("Key", GetType(String))
        EPCDictionary.Columns.Add("Value", GetType(String))

        SolicitarContraseña = True

        'Damos conexión al sitef en caso que lo usemos
        Dim ConectadoAStif As Boolean
        ' The Sitef login is attempted only when Sitef is in use.
        If stf.ManejaSitef Then
            ConectadoAStif = stf.Login()
        End If

        'Iniciando visor de pantalla
        If ConfigPOS.Interfaces.VisorClienteActivo Then
            Me.MostrarVisor()
        End If

        Me.PictBoxUltArticulo.Visible = True

        If ConfigPOS.Interfaces.BusquedaDinamicaPrincipal Then
            ' With dynamic search enabled, the barcode box accepts up to 5000 characters.
            Me.txt_barra.MaxLength = 5000
        End If

        ' Unlike the Select Case above, these comparisons are case-sensitive. Only "Factura Elect"
        ' with sub-model "UNIDIGITAL" checks the Unidigital login, passing
        ' fechaHoraloginUnidigital.
        If ConfigCaja.ModeloImpresora = "Factura Elect" Then
            If ConfigCaja.SudModeloImpresora = "UNIDIGITAL" Then
                If FacturaElectronicaUNIDIGITAL.ComprobarLoginUnidital(fechaHoraloginUnidigital) = False Then
                End If
            End If
        End If

        If ConfigCaja.RecibeEcommerce Then
            ' E-commerce orders are polled by this timer only on tills flagged to receive them.
            TimerGetPedidos.Start()
        End If

        ' Obtén el tipo de la instancia del DataGridView
        Dim dgvType As Type = grd_articulos.GetType()

        ' Obtén la propiedad DoubleBuffered
        Dim dbProperty As Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        ' Establece el valor de DoubleBuffered en true
        dbProperty.SetValue(grd_articulos, True, Nothing)


    End Sub

    ''' <summary>
    ''' Runs the fiscal checks after the form is displayed. Earlier-period unbilled delivery notes
    ''' are checked first, and the reminder query runs only when that count is zero.
    ''' </summary>
    Private Async Sub Frm_Main_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        AjustarResolucionPanel()

        CargarCarrusel()

        'not para facturar periodos anteriores
        Dim notasDeEntreaPeridosAnteriores As Integer
        ' A positive count of delivery notes from earlier periods that were never invoiced
        ' triggers a Yes/No fiscal warning.
        notasDeEntreaPeridosAnteriores = ws.GetNotaDeEntregaPorFacturarPeriodosAnteriores
        If notasDeEntreaPeridosAnteriores > 0 Then

            Dim MsgNotaPendiente As String
            MsgNotaPendiente = $"Se ha detectado una posible irregularidad en el cierre contable. Existen {notasDeEntreaPeridosAnteriores} Ordenes de Entrega No Facturadas, lo que podría constituir una evasión fiscal conforme a la normativa vigente.{vbNewLine}{vbNewLine}"
            MsgNotaPendiente &= $"Si continúa con esta acción, la operación será registrada y enviada para auditoría.{vbNewLine}{vbNewLine}"
            MsgNotaPendiente &= $"Reporte de incidencia enviado a: controlfacturacion@seniat.gob.ve{vbNewLine}"
            MsgNotaPendiente &= $"Código de Auditoría:#{vbNewLine}{vbNewLine}"
            MsgNotaPendiente &= $"¿Desea continuar con el cierre contable?{vbNewLine}"
            MsgNotaPendiente &= $"(Sí) - La acción será registrada y enviada para auditoría.{vbNewLine}"
            MsgNotaPendiente &= $"(No) - Cancelar la Operación y corregir las inconsistencias.{vbNewLine}{vbNewLine}"
            MsgNotaPendiente &= "SENIAT - Supervisión de Facturación"

            ' The MsgBoxStyle values are summed into one flag set. Yes clears both emission-block
            ' flags, sends the notification email and marks the pending notes as sent through ws.
            ' No sets the block flag and disables the customer, product, RFID and warehouse entry
            ' controls plus the delete and on-hold buttons.
            If MsgBox(MsgNotaPendiente, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ADVERTENCIA FISCAL - SENIAT") = MsgBoxResult.Yes Then
                BloquearEmisionPorNotaEntregaPeriodosAnt = False
                EvaluarBloquearEmisionPorNotaEntregaPeriodosAnt = False
                EnvioCorreo.EnviarCorreoSeniat()
                ws.UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnteriores()
            Else
                BloquearEmisionPorNotaEntregaPeriodosAnt = True
                txt_cedula.Enabled = False
                Cmb_Prefijo.Enabled = False
                btn_borrar.Enabled = False
                btn_VentaenEspera.Enabled = False
                Btn_Buscarproducto.Enabled = False
                Btn_RFID.Enabled = False
                txt_barra.Enabled = False
                Cmb_Alm.Enabled = False
            End If
        Else
            'saber si existen notas de entrega con mas de 48 horas y notificar
            Dim notasDeEntreaPeridosAnterioresRecordatorio As Integer
            ' The reminder is shown only when no earlier-period notes were found; it only informs
            ' the user and blocks nothing.
            notasDeEntreaPeridosAnterioresRecordatorio = ws.GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorio
            If notasDeEntreaPeridosAnterioresRecordatorio > 0 Then

                Dim MsgNotaPendiente As String
                MsgNotaPendiente = $"Se ha detectado una posible irregularidad en el cierre contable. Existen {notasDeEntreaPeridosAnterioresRecordatorio} Ordenes de Entrega No Facturadas, lo que podría constituir una evasión fiscal conforme a la normativa vigente.{vbNewLine}{vbNewLine}"
                MsgNotaPendiente &= $"Si continúa con esta acción, la operación será registrada y enviada para auditoría.{vbNewLine}{vbNewLine}"
                MsgNotaPendiente &= $"Reporte de incidencia enviado a: controlfacturacion@seniat.gob.ve{vbNewLine}"
                MsgNotaPendiente &= $"Código de Auditoría:#{vbNewLine}{vbNewLine}"
                MsgNotaPendiente &= "SENIAT - Supervisión de Facturación"
                MsgBox(MsgNotaPendiente, MsgBoxStyle.Exclamation, "ADVERTENCIA FISCAL - SENIAT")
            End If
        End If

        ' When any combos or promotions are active, the message text is set and a timer starts the
        ' notification.
        If ws.GetCantidadCombosyPromocionesActivas > 0 Then
            MsgPromocion = "Promociones y Combos activos para el día"
            TimerNotificacionPromosActivas.Start()
        End If

        ' Backup recovery is awaited after the fiscal and promotion checks, so it runs with any
        ' blocking already applied.
        Await RecuperarRespaldo()

        ' Once recovery finishes, pending window messages are processed and the form is repainted.
        Application.DoEvents()
        Me.Refresh()

    End Sub

End Class
