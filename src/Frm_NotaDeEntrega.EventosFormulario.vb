' Runs the event handlers and set-up routines of the delivery-note form. Activated and Deactivate
' attach and detach a scale port manager to the barcode box. Load sizes the window, loads the
' caja's warehouses and its default warehouse (closing the form if none), binds an empty line
' table to the grid, then sets visibility by configuration. LimpiarControles resets every field,
' the retention and loyalty state, the grid and the seller, and is reused to start a new note. The
' shared globals FormActivo, Autorizado, CodAlmacenDefault and DatosDocRecuperado link this form
' to the main form and the authorization form.
#Region "Imports del sistema"
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports KLK_ComponentesVisuales.UI
Imports KLK_ComponentesVisuales.Buttons
#End Region


Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

#Region "VARIABLES"
    ''' <summary>
    ''' Has no As clause, so the field is typed Object even though it holds a SerialPort; scale
    ''' traffic in this file goes through the port manager instead.
    ''' </summary>
    Dim PuertotCOM_Balanza2 = New SerialPort()
    Public DatosArticulos As New DataSet
    Public DatosCliente As New DataSet
    Public DatosNotaEntrega As New DataSet
    Dim CajaAlmacen As New DataSet
    Public Peso As Decimal = 0
    ''' <summary>
    ''' Empty string means no cedula has been validated yet; LimpiarControles puts it back to empty.
    ''' </summary>
    Dim UltimaCedulaValidada As String = ""
    Public Ncontrol As String = ""
    ''' <summary>
    ''' Held as the text "NO" rather than a Boolean like the ISLR and municipal flags below, so any
    ''' check must compare strings.
    ''' </summary>
    Dim AgenteRetencionIVA As String = "NO"
    Dim AgenteRetencionISLR As Boolean = False
    Dim AgenteRetencionMunicipal As Boolean = False
    Dim MontoRetencionIVA As Decimal = 0
    Dim MontoRetencionISLR As Decimal = 0
    Dim MontoRetencionRRMM As Decimal = 0
    Dim TotalRetencion As Decimal = 0
    Dim MontoRetencionIVA_Usd As Decimal = 0
    Dim MontoRetencionISLR_Usd As Decimal = 0
    Dim MontoRetencionRRMM_Usd As Decimal = 0
    Dim TotalRetencion_Usd As Decimal = 0
    Public PorcDescFidelizacionCliente As Decimal = 0
    Public PorcDescAdicionalFidelizacion As Decimal = 0
    Dim PuntosGastados As Decimal = 0
    Public SolicitarContraseña As Boolean = False
    Public Almacen As New Almacen
    ''' <summary>
    ''' -1 marks that no grid row has been added or changed since the last reset.
    ''' </summary>
    Dim UltimoIndiceGrdAgregadoModificado As Integer = -1
    ''' <summary>
    ''' Private copy of the global DatosDocRecuperado, taken in Load just before that global is
    ''' cleared.
    ''' </summary>
    Dim DatosDocRecuperado_FrmMain As New DataTable
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Formulario"

    ''' <summary>
    ''' Each time the form gains focus, scale readings are routed into txt_barra and handled by this
    ''' form's processing function.
    ''' </summary>
    Private Sub Frm_NotaDeEntrega_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        ' Conectar el SerialPortManager al TextBox(para la balanza, pide el peso)
        _currentSerialPortManager = GetCurrentPortManager()

        ' GetCurrentPortManager can return Nothing when no port manager exists, so the hookup is
        ' skipped.
        If _currentSerialPortManager IsNot Nothing Then
            ' Conectar el SerialPortManager al TextBox(txtPeso)
            _currentSerialPortManager.ActiveReceiveControl = txt_barra
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_NotaDeEntrega
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2" 'Independiente
                Return
            Case "3" 'Bascula Ramos
                Return
            Case "7" 'Bascula Ramos TM-15H
                Return
        End Select

    End Sub

    ''' <summary>
    ''' Undoes the Activated hookup so readings stop reaching this form while another window has
    ''' focus.
    ''' </summary>
    Private Sub Frm_NotaDeEntrega_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

        If (_currentSerialPortManager Is Nothing) Then
            _currentSerialPortManager = GetCurrentPortManager()
        End If

        If _currentSerialPortManager IsNot Nothing Then
            ' The receive control is cleared only if it still points at this form's txt_barra, so
            ' a control set by another form is left alone; the process function is cleared in
            ' every case.
            If _currentSerialPortManager.ActiveReceiveControl Is txt_barra Then
                _currentSerialPortManager.ActiveReceiveControl = Nothing
            End If

            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"
                Return
            Case "3"
                Return
            Case "7"
                Return
        End Select

    End Sub

    ''' <summary>
    ''' On close, the scale port is released if one was opened, and FormActivo points back to
    ''' Frm_Main so the main form receives the global state again.
    ''' </summary>
    Private Sub Frm_NotaDeEntrega_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ConfigCaja.BalanzaConetada Then
            CerrarPuerto()
        End If

        ' Any process named "splash" is killed; a failure, such as lacking rights over the
        ' process, is ignored so closing goes on.
        Try
            'TERMINAR PROCESO DE SPLASH
            Dim proc As Process() = Process.GetProcessesByName("splash")
            For Each p As Process In proc
                p.Kill()
            Next
        Catch ex As Exception
        End Try

        FormActivo = Frm_Main
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' These shortcuts reach the form before its child controls because Load sets KeyPreview to
    ''' True.
    ''' </summary>
    Private Sub Frm_NotaDeEntrega_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Guardar.PerformClick()
            Case Keys.F4
                btn_borrar.PerformClick()
            Case Keys.F5
                Btn_Descuento.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F3
                'Por Definir
        End Select

        'ATAJOS DE BUSQUEDA
        If e.Alt And e.KeyCode = Keys.B Then
            Btn_Buscarproducto.PerformClick()
        End If
        If e.Alt And e.KeyCode = Keys.V Then
            Txt_Vendedor.Focus()
        End If
        If e.Alt And e.KeyCode = Keys.A Then
            Cmb_Alm.Focus()
            Cmb_Alm.DroppedDown = True
        End If

        'BUSCAR CLIENTE
        If e.Shift And e.Control Then
            Dim form As New Frm_Busqueda
            form.StartPosition = FormStartPosition.CenterScreen
            form.Caso = "BUSCARCLIENTE_NOTA_DE_ENTREGA"
            form.Text = "Buscar cliente"
            form.Lbl_Buscar.Text = "Rif-Cédula/Nombre"
            form.txt_filtro.Focus()
            form.ShowDialog()
        Else
            ' PASAR AL CONTROL DE GRILLA
            If e.Control And e.Alt Then
                grd_articulos.Focus()
                grd_articulos.Select()
            End If

            'EDITAR CLIENTE (SHIFT+BLOQ MAYUS)
            If e.Shift And e.KeyCode = Keys.CapsLock Then
                ' A client must already be loaded, shown by a non-empty name label, before it can
                ' be edited.
                If Lbl_Nombre.Text <> "" Then

                    Dim PermisoAutorizacion As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_Editar_Cliente")

                    If PermisoAutorizacion = False Then

                        ' The authorization form is shown modally only when it is not yet created;
                        ' if it already exists it is only brought forward, and the Autorizado
                        ' check below runs at once without waiting.
                        If Frm_Autorizacion.Created = False Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                            Frm_Autorizacion.TopMost = True
                            Frm_Autorizacion.ShowDialog()
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "EDITAR_CLIENTE"
                            Frm_Autorizacion.lbl_Permiso.Text = "EDITAR INFORMACION DEL CLIENTE"
                            Frm_Autorizacion.TopMost = True
                        End If

                        ' Autorizado is the shared flag set by the authorization form. It is reset
                        ' to False after use so the next protected action must ask again.
                        If Autorizado = False Then Exit Sub
                        Autorizado = False

                    Else
                        ' With its own permission the current user is recorded as the authorizer.
                        NombreAutorizado = Usuario
                    End If

                    ' Case "4" is the mode passed to Frm_Clientes for editing the client whose
                    ' code is shown in lbl_idcliente.
                    Frm_Clientes.caso = "4"
                    Frm_Clientes.CodigoCliente = lbl_idcliente.Text
                    Frm_Clientes.ShowDialog()
                End If
            End If

            'CAMBIAR LISTA DE PRECIOS
            If e.Control And e.KeyCode = Keys.L Then
                ' The price-list change runs only when price lists are enabled in the POS
                ' configuration.
                If ConfigPOS.ListaPrecio.ManejaListasdePrecios Then Btn_CambiarListaPrecios.PerformClick()
            End If

            'BUSCAR LISTA DE COMBOS ACTIVA
            If e.Control And e.KeyCode = Keys.P Then
                Dim form As New Frm_Busqueda
                form.StartPosition = FormStartPosition.CenterScreen
                form.Caso = "LISTA_COMBOS_Y_PROMOCIONES_ACTIVAS_NOTA_DE_ENTREGA"
                form.Text = "Buscar lista Combos y Promociones Activos"
                form.Lbl_Buscar.Text = "Codigo/Descripción"
                form.TopMost = True
                form.txt_filtro.Focus()
                form.ShowDialog()
            End If

        End If

    End Sub

    Private Sub Frm_NotaDeEntrega_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Configurar atajos de teclado
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        'ATENDER DPI DE PANTALLAS
        Dim scr As Screen = Screen.PrimaryScreen

        'Atender DPI Altura de Pantallas
        If scr.Bounds.Size.Height > 768 Then
            Me.MinimumSize = New Size(Me.Size.Width, Me.MaximumSize.Height)
            Me.Size = New Size(Me.Size.Width, Me.MaximumSize.Height)
        End If

        'Atender DPI Anchor de Pantallas
        If scr.Bounds.Size.Width > 1024 Then
            Me.MinimumSize = New Size(Me.MaximumSize.Width, Me.Size.Height)
            Me.Size = New Size(Me.MaximumSize.Width, Me.Size.Height)
        End If

        ' The current price list is saved into the _FrmMain globals so the main form's list can be
        ' restored later.
        GCodListaPrecioActual_FrmMain = GCodListaPrecioActual
        GListaPrecioActual_FrmMain = GListaPrecioActual

        ' The recovered document is copied before the global is cleared, so this form keeps the
        ' data and the next reader of the global finds it empty.
        DatosDocRecuperado_FrmMain = DatosDocRecuperado.Copy
        DatosDocRecuperado.Clear()

        Autorizado = False

        'GLOBALES
        FormActivo = Me
        Me.KeyPreview = True

        Cmb_Prefijo.SelectedIndex = 0
        Txt_cedula.Focus()

        FormatearGrid(grd_articulos)

        ' Cmb_Alm is bound to every warehouse of the caja, showing NombreAlmacen and returning
        ' CodigoAlmacen as its value.
        CajaAlmacen = Ws.GetCaja_Almacen(ConfigCaja.CodCaja)

        Cmb_Alm.Items.Clear()
        Cmb_Alm.DataSource = CajaAlmacen.Tables(0)
        Cmb_Alm.DisplayMember = Trim(CajaAlmacen.Tables(0).Columns("NombreAlmacen").ColumnName.ToString) ' La descripcion
        Cmb_Alm.ValueMember = Trim(CajaAlmacen.Tables(0).Columns("CodigoAlmacen").ColumnName.ToString) ' --> el Codigo 

        'BUSCAR ALMACEN PREDETERMINADO DE LA CAJA
        Try
            Dim dts As New DataSet
            dts = Ws.GetCaja_AlmacenPredeterminado(ConfigCaja.CodCaja)
            ' With no default warehouse, or when it cannot be read, a message is shown, the form
            ' is closed and Load stops here.
            If dts.Tables(0).Rows.Count > 0 Then
                ' CodAlmacenDefault must be set here, before LimpiarControles runs further down,
                ' because that routine selects it in Cmb_Alm.
                CodAlmacenDefault = dts.Tables(0).Rows(0).Item("CodigoAlmacen").ToString
            Else
                FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado, esta caja no posee almacen predeterminado", "Información del Sistema")
                Me.Close()
                Me.Dispose()
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al cargar el almacen preterminado: " & ex.Message, "Información del Sistema")
            Me.Close()
            Me.Dispose()
            Exit Sub
        End Try
        ' The Almacen object is loaded from the default code, and its CodigoAlmacen then selects
        ' the matching combo entry.
        Almacen.CargarAlmacen(CodAlmacenDefault)

        Cmb_Alm.SelectedValue = Almacen.CodigoAlmacen 'ConfigCaja.CodAlmacen SE QUITO POR Q AHORA HAY MULTIALMACEN

        ' Index 1 of the display-currency combo is USD and index 0 the local currency.
        If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            Cbo_MonedaVisualizacion.SelectedIndex = 1
        Else
            Cbo_MonedaVisualizacion.SelectedIndex = 0
        End If

        LimpiarControles()

        ' Empty codes request the note's table layout with no rows; the LINE table becomes the
        ' grid source that items are added to.
        DatosNotaEntrega = Ws.GetTablasNotaDeEntregaByCodigo("", "", "")
        grd_articulos.DataSource = DatosNotaEntrega.Tables("LINE")

        'Llenar Gtid
        DarFormato()

        Correlativos()

        ' Exchange rates are shown rounded to two decimals.
        txt_tasa.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 2)
        Txt_tasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 2)

        'Abrir Puertos Serial
        If ConfigCaja.BalanzaConetada Then AbrirPuertoSerial()

        'LLENAR CBO VENDEDOR
        LlenarCboBoxVendedores()

        'VISIVILIDAD DE LAS TASAS DE CAMBIO
        If ConfigPOS.Interfaces.VisibleTasaCambio Then
            Label21.Visible = True
            Label23.Visible = True
            txt_tasa.Visible = True
            Txt_tasaCOP.Visible = True
        Else
            Label21.Visible = False
            Label23.Visible = False
            txt_tasa.Visible = False
            Txt_tasaCOP.Visible = False
        End If

        'VISIVILIDAD DE LA MONEDA COP
        If ConfigPOS.Interfaces.VisibleCOP Then
            'Do Nothing
        Else
            Label23.Visible = False
            Txt_tasaCOP.Visible = False
        End If

        Txt_NombreListaPrecios.Text = ConfigPOS.ListaPrecio.NomListaPrecioSap

        'DEFINIR TAMAÑO y POSICIONAMIENTO DE LOS TXT SEGUN TAMAÑOS EN PANTALLA
        Txt_DescuentoUSD.Size = New Size(txt_descuento.Width, txt_descuento.Height)
        Txt_IVAUSD.Size = New Size(txt_iva.Width, txt_iva.Height)
        Txt_RetencionUSD.Size = New Size(txt_retencion.Width, txt_retencion.Height)
        Txt_SubTotalUSD.Size = New Size(txt_subtotal.Width, txt_subtotal.Height)

        Txt_DescuentoUSD.Location = New System.Drawing.Point(txt_descuento.Left, txt_descuento.Top)
        Txt_IVAUSD.Location = New System.Drawing.Point(txt_iva.Left, txt_iva.Top)
        Txt_RetencionUSD.Location = New System.Drawing.Point(txt_retencion.Left, txt_retencion.Top)
        Txt_SubTotalUSD.Location = New System.Drawing.Point(txt_subtotal.Left, txt_subtotal.Top)

        'AJUSTAR VISIBILIDAD
        Txt_DescuentoUSD.Visible = False
        Txt_IVAUSD.Visible = False
        Txt_RetencionUSD.Visible = False
        Txt_SubTotalUSD.Visible = False

        If ConfigPOS.Interfaces.CambiarMonedaVisual = False Then
            Label25.Visible = False
            Cbo_MonedaVisualizacion.Visible = False
        Else
            Label25.Visible = True
            Cbo_MonedaVisualizacion.Visible = True
        End If

        ' Reads the combo text that was set by index above, so the chosen display currency decides
        ' which set of total boxes is visible.
        If UCase(Cbo_MonedaVisualizacion.Text) = "USD" Then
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

        'Llenar Gtid
        DarFormato()

        'busqueda dinamicaa principal
        If ConfigPOS.Interfaces.BusquedaDinamicaPrincipal Then
            ' Dynamic search lets the barcode box accept long search text instead of only short
            ' codes.
            txt_barra.MaxLength = 5000
        End If

        ' Set last, after the whole Load sequence has run.
        SolicitarContraseña = True

    End Sub

