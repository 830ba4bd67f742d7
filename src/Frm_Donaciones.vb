''' <summary>
''' Lets the cashier add a donation line to the invoice held on Frm_Main. On load it binds the
''' active campaigns to a grid. Selecting a campaign fetches that campaign's amount rows and builds
''' one button per amount. A button click, Enter in an amount box, or Confirm passes an amount to
''' CrearNuevaLineaArticulo, which looks up the campaign's service article, appends a zero-tax line
''' to Frm_Main.DatosFactura's LINE table and calls SumaFactura. Three text boxes keep the local,
''' USD and COP amounts in step, and Totalizar shows Frm_Main's totals plus the typed amount, while
''' the Shared IdBoton carries the outcome back to Show.
''' </summary>
Public Class Frm_Donaciones
    ''' <summary>
    ''' Show assigns its String argument here, converting it to Integer on assignment.
    ''' </summary>
    Public Caso As Integer = 1
    ''' <summary>
    ''' Holds the campaign list loaded in Frm_Donaciones_Load; its first table is the grid's data
    ''' source.
    ''' </summary>
    Private DatosCampaniasActivas As New DataSet
    ''' <summary>
    ''' Detail set for the selected campaign; its LINE rows supply the amounts, and button Tags are
    ''' row indexes into it, so it is replaced only together with a rebuild of the buttons.
    ''' </summary>
    Private DatosCampanias As New DataSet

    ''' <summary>
    ''' Points at the instance created by Show; the event handlers work through Me rather than this
    ''' field.
    ''' </summary>
    Private Shared FormularioDonaciones As Frm_Donaciones
    'VARIABLE UTLIZADA PARA SABER SI EL FORMULARIO FUE CERRADO CON LA OPCION ACEPTAR O NO
    Private Shared IdBoton As Integer = 0

    ''' <summary>
    ''' Builds a fresh instance each call and shows it modally. The result is the Shared IdBoton: 1
    ''' once a donation line has been added, 0 after Cancel or any other way of closing.
    ''' </summary>
    Public Overloads Function Show(ByVal Caso As String) As Integer
        ' A new instance is needed on every call because FormClosing disposes the form, and a
        ' disposed form cannot be shown again.
        FormularioDonaciones = New Frm_Donaciones
        FormularioDonaciones.Caso = Caso
        ' IdBoton is Shared, so it is reset here to stop a previous dialog's result from being
        ' returned.
        IdBoton = 0
        ' ShowDialog blocks until the form closes, and the handlers set IdBoton during that time.
        FormularioDonaciones.ShowDialog()
        Return IdBoton
    End Function

    Private Sub Frm_Donaciones_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            ' PerformClick sends F2 through the same zero-amount check and add logic as a mouse
            ' click on Confirm.
            Case Keys.F2 : Btn_Confirmar.PerformClick()
            Case Keys.Escape : Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Frm_Donaciones_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        ' Only the COP controls are hidden here; the TextChanged handlers and Totalizar still fill
        ' them.
        If Globales.ConfigPOS.Interfaces.VisibleTasaCambio = False Then
            Label1.Visible = False
            Txt_MontoCOP.Visible = False
            Label24.Visible = False
            Txt_totalCOP.Visible = False
        End If

        ' The grid is bound to Tables(0), so the returned set must contain at least one table.
        DatosCampaniasActivas = Ws.GetCampaniasDonacionesActivasSelectAll
        Me.TopMost = True
        Globales.FormatearGrid(Grd_Campanias)
        ' Binding may make a row current, which runs Grd_Campanias_SelectionChanged and builds the
        ' amount buttons for that row.
        Grd_Campanias.DataSource = DatosCampaniasActivas.Tables(0)

        ' DarFormato addresses columns by name, so it can only run once the grid is bound.
        DarFormato()
    End Sub

    Private Sub DarFormato()
        ' Every column is hidden first and only three are shown again; CodArtServicio stays as a
        ' hidden column because CrearNuevaLineaArticulo reads it from the grid cells.
        For I = 0 To Grd_Campanias.ColumnCount - 1
            Grd_Campanias.Columns(I).Visible = False
            Grd_Campanias.Columns(I).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Grd_Campanias.Columns("Codigo").Visible = True
        Grd_Campanias.Columns("Descripcion").Visible = True
        Grd_Campanias.Columns("Mensaje").Visible = True

        Grd_Campanias.Columns("Codigo").HeaderText = "Codigo"
        Grd_Campanias.Columns("Descripcion").HeaderText = "Campaña"
        Grd_Campanias.Columns("Mensaje").HeaderText = "Mensaje"

        Grd_Campanias.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Campanias.Columns("Mensaje").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Grd_Campanias.EnableHeadersVisualStyles = False
        Grd_Campanias.ColumnHeadersHeight = 33
        Grd_Campanias.RowTemplate.Height = 38
        Grd_Campanias.ColumnHeadersDefaultCellStyle = GlobalStyles.EstiloCabeceraGrd("BentoAzul")
        Grd_Campanias.DefaultCellStyle = GlobalStyles.EstiloFilaGrd("BentoAzul")
    End Sub
    Private Sub Grd_Campanias_SelectionChanged(sender As Object, e As System.EventArgs) Handles Grd_Campanias.SelectionChanged
        Try
            ' The panel is cleared before the lookup, so a failed lookup leaves no buttons from
            ' the previously selected campaign.
            FLPanel_MontosDonaciones.Controls.Clear()
            ' With no current row this throws, and the empty Catch leaves the panel empty.
            DatosCampanias = Ws.GetCampaniaDonacionSelectByCodigo(Grd_Campanias.CurrentRow.Cells("Codigo").Value)
            ' A set that has tables but none named LINE throws here, and that exception is also
            ' swallowed.
            If DatosCampanias.Tables.Count > 0 AndAlso DatosCampanias.Tables("LINE").Rows.Count > 0 Then
                CrearBotones()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns False if any row fails, and the buttons added before that row stay in the panel; the
    ''' caller ignores the result.
    ''' </summary>
    Private Function CrearBotones() As Boolean
        Try
            FLPanel_MontosDonaciones.Controls.Clear()
            'Recorre todas las lineas de montos y crea los botones
            For y = 0 To DatosCampanias.Tables("LINE").Rows.Count - 1
                Dim TamanioBtn As New Size(30, 30)
                Dim NuevoBtn As New KLK_ComponentesVisuales.Buttons.RJButton
                NuevoBtn.Anchor = System.Windows.Forms.AnchorStyles.None
                NuevoBtn.BackColor = System.Drawing.Color.Transparent
                NuevoBtn.BackgroundColor = System.Drawing.Color.White
                NuevoBtn.BackgroundColorChecked = System.Drawing.SystemColors.Highlight
                NuevoBtn.BackgroundColorDisabled = System.Drawing.Color.LightGray
                NuevoBtn.BackgroundColorHover = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(125, Byte), Integer))
                NuevoBtn.BackgroundColorPressed = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(255, Byte), Integer))
                NuevoBtn.BorderColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                NuevoBtn.BorderRadius = 20
                NuevoBtn.BorderSize = 1
                NuevoBtn.ButtonImage = My.Resources.Resources.Cobros
                NuevoBtn.Checked = False
                NuevoBtn.Cursor = System.Windows.Forms.Cursors.Hand
                NuevoBtn.FlatAppearance.BorderSize = 0
                NuevoBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
                NuevoBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold)
                NuevoBtn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(25, Byte), Integer), CType(CType(91, Byte), Integer))
                NuevoBtn.ImageAlignCustom = System.Drawing.ContentAlignment.MiddleLeft
                NuevoBtn.ImageSizeCustom = New System.Drawing.Size(35, 35)
                NuevoBtn.Location = New System.Drawing.Point(164, 405)
                ' Minimum, maximum and Size are all 136 by 70, so every amount button keeps that
                ' fixed size.
                NuevoBtn.MaximumSize = New System.Drawing.Size(136, 70)
                NuevoBtn.MinimumSize = New System.Drawing.Size(136, 70)
                NuevoBtn.Name = "Btn_" & y
                NuevoBtn.Size = New System.Drawing.Size(136, 70)
                NuevoBtn.TabIndex = y
                ' Monto is converted to Decimal and shown as currency with
                ' Globales.VenezuelaFormat; a DBNull Monto throws, and the Catch returns False.
                NuevoBtn.Text = CDec(DatosCampanias.Tables("LINE").Rows(y).Item("Monto")).ToString("C", Globales.VenezuelaFormat)
                NuevoBtn.TextColor = System.Drawing.Color.Empty
                NuevoBtn.TextColorChecked = System.Drawing.Color.White
                NuevoBtn.TextColorDisabled = System.Drawing.Color.DarkGray
                NuevoBtn.TextColorHover = System.Drawing.Color.Empty
                NuevoBtn.TextColorPressed = System.Drawing.Color.Empty
                NuevoBtn.UseVisualStyleBackColor = False
                ' The Tag holds the row index, so Btn_Click reads the amount back from the data
                ' rather than parsing the formatted text.
                NuevoBtn.Tag = y
                AddHandler NuevoBtn.Click, AddressOf Btn_Click
                Me.FLPanel_MontosDonaciones.Controls.Add(NuevoBtn)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Btn_Click(sender As Object, e As System.EventArgs)
        Try
            Dim Boton As KLK_ComponentesVisuales.Buttons.RJButton = DirectCast(sender, KLK_ComponentesVisuales.Buttons.RJButton)
            Dim Tag As Integer = Convert.ToInt32(Boton.Tag)
            ' The amount comes from the same LINE row that built the button, selected by its Tag.
            CrearNuevaLineaArticulo(CDec(DatosCampanias.Tables("LINE").Rows(Tag).Item("Monto")))
            ' Reached only when the line was added without an exception.
            IdBoton = 1
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        ' The form closes whether or not the line was added; after a failure IdBoton keeps the 0
        ' set by Show.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds one invoice line for the selected campaign's service article at the given local
    ''' price, with no tax, then recalculates the main invoice.
    ''' </summary>
    Private Sub CrearNuevaLineaArticulo(ByVal Precio As Decimal)
        Dim FilaIndex As Integer = 0
        Try
            ' With no current row FilaIndex stays 0, so the first grid row's article and campaign
            ' code are used.
            FilaIndex = Grd_Campanias.CurrentRow.Index
        Catch ex As Exception
        End Try
        ' The article is looked up by the row's CodArtServicio and the current price list; only
        ' the first returned row is used.
        Dim ArticuloDS As DataSet = Ws.GetArticuloConsultaPrecioByListaPrecio(Grd_Campanias.Rows(FilaIndex).Cells("CodArtServicio").Value, Globales.GCodListaPrecioActual)

        If ArticuloDS.Tables.Count > 0 AndAlso ArticuloDS.Tables(0).Rows.Count > 0 Then
            Dim ARTICULO_SINRUTINA_DR As DataRow = ArticuloDS.Tables(0).Rows(0)

            'REALIZAMOS LA ACTUALIZACION AL LISTADO DE PRECIOS
            ARTICULO_SINRUTINA_DR.Item("Porcimpuesto") = 0
            ' The tax code comes from CodImp_E while the tax percentage is forced to 0.
            ARTICULO_SINRUTINA_DR("Impuesto") = EVSAZA.Globales.ConfigPOS.ImpresoraFiscal.CodImp_E
            ' With PrecioFijo True, every branch below keeps Precio exactly as it was entered and
            ' derives the USD value from it.
            ARTICULO_SINRUTINA_DR("PrecioFijo") = True
            ' Example: a Precio of 100 at a TasaUsd of 30 gives 3.3333… USD.
            ARTICULO_SINRUTINA_DR("PrecioUsd") = Precio / EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd
            ARTICULO_SINRUTINA_DR("Precio") = Precio
            'Homologamos los precios ingresados manualmente
            Dim Porcimpuesto As Decimal = EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd
            Dim PrecioUSD As Decimal = ARTICULO_SINRUTINA_DR("PrecioUsd")
            Dim Precio_Local As Decimal = If(ARTICULO_SINRUTINA_DR("PrecioFijo"), ARTICULO_SINRUTINA_DR("Precio"), PrecioUSD * Porcimpuesto)
            If ARTICULO_SINRUTINA_DR("PrecioFijo") = True Then
                Precio_Local = ARTICULO_SINRUTINA_DR("Precio")
                ' Recomputes the same value as PrecioUsd above: 100 / 30 = 3.3333….
                PrecioUSD = Precio_Local / EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd
            Else
                Precio_Local = PrecioUSD * EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd
            End If
            ' With a 0 percent tax, the local price including tax equals the net price, 100.
            Dim Precio_Local_Incuido_IMPU As Decimal = Precio_Local + Precio_Local * (ARTICULO_SINRUTINA_DR("Porcimpuesto") / 100)
            Dim Precio_USD_Incluido_IMPU As Decimal = PrecioUSD + PrecioUSD * (ARTICULO_SINRUTINA_DR("Porcimpuesto") / 100)
            ' The USD price with tax is cut to two decimals here, so 3.3333… becomes 3.33.
            Precio_USD_Incluido_IMPU = EVSAZA.Globales.Picardecimales(Precio_USD_Incluido_IMPU, 2)
            ' Dividing by 1 + 0 leaves 3.33, so every USD field on the line uses the two-decimal
            ' value while the local price stays 100.
            PrecioUSD = Precio_USD_Incluido_IMPU / (1 + (ARTICULO_SINRUTINA_DR("Porcimpuesto") / 100)) 'PreciosUSD SIN Impuesto
            If ARTICULO_SINRUTINA_DR("PrecioFijo") = True Then
                Precio_Local = ARTICULO_SINRUTINA_DR("Precio")
            Else
                Precio_Local_Incuido_IMPU = Precio_USD_Incluido_IMPU * EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd
                Precio_Local = PrecioUSD * EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd
            End If

            Dim Exento As Decimal = 0
            Dim IvaUSD As Decimal = 0
            Dim Iva As Decimal = 0
            Dim Exento_USD As Decimal = 0
            Dim IvaUSD_USD As Decimal = 0
            Dim Iva_USD As Decimal = 0
            ' PorcImpuesto is always 0 here, so only this branch runs. Exento_USD is the local net
            ' price, the same amount as TotalLinea, for example 100.00. IvaUSD and IvaUSD_USD
            ' stay 0.
            If ARTICULO_SINRUTINA_DR("PorcImpuesto") = 0 Then
                Exento = PrecioUSD
                Exento_USD = Precio_Local
            Else
                IvaUSD = (PrecioUSD - Exento) * (ARTICULO_SINRUTINA_DR("PorcImpuesto") / 100)
                IvaUSD_USD = FormatNumber(IvaUSD * EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
            End If

            ' Every column name below must exist in the LINE schema; a missing name throws before
            ' Rows.Add, leaving the invoice unchanged.
            Dim NewRow As DataRow = EVSAZA.Frm_Main.DatosFactura.Tables("LINE").NewRow
            NewRow("NumFactura") = EVSAZA.Frm_Main.Lbl_NroFactura.Text()
            ' Line numbers follow the current row count, so a fourth line is added when three
            ' exist.
            NewRow("NumLineas") = EVSAZA.Frm_Main.DatosFactura.Tables("LINE").Rows.Count + 1
            NewRow("CodArticulo") = ARTICULO_SINRUTINA_DR("CodArticulo")
            NewRow("Descripcion") = ARTICULO_SINRUTINA_DR("NomArticulo")
            NewRow("Cantidad") = 1
            NewRow("Precio") = Precio_Local
            NewRow("PorcDescuento") = 0
            NewRow("MontoDescuento") = 0
            'TOTAL IMPONIBLE LOCAL = CANTIDAD * PRECIO NETO SIN IVA LOCAL
            NewRow("TotalLinea") = Precio_Local
            NewRow("Exento") = Exento_USD
            NewRow("CodigoAlmacen") = EVSAZA.Frm_Main.Almacen.CodigoAlmacen
            NewRow("CodBarra") = ARTICULO_SINRUTINA_DR("CodBarra")
            ' IvaUSD_USD stays 0 on the zero-tax path, so the line carries no tax amount.
            NewRow("MontoImpuesto") = IvaUSD_USD
            NewRow("CodImpuesto") = ARTICULO_SINRUTINA_DR("Impuesto")
            NewRow("CodCaja") = EVSAZA.Globales.ConfigCaja.CodCaja
            NewRow("CodApertura") = EVSAZA.Globales.CodApertura
            NewRow("Orden") = EVSAZA.Globales.Orden
            NewRow("PorcImpuesto") = ARTICULO_SINRUTINA_DR("PorcImpuesto")
            NewRow("Devolucion") = 0
            NewRow("NumNotaCredito") = ""
            NewRow("FechaFactura") = Date.Today
            'CAMPOS TECNICOS
            NewRow("CodTecnico") = 0
            NewRow("NomTecnico") = ""
            NewRow("TipoFacturacion") = ""
            NewRow("PrecioUsd") = PrecioUSD
            'TASAS DE CAMBIO
            NewRow("TasaUSD") = EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd
            NewRow("TasaEUR") = EVSAZA.Globales.ConfigPOS.TasaCambio.TasaEuro
            NewRow("TasaCOP") = EVSAZA.Globales.ConfigPOS.TasaCambio.TasaPesos

            'PROMOCIONES
            NewRow("TienePromocion") = EVSAZA.Globales.GTienePromocion
            NewRow("CodPromocion") = EVSAZA.Globales.CodPromocion
            NewRow("ModPromocion") = 0
            NewRow("PorcDescPro") = 0
            NewRow("CantidadLlevar") = EVSAZA.Globales.GCantidadLlevar
            NewRow("CantidadPagar") = EVSAZA.Globales.GCantidadPagar
            NewRow("CantidadMaximaExistencia") = EVSAZA.Globales.GCantidadMaximaExistencia

            ' Quantity is 1, so the USD line total equals the unit USD price, 3.33.
            NewRow("TotalLineaUSD") = PrecioUSD
            NewRow("IvaUSD") = IvaUSD
            NewRow("DescuentoUSD") = 0

            'SERIAL
            NewRow("Serial") = ""
            NewRow("Imei") = ""
            NewRow("CostoBs") = 0
            NewRow("CostoUsd") = 0
            NewRow("ArtSerializado") = False
            NewRow("ArtIMEI") = False
            NewRow("CodCombo") = ""
            NewRow("AutorizaDesc") = ""
            NewRow("AutorizaCambioPrecio") = ""
            'LOTES
            NewRow("ArtMedible") = False
            NewRow("ArtUMVenta") = ARTICULO_SINRUTINA_DR("UMVenta")
            NewRow("ArtFactorUM") = 1
            NewRow("CodigoListaPrecio") = ARTICULO_SINRUTINA_DR("CodigoListaPrecio") 'Cod Precio
            ' If the seller box's Tag is DBNull, "-1" is stored instead.
            NewRow("CodVendedorPOS") = If(IsDBNull(EVSAZA.Frm_Main.Txt_Vendedor.Tag), "-1", EVSAZA.Frm_Main.Txt_Vendedor.Tag) 'Codigo Vendedor que tiene asignado

            'CAMPO AGREGADO PARA IDENTIFICAR SI LA LINEA DE ARTICULO POSEE DESCUENTO ESPECIAL
            'AplicaDescuentosEspeciales = True, para cualquiera otro caso, sied False evaluamos por canal, familia, etc..
            NewRow("AplicoDescuentoEspecial") = False
            ' With no tax, the prices including tax equal the net prices: 100 local and 3.33 USD.
            NewRow("PrecioUnt") = Precio_Local_Incuido_IMPU
            NewRow("PrecioUntUSD") = Precio_USD_Incluido_IMPU
            NewRow("CodListaArtAlt") = ""
            NewRow("TotalCantidadXUndMed") = 1
            NewRow("Precio_UM") = Precio_Local
            NewRow("PrecioUsd_UM") = PrecioUSD
            NewRow("PrecioUnt_UM") = Precio_Local_Incuido_IMPU
            NewRow("PrecioUntUSD_UM") = Precio_USD_Incluido_IMPU

            NewRow("ArtPorLotes") = ARTICULO_SINRUTINA_DR("Perecedero") 'Perecedero, True=1 y False=0

            ' Each discount in the chain below is 0, so every after-discount total equals
            ' TotalLinea (100) and TotalLineaUSD (3.33).
            NewRow("TotalLineaDespDesc") = NewRow("TotalLinea") - NewRow("MontoDescuento")
            NewRow("TotalLineaDespDescUsd") = NewRow("TotalLineaUSD") - NewRow("DescuentoUSD")
            NewRow("PorcDescFidel") = 0
            NewRow("MontoDescuentoFidel") = NewRow("TotalLineaDespDesc") * (NewRow("PorcDescFidel") / 100)
            NewRow("MontoDescuentoFidelUsd") = NewRow("TotalLineaDespDescUsd") * (NewRow("PorcDescFidel") / 100)
            NewRow("TotalLineaDespDescFidel") = NewRow("TotalLineaDespDesc") - NewRow("MontoDescuentoFidel")
            NewRow("TotalLineaDespDescFidelUsd") = NewRow("TotalLineaDespDescUsd") - NewRow("MontoDescuentoFidelUsd")
            ' The list price uses the article row's unrounded PrecioUsd: 3.3333… × 30 formatted to
            ' two decimals gives 100.00.
            NewRow("PrecioDeLista") = FormatNumber(ARTICULO_SINRUTINA_DR.Item("PrecioUsd") * EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 2) 'Precio de Lista en Bs
            NewRow("PrecioDeListaUsd") = ARTICULO_SINRUTINA_DR.Item("PrecioUsd")
            NewRow("PorcDescFormPago") = 0
            NewRow("MontoDescuentoFormPago") = 0
            NewRow("MontoDescuentoFormPagoUsd") = 0
            NewRow("TotalDespDescuentos") = NewRow("TotalLineaDespDescFidel") - NewRow("MontoDescuentoFormPago")
            NewRow("TotalDespDescuentosUsd") = NewRow("TotalLineaDespDescFidelUsd") - NewRow("MontoDescuentoFormPagoUsd")
            NewRow("Garantia") = ARTICULO_SINRUTINA_DR("Garantia")
            NewRow("TiempoGarantia") = ARTICULO_SINRUTINA_DR("TiempoGarantia")
            NewRow("ArtServicio") = True 'Si es servicio es verdadero
            NewRow("AplicaISLR") = True
            NewRow("CodRetISLR") = ""
            NewRow("AplicaRRMM") = ARTICULO_SINRUTINA_DR("AplicaRRMM") ' aqui se debe pasar bolean, 1 verdadero y 0 false
            NewRow("CodRetRRMM") = ""
            NewRow("Ubicacion") = ""
            NewRow("RequiereUbicacion") = False
            NewRow("Donativo") = True
            ' Reads the same FilaIndex as the article lookup, so the campaign code and the article
            ' come from one grid row.
            NewRow("CodDonativo") = Grd_Campanias.Rows(FilaIndex).Cells("Codigo").Value


            EVSAZA.Frm_Main.DatosFactura.Tables("LINE").Rows.Add(NewRow)
            ' SumaFactura runs after the add, so the new line is already in the table when it
            ' runs.
            EVSAZA.Frm_Main.SumaFactura()
        Else
            ' The line is not added; the caller shows the error and closes the dialog without setting IdBoton to 1.
            Throw New Exception("No se pudo agregar el articulo, por favor intente nuevamente")
        End If
    End Sub

    Private Sub Frm_Donaciones_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here;
        ' this is why Show creates a new instance each time.
        MyBase.Dispose()
    End Sub


    ''' <summary>
    ''' Shared by all three amount boxes, but Enter always adds Txt_Monto's value; the USD and COP
    ''' boxes reach it through their TextChanged handlers.
    ''' </summary>
    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown, Txt_MontoUsd.KeyDown, Txt_MontoCOP.KeyDown
        Globales.SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' A blank box becomes zero, so the check below fails and the dialog stays open with no
            ' message.
            If String.IsNullOrEmpty(Txt_Monto.Text) Then Txt_Monto.Text = FormatNumber(0, 2)
            ' Unlike Confirm, a zero or negative amount here does nothing and shows no message.
            If CDec(Txt_Monto.Text) > 0 Then
                Try
                    CrearNuevaLineaArticulo(CDec(Txt_Monto.Text))
                    IdBoton = 1
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Monto.KeyPress, Txt_MontoUsd.KeyPress, Txt_MontoCOP.KeyPress
        Globales.DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_Monto_TextChanged(sender As Object, e As EventArgs) Handles Txt_Monto.TextChanged
        Try
            ' Only the focused box drives the others; when a handler writes to another box, that
            ' box lacks focus, so its handler skips the conversion and the updates do not loop.
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' Example: 100 local at a TasaUsd of 40 gives 2.5 USD.
                    Txt_MontoUsd.Text = Globales.Picardecimales(CDec(sender.Text) / EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 2)

                    ' COP is the USD value kept to four decimals times TasaPesos kept to two; 2.5
                    ' × 4000 gives 10000, shown as 10,000.00 under a culture that uses those
                    ' separators.
                    Dim total As Decimal = Globales.Picardecimales(sender.Text / EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 4) * Globales.Picardecimales(EVSAZA.Globales.ConfigPOS.TasaCambio.TasaPesos, 2)
                    total = Globales.Picardecimales(total, 2)
                    Txt_MontoCOP.Text = FormatNumber(total, 2)
                Else
                    ' Non-numeric text sets both of the other boxes to zero.
                    Txt_MontoUsd.Text = FormatNumber(0, 2)
                    Txt_MontoCOP.Text = FormatNumber(0, 2)
                End If
            End If
        Catch
        End Try
        ' Runs on every change, focused or not, so the totals follow updates made by the other
        ' handlers.
        Totalizar()
    End Sub
    Private Sub Txt_MontoUsd_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoUsd.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' Example: 2.5 USD × 40 gives a local amount of 100.00.
                    Txt_Monto.Text = FormatNumber(CDec(sender.Text) * EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 2)

                    ' COP is derived from the local text just written, taking the same path as
                    ' when a local amount is typed.
                    Dim total As Decimal = Globales.Picardecimales(Txt_Monto.Text / EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 4) * Globales.Picardecimales(EVSAZA.Globales.ConfigPOS.TasaCambio.TasaPesos, 2)
                    total = Globales.Picardecimales(total, 2)
                    Txt_MontoCOP.Text = FormatNumber(total, 2)
                Else
                    Txt_Monto.Text = FormatNumber(0, 2)
                    Txt_MontoCOP.Text = FormatNumber(0, 2)
                End If
            End If
        Catch
        End Try
        Totalizar()
    End Sub
    Private Sub Txt_MontoCOP_TextChanged(sender As Object, e As EventArgs) Handles Txt_MontoCOP.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' Reverses the COP conversion: 10000 × 40 = 400000, divided by 4000, gives 100
                    ' local.
                    Dim total As Decimal = Globales.Picardecimales(sender.Text * EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 4) / Globales.Picardecimales(EVSAZA.Globales.ConfigPOS.TasaCambio.TasaPesos, 2)
                    total = Globales.Picardecimales(total, 2)
                    ' FormatNumber rounds to one decimal before showing two, so 100.37 becomes
                    ' 100.40.
                    Txt_Monto.Text = FormatNumber(FormatNumber(total, 1), 2)

                    ' USD is taken from the rounded local amount, not directly from the COP entry.
                    Txt_MontoUsd.Text = Globales.Picardecimales(CDec(Txt_Monto.Text) / EVSAZA.Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                Else
                    Txt_Monto.Text = FormatNumber(0, 2)
                    Txt_MontoUsd.Text = FormatNumber(0, 2)
                End If
            End If
        Catch
        End Try
        Totalizar()
    End Sub

    Private Sub Totalizar()
        Try
            ' The local total is Frm_Main's total plus the typed amount; text that does not
            ' convert throws, and the empty Catch leaves all three totals as they were.
            txt_total.Text = FormatNumber(CDec(EVSAZA.Frm_Main.txt_total.Text) + CDec(Txt_Monto.Text), 2)
            Txt_TotalUSD.Text = Globales.Picardecimales(CDec(EVSAZA.Frm_Main.Txt_TotalUSD.Text) + CDec(Txt_MontoUsd.Text), 2)

            ' The COP total is built from the USD total times TasaPesos kept to two decimals, not
            ' from the local total.
            Dim Total As Decimal = CDec(Globales.RemCurSymbol(Txt_TotalUSD.Text)) * Globales.Picardecimales(EVSAZA.Globales.ConfigPOS.TasaCambio.TasaPesos, 2)
            Total = Globales.Picardecimales(Total, 2)
            ' The pattern groups thousands and always shows two decimals, for example 10,000.00.
            Txt_totalCOP.Text = Format(Total, "###,###,##0.00")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Txt_Monto_LostFocus(sender As Object, e As EventArgs) Handles Txt_Monto.LostFocus, Txt_MontoUsd.LostFocus, Txt_MontoCOP.LostFocus
        ' A box left blank becomes zero, so later CDec reads of its text do not fail on empty
        ' text.
        If String.IsNullOrEmpty(sender.Text) Then sender.Text = FormatNumber(0, 2)
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Escape also ends here through PerformClick, and Show returns 0.
        IdBoton = 0
        Me.Close()
    End Sub
    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click
        ' A blank amount is treated as zero and reaches the message below.
        If String.IsNullOrEmpty(Txt_Monto.Text) Then Txt_Monto.Text = FormatNumber(0, 2)
        If CDec(Txt_Monto.Text) > 0 Then
            Try
                CrearNuevaLineaArticulo(CDec(Txt_Monto.Text))
                IdBoton = 1
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
            ' The form closes after an error as well; IdBoton is then still 0.
            Me.Close()
        Else
            ' The dialog stays open so the cashier can enter a positive amount.
            FrmMensaje_SoloAceptar.Show("El monto del donativo debe ser mayor a cero", "Información del Sistema")
        End If

    End Sub

End Class