#End Region

#Region "Metodos"

    'VERIFICAR TALONARIO
    Private Sub Correlativos()
        ' Aqui muestro el ultimo talonario
        Try
            Dim dtsTalonariosVentas As New DataSet
            dtsTalonariosVentas = Ws.GetCajaSelectCorrelativos(ConfigCaja.CodCaja)
            If dtsTalonariosVentas.Tables(0).Rows.Count > 0 Then
                'muestro el Talonario asignado a la caja
                Lbl_NroEntrega.Text = dtsTalonariosVentas.Tables(0).Rows(0)("NumActualNotaEntregaPOS") 'Serie Asignada para Nota Entrega POS (sin prefijo)
                Lbl_NroEntregaFiscal.Text = dtsTalonariosVentas.Tables(0).Rows(0)("NumActualNotaEntrega") 'Serie Asignada para Nota Entrega (sin prefijo)
            Else
                Lbl_NroEntregaFiscal.Text = "00000001"
                Lbl_NroEntrega.Text = String.Format("C{0}-01-00000001", CInt(ConfigCaja.CodCaja))
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to an empty new note: display currency, default warehouse, client fields,
    ''' retention and loyalty values, grid, correlatives, totals and seller. Load calls it once, and
    ''' it is also used after a note is finished or cancelled.
    ''' </summary>
    Sub LimpiarControles()

        If ConfigPOS.Interfaces.MonedaVisualizaion = "USD" Then
            Cbo_MonedaVisualizacion.SelectedIndex = 1
        Else
            Cbo_MonedaVisualizacion.SelectedIndex = 0
        End If
        Try
            ' Wrapped in Try so that a default code missing from the bound warehouse list does not
            ' stop the reset.
            Cmb_Alm.SelectedValue = CodAlmacenDefault 'ConfigCaja.CodAlmacen SE QUITO POR Q AHORA HAY MULTIALMACEN
        Catch ex As Exception
        End Try
        Txt_cedula.Focus()
        Txt_cedula.Text = ""
        Lbl_Nombre.Text = ""
        Txt_telefono.Text = ""
        Txt_direccion.Text = ""
        Txt_correo.Text = ""
        Cmb_Prefijo.SelectedIndex = 0
        Cmb_Prefijo.Enabled = True

        Txt_Vendedor.Text = ""
        ' A Tag of "-1" means no seller is assigned.
        Txt_Vendedor.Tag = "-1"
        Btn_BuscarVendedor.Enabled = True

        AgenteRetencionIVA = "NO"
        PorcentajeRetencionIVA = 0
        CodigoRetencionIVA = ""
        NombreRetencionIVA = ""

        AgenteRetencionISLR = False
        AgenteRetencionMunicipal = False
        PorcDescFidelizacionCliente = 0
        PorcDescAdicionalFidelizacion = 0
        PuntosGastados = 0

        ' Removing the tables drops any client loaded before, and the empty last cedula lets the
        ' next cedula entered be validated again.
        DatosCliente.Tables.Clear()
        UltimaCedulaValidada = ""

        UltimoIndiceGrdAgregadoModificado = -1

        FormatearGrid(grd_articulos)

        ' A fresh empty structure replaces the previous note's lines, so rows from the last sale
        ' are not kept.
        DatosNotaEntrega = Ws.GetTablasNotaDeEntregaByCodigo("", "", "")
        grd_articulos.DataSource = DatosNotaEntrega.Tables("LINE")

        DarFormato()

        Correlativos()

        txt_iva.Text = FormatNumber(0, 2)
        txt_descuento.Text = FormatNumber(0, 2)
        txt_subtotal.Text = FormatNumber(0, 2)
        txt_retencion.Text = FormatNumber(0, 2)
        txt_total.Text = FormatNumber(0, 2)

        Txt_IVAUSD.Text = FormatNumber(0, 2)
        Txt_DescuentoUSD.Text = FormatNumber(0, 2)
        Txt_SubTotalUSD.Text = FormatNumber(0, 2)
        Txt_RetencionUSD.Text = FormatNumber(0, 2)
        Txt_TotalUSD.Text = FormatNumber(0, 2)
        Txt_totalCOP.Text = FormatNumber(0, 2)

        Txt_CantArticulos.Text = 0
        txt_barra.Text = ""

        Txt_Comentario.Text = ""

        'ACTUALIZO LA LISTA DE VENDEDORES POR SI DESACTIVAN ALGUNO
        DatosVendedores = Ws.GetVendedorActivosAll()

        'CARGAR VENDEDOR PARAMETRIZADO EN CASO DE QUE SEA OBLIGATORIO EN LA CONFIGURACION DE CAJA
        Try
            ' The caja's seller is looked up by CodigoVendedorSAP. It is preloaded only when the
            ' caja requires a seller and the code is found; in any other case, including a lookup
            ' error, the seller is left empty with Tag "-1".
            Dim VendedorCaja() As DataRow = DatosVendedores.Tables(0).Select(String.Format("CodigoVendedor='{0}'", CodigoVendedorSAP))
            If ConfigCaja.SolicitarVendedor Then
                If VendedorCaja.Length() > 0 Then
                    Txt_Vendedor.Text = VendedorCaja.First.Item("NombreVendedor")
                    Txt_Vendedor.Tag = VendedorCaja.First.Item("CodigoVendedor")
                Else
                    Txt_Vendedor.Text = ""
                    Txt_Vendedor.Tag = "-1"
                End If
            Else
                Txt_Vendedor.Text = ""
                Txt_Vendedor.Tag = "-1"
            End If
        Catch ex As Exception
            Txt_Vendedor.Text = ""
            Txt_Vendedor.Tag = "-1"
        End Try


    End Sub

#End Region

End Class
