' Turns a scanned or typed article code into an invoice line on the main sale form. It splits
' scale barcodes that carry a weight, checks the article (sellable, not blocked, priced, in
' stock), asks for a weight when needed, and works out net and tax-inclusive prices in USD and
' local currency. It then adds a row to the LINE table of DatosFactura or adds the quantity to a
' matching row. Most state lives in form fields and globals such as Peso, MontoPeso,
' GTienePromocion and GCodListaPrecioActual: the promotion globals are reset on entry and copied
' into the line, and every Exit Sub restores the saved price list code. Combos go to
' ConsultarLineaCombo, and when the promotion lookup returns MontoDevuelto True no line is built
' here. Afterwards the LINE, SERIAL, LOTES and UBICACIONES rows are renumbered, changes are
' accepted, SumaFactura recomputes totals, and the wholesale list is applied once the quantity
' reaches CantMayor.
Imports System.Globalization

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RFID is ByRef and is set True whenever the article was taken: a new line, a merged quantity,
    ''' a combo, or a line handled by the promotion lookup. Pesado is a weight from the caller, with
    ''' 0 meaning none. IndiceAReincertar = -1 appends the line; any other value inserts it at that
    ''' position. IgnorarListaMayor skips the wholesale price check at the end.
    ''' </summary>
    Public Sub BuscarProducto(ByVal Codigo As String, Optional ByVal UndMed As String = "", Optional ByRef RFID As Boolean = False, Optional Pesado As Decimal = 0,
                              Optional ByVal IgnorarListaMayor As Boolean = False, Optional ByVal SerialSuministrado As String = "", Optional ByVal IMEISuministrado As String = "", Optional ByVal IndiceAReincertar As Integer = -1)
        ' Saved so that each Exit Sub below can put the active price list back.
        Dim CodListaPrecioAnterior As String = GCodListaPrecioActual
        ' Promotion globals are cleared before each lookup. Without this, values left from the
        ' previous article would be copied into this line's TienePromocion, CodPromocion,
        ' ModPromocion, PorcDescPro and quantity fields further down.
        CodPromocion = ""
        GTienePromocion = ""
        GModPromocion = "0"
        GPorcDescPro = 0
        PorcDescProSiCant = 0
        GCantidadLlevar = 0
        GCantidadPagar = 0
        ' -1 is the starting value stored in CantidadMaximaExistencia when nothing sets another
        ' one.
        GCantidadMaximaExistencia = -1
        Dim MontoDescuentoPromoCombo As Decimal = 0
        GCodigoCombo = ""

        Dim EsPromoLey_CantMaxExist As Boolean = False
        Dim AgregandoNuevaLineaSerializado As Boolean = False
        Dim AgregandoNuevaLineaIMEI As Boolean = False
        ' Starts False, so the minimum-stock balloon at the stock check is shown for this article
        ' unless GArtVerificado becomes True before that point.
        GArtVerificado = False
        Dim IndiceGrdAgregadoModificado As Integer = -1
        Dim MontoDevuelto As Boolean
        ' When MontoPeso is True on entry, this branch skips the sale, block, delivery-note tax,
        ' weight-prompt and combo checks of the Else branch. It reloads the article, resolves the
        ' unit, looks up promotions and jumps straight to the stock check at VerificarExistencia,
        ' which also bypasses the zero-price test.
        If MontoPeso Then
            ObtenerDatosArticulo(Codigo)
            ' With VentaPorUndMed off, the article's own sale unit is forced and FactorUM is set
            ' to 1, so every per-unit amount below is multiplied by 1. With it on, a False result
            ' from VerificarUnidadMedidaAlternativa abandons the scan.
            If ConfigPOS.VentaPorUndMed = False Then
                UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                DatosArticulos.Tables(0).Rows(0)("FactorUM") = 1
            Else
                If Not VerificarUnidadMedidaAlternativa(UndMed) Then
                    Peso = 0
                    MontoPeso = False
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    GCodListaPrecioActual = CodListaPrecioAnterior
                    Exit Sub
                End If
            End If

            ' Cleared before the call so that only a True coming back from BuscarPromocionAplicar
            ' sends control to Saltar. In that case RFID is reported True and no line is built or
            ' merged here.
            MontoDevuelto = False

            Dim ObjPromos = New Promociones
            ObjPromos.BuscarPromocionAplicar(DatosFactura, grd_articulos, DatosArticulos, PorcDescProSiCant, Almacen, Lbl_NroFactura.Text,
                                             TipoFacturacion, If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag), Peso, Me, FormActivo, MontoDevuelto)
            If MontoDevuelto Then
                RFID = True
                GoTo Saltar
            End If
            GoTo VerificarExistencia
        Else
            ' The caller's weight becomes the starting Peso. A nonzero value can also be
            ' overwritten by a weight decoded from a scale barcode below.
            Peso = Pesado
            MontoPeso = False
            ' Codigo1 keeps the code exactly as scanned, before a scale barcode is cut down to the
            ' article code.
            Codigo1 = Codigo
            ' Any exception raised while decoding the scale barcode is swallowed, and the code is
            ' then looked up as it stands.
            Try
                If Codigo.StartsWith(ConfigBalanza.CodInicio) And Len(Codigo) = ConfigBalanza.LongCodBarra Then
                    DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)

                    If DatosArticulos.Tables(0).Rows.Count = 0 Then
                        ' Worked example with CodInicio "2", PosicionIniPesoArt 8, LongPesoArt 5,
                        ' CantValoresEnteros 2, CantValoresDecimales 3, PosicionIniCodArt 2 and
                        ' LongCodArt 6. For "2123456012345" the cell is "01234", Peso becomes "01"
                        ' + separator + "234" = 1.234, and Codigo becomes "123456".
                        Dim celda = Mid(Codigo, ConfigBalanza.PosicionIniPesoArt, ConfigBalanza.LongPesoArt)
                        ' The current culture's separator is inserted so that the implicit
                        ' string-to-Decimal conversion into Peso reads the digits as a decimal
                        ' under that culture.
                        Peso = Mid(celda, 1, ConfigBalanza.CantValoresEnteros) + CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString + Mid(celda, ConfigBalanza.CantValoresEnteros + 1, ConfigBalanza.CantValoresDecimales)
                        Codigo = Mid(Codigo, ConfigBalanza.PosicionIniCodArt, ConfigBalanza.LongCodArt)
                        DatosArticulos.Tables.Clear()
                    End If
                End If
            Catch
            End Try


            ObtenerDatosArticulo(Codigo)

            ' The Else of this test is the "does not exist" message further down, which applies
            ' when no table or no row came back.
            If DatosArticulos.Tables.Count > 0 AndAlso DatosArticulos.Tables(0).Rows.Count > 0 Then
                If DatosArticulos.Tables(0).Rows(0)("ArtVent") = False Then
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    Peso = 0
                    MontoPeso = False
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    GCodListaPrecioActual = CodListaPrecioAnterior
                    Exit Sub
                End If

                If DatosArticulos.Tables(0).Rows(0)("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    Peso = 0
                    MontoPeso = False
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    GCodListaPrecioActual = CodListaPrecioAnterior
                    Exit Sub
                End If

                ' For a visible, checked delivery note with CalcularImpuestoNE off, the row is
                ' changed to the exempt tax code with a 0 rate. Because Impuesto and PorcImpuesto
                ' are read from the row later, this sends the line into the exempt branch of the
                ' tax calculation.
                If Chk_NotaEntrega.Checked And Chk_NotaEntrega.Visible And ConfigTickera.CalcularImpuestoNE = False Then
                    DatosArticulos.Tables(0).Rows(0)("Impuesto") = ConfigPOS.ImpresoraFiscal.CodImp_E
                    DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") = 0
                End If

                ' Any Pesable value other than "NO", compared case-insensitively, makes the
                ' article weighable.
                If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) <> "NO" Then
                    ' With no weight yet, the Frm_Monto prompt is set up for case "PESOFACTURA".
                    ' Only when the form is not yet created is it opened modally with ShowDialog;
                    ' otherwise it is just raised and refilled without waiting.
                    If Peso = 0 Then
                        If Frm_Monto.Created = False Then
                            Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                            Frm_Monto.TopMost = True
                            Frm_Monto.Text = "Ingrese Peso"
                            Frm_Monto.txt_filtro.MaxLength = 10
                            Frm_Monto.Lbl_nombre.Text = "Peso"
                            Frm_Monto.PermiteDecimal = True
                            Frm_Monto.Caso = "PESOFACTURA"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                            Frm_Monto.txt_filtro.Text = ""
                            Frm_Monto.txt_filtro.Enabled = True
                            Frm_Monto.txt_filtro.SelectAll()
                            Frm_Monto.txt_filtro.Focus()
                            Frm_Monto.ShowDialog()
                        Else
                            Frm_Monto.BringToFront()
                            Frm_Monto.TopMost = True
                            Frm_Monto.Text = "Ingrese Peso"
                            Frm_Monto.txt_filtro.MaxLength = 10
                            Frm_Monto.Lbl_nombre.Text = "Peso"
                            Frm_Monto.PermiteDecimal = True
                            Frm_Monto.Caso = "PESOFACTURA"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                            Frm_Monto.txt_filtro.Text = ""
                            Frm_Monto.txt_filtro.Enabled = True
                            Frm_Monto.txt_filtro.SelectAll()
                            Frm_Monto.txt_filtro.Focus()
                        End If
                        If Peso = 0 Then
                            MontoPeso = False
                            FormActivo = Me
                            GCodListaPrecioActual = CodListaPrecioAnterior
                            Exit Sub
                        End If
                    Else
                        MontoPeso = True
                    End If
                End If

                ' Combos never become a line in this method. GCodigoCombo and GNombreCombo are set
                ' only for the duration of ConsultarLineaCombo, and GCodigoCombo is cleared before
                ' leaving.
                If DatosArticulos.Tables(0).Rows(0)("NomGrpArticulo") = "COMBO" Then

                    GCodigoCombo = DatosArticulos.Tables(0).Rows(0)("CodArticulo")
                    GNombreCombo = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                    ConsultarLineaCombo(DatosArticulos.Tables(0).Rows(0)("CodArticulo"))
                    RFID = True

                    FormActivo = Me

                    GCodigoCombo = ""
                    txt_barra.Text = ""
                    GCodListaPrecioActual = CodListaPrecioAnterior
                    Exit Sub
                Else
                    'buscar presentaciones y buscar por seleccion multiple cuando selecciona multiproducto
                    If ConfigPOS.VentaPorUndMed = False Then
                        UndMed = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                        DatosArticulos.Tables(0).Rows(0)("FactorUM") = 1
                    Else
                        If Not VerificarUnidadMedidaAlternativa(UndMed) Then
                            Peso = 0
                            MontoPeso = False
                            txt_barra.Text = ""
                            txt_barra.Focus()
                            GCodListaPrecioActual = CodListaPrecioAnterior
                            Exit Sub
                        End If
                    End If

                End If
                ' Same promotion hand-off as in the MontoPeso branch: a True MontoDevuelto skips
                ' line creation and goes to Saltar with RFID True.
                MontoDevuelto = False

                Dim ObjPromos = New Promociones
                ObjPromos.BuscarPromocionAplicar(DatosFactura, grd_articulos, DatosArticulos, PorcDescProSiCant, Almacen, Lbl_NroFactura.Text,
                                                 TipoFacturacion, If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag), Peso, Me, FormActivo, MontoDevuelto)
                If MontoDevuelto Then
                    RFID = True
                    GoTo Saltar
                End If

            End If
        End If
        If DatosArticulos.Tables.Count > 0 AndAlso DatosArticulos.Tables(0).Rows.Count > 0 Then
            ' A zero price rejects the article. Only the path through this test checks it; the
            ' MontoPeso entry jumps past it.
            If DatosArticulos.Tables(0).Rows(0)("Precio") = 0 Then
                FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                Peso = 0
                MontoPeso = False
                FormActivo = Me
                txt_barra.Text = ""
                txt_barra.Focus()
                GCodListaPrecioActual = CodListaPrecioAnterior
                Exit Sub
            End If

            ' The second table holds stock per warehouse. With no rows there, an inventory article
            ' is reported as having no stock, unless negative billing is allowed.
            If DatosArticulos.Tables(1).Rows.Count > 0 OrElse Not CBool(DatosArticulos.Tables(0).Rows(0)("ArtInv")) OrElse ConfigPOS.FacturarNegativo Then
' Target of the jump from the MontoPeso branch, so stock is always checked for inventory articles
' on both paths.
VerificarExistencia:
                'VERIFICACION DE EXISTENCIA
                If DatosArticulos.Tables(0).Rows(0)("ArtInv") Then
                    ' Only the stock row for the current warehouse counts, matched by
                    ' CodigoAlmacen in the second table.
                    Dim ExistenciaRows = DatosArticulos.Tables(1).Select(String.Format("CodigoAlmacen = '{0}'", Almacen.CodigoAlmacen))
                    ' Example: with CantidadMinimaStock 5 and stock 3, a balloon warning is queued
                    ' through MsgPromocion and the timer, and the sale continues. A stock of 0 or
                    ' no row for the warehouse goes to the Else.
                    If ExistenciaRows.Count > 0 AndAlso ExistenciaRows.First()("Existencia") > 0 Then
                        If ConfigPOS.CantidadMinimaStock > 0 Then
                            If ExistenciaRows.First()("Existencia") <= ConfigPOS.CantidadMinimaStock Then
                                If GArtVerificado = False Then
                                    MsgPromocion = $"El producto seleccionado esta cercano al stock minimo definido en el almacen: {Almacen.CodigoAlmacen}, Verifique existencia"
                                    TimerNotificacionBallon.Start()
                                End If
                            End If
                            ' Reset after every check with a positive minimum, so the next article
                            ' gets its own warning.
                            GArtVerificado = False
                        End If
                    Else
                        ' With no stock, the sale goes on only if negative billing is allowed.
                        If ConfigPOS.FacturarNegativo = False Then
                            FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Almacen.CodigoAlmacen}, por favor verifique", "Información de sistema")
                            Peso = 0
                            MontoPeso = False
                            FormActivo = Me
                            txt_barra.Text = ""
                            txt_barra.Focus()
                            GCodListaPrecioActual = CodListaPrecioAnterior
                            Exit Sub
                        End If
                    End If
                End If

                ' Non-weighable lines keep a quantity of 1 per scan.
                Dim FactorPeso As Decimal = 1
                Dim totalExento As Decimal = 0
                Dim montoIVAUsd As Decimal = 0
                Dim totalDescuento As Decimal = 0
                Dim Precio As Decimal = 0
                Dim PrecioUsd As Decimal = 0
                Dim Exento As Decimal = 0
                Dim montoImpuesto As Decimal = 0
                Dim PorcDescuento As Decimal = 0
                Dim MontoDescuento As Decimal = 0
                Dim PrecioUnt As Decimal = 0
                Dim PrecioUntUSD As Decimal = 0
                ' Read after the delivery-note override, so a forced exempt code and a 0 rate are
                ' what the line stores.
                Dim Impuesto As String = DatosArticulos.Tables(0).Rows(0)("Impuesto")
                Dim PorcImpuesto As Decimal = DatosArticulos.Tables(0).Rows(0)("PorcImpuesto")
                Select Case GTienePromocion
                    Case "02"
                        PorcDescuento = PorcDescProSiCant
                        totalDescuento = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * PorcDescProSiCant / 100, 2)
                        MontoDescuento = FormatNumber(totalDescuento * ConfigPOS.TasaCambio.TasaUsd, 2)
                        SumaFactura()
                    Case "04"
                        PorcDescuento = PorcDescProSiCant
                        totalDescuento = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * PorcDescProSiCant / 100, 2)
                        MontoDescuento = FormatNumber(totalDescuento * ConfigPOS.TasaCambio.TasaUsd, 2)
                        SumaFactura()
                    Case "01", "03"
                        PorcDescuento = GPorcDescPro
                        totalDescuento = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * GPorcDescPro / 100, 2)
                        MontoDescuento = FormatNumber(totalDescuento * ConfigPOS.TasaCambio.TasaUsd, 2)
                        SumaFactura()
                    Case Else
                        PorcDescuento = 0
                        totalDescuento = FormatNumber(0, 2)
                        MontoDescuento = FormatNumber(0, 2)
                        SumaFactura()
                End Select

                ' A weighable article must arrive with MontoPeso True. The weight then becomes
                ' FactorPeso and MontoPeso is consumed. Otherwise control goes to Saltar, and
                ' neither a new line nor a merge is made.
                If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                    FactorPeso = 1
                Else
                    If MontoPeso = True Then
                        MontoPeso = False
                        FactorPeso = Peso
                    Else
                        Peso = 0
                        MontoPeso = False
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        GoTo Saltar
                    End If
                End If
                ' Builds four prices: Precio (net, local), PrecioUsd (net, USD), PrecioUnt (with
                ' tax, local) and PrecioUntUSD (with tax, USD). In every branch the net price is
                ' derived back from the tax-inclusive one, so the price with tax is the figure
                ' kept at two decimals.
                Select Case GTienePromocion
                    Case "05"
                        If MontoDescuentoPromoCombo > 0 Then
                            PrecioUsd = MontoDescuentoPromoCombo
                            Precio = FormatNumber(MontoDescuentoPromoCombo * ConfigPOS.TasaCambio.TasaUsd, 2)
                        Else
                            PrecioUsd = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
                            If DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                                Precio = DatosArticulos.Tables(0).Rows(0)("Precio")
                            Else
                                Precio = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                            End If

                            ' Example with PrecioUsd 10 and 16% tax: 10 + 1.60 = 11.60.
                            PrecioUntUSD = PrecioUsd + (PrecioUsd * (PorcImpuesto / 100))

                            ' When IsRedondearMonto returns True, the amount is passed through
                            ' Picardecimales with 2 and 0.01 is added. For example, if that gives
                            ' 1.43, the price with tax becomes 1.44.
                            If IsRedondearMonto(PrecioUntUSD) Then
                                PrecioUntUSD = Picardecimales(PrecioUntUSD, 2)
                                PrecioUntUSD = PrecioUntUSD + 0.01D
                            End If

                            PrecioUntUSD = Picardecimales(PrecioUntUSD, 6)

                            PrecioUnt = PrecioUntUSD * ConfigPOS.TasaCambio.TasaUsd

                            ' The net USD price is taken from the tax-inclusive price: 11.60 /
                            ' 1.16 = 10.00. A fixed local price still overrides Precio.
                            PrecioUsd = Picardecimales(PrecioUntUSD, 2) / (1 + (PorcImpuesto / 100))

                            If DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                                Precio = DatosArticulos.Tables(0).Rows(0)("Precio")
                            Else
                                Precio = PrecioUsd * ConfigPOS.TasaCambio.TasaUsd
                            End If
                        End If
                    Case Else
                        If CBool(DatosArticulos.Tables(0).Rows(0)("PrecioFijo")) Then
                            Precio = CDec(DatosArticulos.Tables(0).Rows(0)("Precio"))
                            PrecioUsd = CDec(FormatNumber(Precio / ConfigPOS.TasaCambio.TasaUsd, 2))

                            PrecioUnt = Precio + (Precio * (PorcImpuesto / 100))
                            PrecioUntUSD = (Precio + (Precio * (PorcImpuesto / 100))) / ConfigPOS.TasaCambio.TasaUsd
                            ' The extra cent is added to the local price with tax for
                            ' non-weighable articles, and to the USD price with tax for weighable
                            ' ones.
                            If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                                If IsRedondearMonto(PrecioUnt) Then
                                    PrecioUnt = Picardecimales(PrecioUnt, 2)
                                    PrecioUnt = PrecioUnt + 0.01D
                                End If
                            Else
                                If IsRedondearMonto(PrecioUntUSD) Then
                                    PrecioUntUSD = Picardecimales(PrecioUntUSD, 2)
                                    PrecioUntUSD = PrecioUntUSD + 0.01D
                                End If
                            End If
                            PrecioUntUSD = Picardecimales(PrecioUntUSD, 2)

                            PrecioUsd = CDec(PrecioUntUSD / (1 + (PorcImpuesto / 100)))

                            ' Non-weighable: the net local price is taken from the adjusted local
                            ' price with tax. Weighable: the local price with tax follows the USD
                            ' one, and Precio goes back to the fixed row price.
                            If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                                Precio = (PrecioUnt / (1 + (PorcImpuesto / 100)))
                            Else
                                PrecioUnt = PrecioUntUSD * ConfigPOS.TasaCambio.TasaUsd
                                Precio = DatosArticulos.Tables(0).Rows(0)("Precio")
                            End If
                        Else
                            PrecioUsd = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")
                            Precio = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)

                            PrecioUntUSD = PrecioUsd + (PrecioUsd * (PorcImpuesto / 100))

                            ' Only weighable articles have their USD price with tax passed through
                            ' IsRedondearMonto and Picardecimales here; non-weighable ones keep it
                            ' unchanged.
                            If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO" Then
                            Else
                                If IsRedondearMonto(PrecioUntUSD) Then
                                    PrecioUntUSD = Picardecimales(PrecioUntUSD, 2)
                                    PrecioUntUSD = PrecioUntUSD + 0.01D
                                End If
                                PrecioUntUSD = Picardecimales(PrecioUntUSD, 2)
                            End If

                            ' Example with PrecioUsd 10, 16% tax and a rate of 40: PrecioUntUSD
                            ' 11.60, PrecioUnt 464.00, PrecioUsd 10.00, Precio 400.00.
                            PrecioUnt = PrecioUntUSD * ConfigPOS.TasaCambio.TasaUsd
                            PrecioUsd = PrecioUntUSD / (1 + (PorcImpuesto / 100))
                            Precio = PrecioUsd * ConfigPOS.TasaCambio.TasaUsd
                        End If

                End Select

                ' Same code mapping as the first block, now based on the final PrecioUsd.
                ' FormatNumber rounds to two places, and its text is converted back to Decimal on
                ' assignment.
                Select Case GTienePromocion
                    Case "02"
                        PorcDescuento = PorcDescProSiCant
                        totalDescuento = FormatNumber(PrecioUsd * PorcDescProSiCant / 100, 2)
                        MontoDescuento = FormatNumber(totalDescuento * ConfigPOS.TasaCambio.TasaUsd, 2)
                        SumaFactura()
                    Case "04"
                        PorcDescuento = PorcDescProSiCant
                        totalDescuento = FormatNumber(PrecioUsd * PorcDescProSiCant / 100, 2)
                        MontoDescuento = FormatNumber(totalDescuento * ConfigPOS.TasaCambio.TasaUsd, 2)
                        SumaFactura()
                    Case "01", "03"
                        PorcDescuento = GPorcDescPro
                        totalDescuento = FormatNumber(PrecioUsd * GPorcDescPro / 100, 2)
                        MontoDescuento = FormatNumber(totalDescuento * ConfigPOS.TasaCambio.TasaUsd, 2)
                        SumaFactura()
                    Case Else
                        PorcDescuento = 0
                        totalDescuento = FormatNumber(0, 2)
                        MontoDescuento = FormatNumber(0, 2)
                        SumaFactura()
                End Select

                ' The article's automatic discount applies only when no promotion is set. The
                ' per-unit local amount is also added to the discount shown in txt_descuento; it
                ' is not multiplied by quantity or FactorUM there.
                If DatosArticulos.Tables(0).Rows(0)("PorcDescAuto") > 0 AndAlso GTienePromocion = "" Then
                    PorcDescuento = DatosArticulos.Tables(0).Rows(0)("PorcDescAuto")
                    totalDescuento = FormatNumber(PrecioUsd * (CDec(DatosArticulos.Tables(0).Rows(0)("PorcDescAuto")) / 100), 2)

                    MontoDescuento = FormatNumber(totalDescuento * ConfigPOS.TasaCambio.TasaUsd, 2)

                    txt_descuento.Text = CDec(RemCurSymbol(txt_descuento.Text)) + MontoDescuento

                End If

                ' Tax is charged on the price after discount, times the weight and the sale unit's
                ' FactorUM. For example, a price of 10.00 with a 1.00 discount, a weight of 2,
                ' factor 1 and 16% tax gives (20 - 2) × 0.16 = 2.88 USD. The exempt amount is not
                ' reduced by the discount. The rate is read from the row, which may have been
                ' forced to 0 for delivery notes.
                If DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") = 0 Then
                    totalExento = PrecioUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM") * FactorPeso
                    Exento = FormatNumber(totalExento * ConfigPOS.TasaCambio.TasaUsd, 2)
                Else
                    montoIVAUsd = ((PrecioUsd * FactorPeso) - (totalDescuento * FactorPeso)) * DatosArticulos.Tables(0).Rows(0)("FactorUM") * (DatosArticulos.Tables(0).Rows(0)("PorcImpuesto") / 100)
                    ' Local tax is the USD tax times the rate, rounded to two places; it is not
                    ' computed from the local price. With the 2.88 USD above and a rate of 40,
                    ' this gives 115.20.
                    montoImpuesto = FormatNumber(montoIVAUsd * ConfigPOS.TasaCambio.TasaUsd, 2)
                End If


                ' A True result builds a new line. A False result looks for an existing line to
                ' add the quantity to. The two flags passed here are the ones stored in
                ' ArtSerializado and ArtIMEI.
                If VerificaAgregarNuevaLinea(DatosArticulos, AgregandoNuevaLineaSerializado, AgregandoNuevaLineaIMEI, Almacen.CodigoAlmacen,
                                             "", DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio"), UndMed) Then
' Also reached from the merge branch when a promotion "05" scan finds no matching promoted line.
SeguirConElProceso:
                    'Evaluar maximo de lineas
                    If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And Chk_NotaEntrega.Checked = False And DatosFactura.Tables("LINE").Rows.Count >= ConfigPOS.CantidadArticulosFormaLibre Then
                        FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                        Peso = 0
                        MontoPeso = False
                        FormActivo = Me
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        GCodListaPrecioActual = CodListaPrecioAnterior
                        Exit Sub
                    End If

                    Dim CodigoRetencionISLR As String = ""
                    ' ISLR withholding applies only to non-inventory articles, and only when the
                    ' register acts as a withholding agent.
                    If Not CBool(DatosArticulos.Tables(0).Rows(0)("ArtInv")) AndAlso AgenteRetencionISLR Then
                        CodigoRetencionISLR = CodigoRetencionISLRDefault
                    End If

                    Dim CodigoRetencionMunicipal As String = ""
                    If DatosArticulos.Tables(0).Rows(0)("AplicaRRMM") AndAlso AgenteRetencionMunicipal Then
                        CodigoRetencionMunicipal = CodigoRetencionMunicipalDefault
                    End If

                    Dim drFacturLinea As DataRow
                    drFacturLinea = DatosFactura.Tables("LINE").NewRow
                    drFacturLinea("NumFactura") = Lbl_NroFactura.Text
                    ' Appending numbers the line as count + 1; re-inserting at index 2 gives 3.
                    ' The loop after the line is added renumbers all lines anyway.
                    drFacturLinea("NumLineas") = If(IndiceAReincertar = -1, DatosFactura.Tables("LINE").Rows.Count + 1, IndiceAReincertar + 1)
                    drFacturLinea("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo")
                    drFacturLinea("Descripcion") = DatosArticulos.Tables(0).Rows(0)("NomArticulo")
                    ' Cantidad is the weight for weighable articles and 1 otherwise. Money fields
                    ' hold the per-unit price times FactorUM, and totals also multiply by the
                    ' quantity. Example: Precio 400 with FactorUM 12 and quantity 1 gives Precio
                    ' 4800, TotalLinea 4800 and TotalCantidadXUndMed 12.
                    drFacturLinea("Cantidad") = FactorPeso
                    drFacturLinea("Precio") = Precio * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                    drFacturLinea("PorcDescuento") = PorcDescuento
                    drFacturLinea("MontoDescuento") = MontoDescuento * DatosArticulos.Tables(0).Rows(0)("FactorUM") * FactorPeso
                    drFacturLinea("TotalLinea") = Precio * DatosArticulos.Tables(0).Rows(0)("FactorUM") * FactorPeso
                    drFacturLinea("Exento") = Exento
                    drFacturLinea("CodigoAlmacen") = Almacen.CodigoAlmacen
                    drFacturLinea("CodBarra") = DatosArticulos.Tables(0).Rows(0)("CodBarra")
                    drFacturLinea("MontoImpuesto") = montoImpuesto
                    drFacturLinea("CodImpuesto") = Impuesto
                    drFacturLinea("CodCaja") = ConfigCaja.CodCaja
                    drFacturLinea("CodApertura") = CodApertura
                    drFacturLinea("Orden") = Orden
                    drFacturLinea("PorcImpuesto") = PorcImpuesto
                    drFacturLinea("Devolucion") = 0
                    drFacturLinea("NumNotaCredito") = ""
                    drFacturLinea("FechaFactura") = Date.Today
                    drFacturLinea("CodTecnico") = 0
                    drFacturLinea("NomTecnico") = ""
                    drFacturLinea("TipoFacturacion") = TipoFacturacion
                    drFacturLinea("PrecioUsd") = PrecioUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                    drFacturLinea("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    drFacturLinea("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    drFacturLinea("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    drFacturLinea("TienePromocion") = GTienePromocion
                    drFacturLinea("CodPromocion") = CodPromocion
                    drFacturLinea("ModPromocion") = Convert.ToInt32(CDec(GModPromocion))
                    drFacturLinea("PorcDescPro") = GPorcDescPro
                    drFacturLinea("CantidadLlevar") = GCantidadLlevar
                    drFacturLinea("CantidadPagar") = GCantidadPagar
                    drFacturLinea("CantidadMaximaExistencia") = GCantidadMaximaExistencia
                    drFacturLinea("TotalLineaUSD") = PrecioUsd * DatosArticulos.Tables(0).Rows(0)("FactorUM") * FactorPeso
                    drFacturLinea("IvaUSD") = montoIVAUsd
                    drFacturLinea("DescuentoUSD") = totalDescuento * DatosArticulos.Tables(0).Rows(0)("FactorUM") * FactorPeso

                    ' Serial and IMEI are kept only for non-weighable articles, and only when
                    ' article search by serial is enabled.
                    drFacturLinea("Serial") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", If(ConfigPOS.Interfaces.BuscarArtPorSerial, SerialSuministrado, ""), "")
                    drFacturLinea("Imei") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", If(ConfigPOS.Interfaces.BuscarArtPorSerial, IMEISuministrado, ""), "")
                    drFacturLinea("CostoBs") = 0
                    drFacturLinea("CostoUsd") = 0
                    drFacturLinea("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", AgregandoNuevaLineaSerializado, False)
                    drFacturLinea("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", AgregandoNuevaLineaIMEI, False)
                    drFacturLinea("CodCombo") = ""
                    drFacturLinea("AutorizaDesc") = ""
                    drFacturLinea("AutorizaCambioPrecio") = ""
                    drFacturLinea("ArtMedible") = If(UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) = "NO", False, True)
                    drFacturLinea("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0)("UMVenta")
                    drFacturLinea("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0)("FactorUM")
                    drFacturLinea("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")
                    drFacturLinea("CodVendedorPOS") = If(IsDBNull(Txt_Vendedor.Tag), "-1", Txt_Vendedor.Tag)
                    drFacturLinea("AplicoDescuentoEspecial") = False

                    drFacturLinea("PrecioUnt") = PrecioUnt * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                    drFacturLinea("PrecioUntUSD") = PrecioUntUSD * DatosArticulos.Tables(0).Rows(0)("FactorUM")
                    drFacturLinea("CodListaArtAlt") = ""
                    drFacturLinea("TotalCantidadXUndMed") = FactorPeso * DatosArticulos.Tables(0).Rows(0)("FactorUM")

                    ' The _UM fields keep the prices for one sale unit, before multiplying by
                    ' FactorUM.
                    drFacturLinea("Precio_UM") = Precio
                    drFacturLinea("PrecioUsd_UM") = PrecioUsd
                    drFacturLinea("PrecioUnt_UM") = PrecioUnt
                    drFacturLinea("PrecioUntUSD_UM") = PrecioUntUSD

                    drFacturLinea("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0)("Perecedero")
                    ' The after-discount totals chain: line total, minus the line discount, minus
                    ' loyalty, minus payment discount. Each step is stored in both currencies.
                    drFacturLinea("TotalLineaDespDesc") = drFacturLinea("TotalLinea") - drFacturLinea("MontoDescuento")
                    drFacturLinea("TotalLineaDespDescUsd") = drFacturLinea("TotalLineaUSD") - drFacturLinea("DescuentoUSD")

                    drFacturLinea("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                    ' Example: 1000 after discount with a customer loyalty rate of 5 and an
                    ' additional 2 gives 7%: 70 off, leaving 930.
                    drFacturLinea("MontoDescuentoFidel") = drFacturLinea("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                    drFacturLinea("MontoDescuentoFidelUsd") = drFacturLinea("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                    drFacturLinea("TotalLineaDespDescFidel") = drFacturLinea("TotalLineaDespDesc") - drFacturLinea("MontoDescuentoFidel")
                    drFacturLinea("TotalLineaDespDescFidelUsd") = drFacturLinea("TotalLineaDespDescUsd") - drFacturLinea("MontoDescuentoFidelUsd")

                    ' The list price is kept from the article row, before promotions and the
                    ' rounding above, both in local currency and in USD.
                    drFacturLinea("PrecioDeLista") = FormatNumber(DatosArticulos.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                    drFacturLinea("PrecioDeListaUsd") = DatosArticulos.Tables(0).Rows(0)("PrecioUsd")

                    drFacturLinea("PorcDescFormPago") = 0 'Aqui se vuelve a inicial en 0, si acaso lo vuelven a recuperar de la BD local porque inmediatamente vuelve y se actualiza si tiene definido un desceunto en la forma de pago
                    drFacturLinea("MontoDescuentoFormPago") = 0 'Aqui se vuelve a inicial en 0, si acaso lo vuelven a recuperar de la BD local porque inmediatamente vuelve y se actualiza si tiene definido un desceunto en la forma de pago
                    drFacturLinea("MontoDescuentoFormPagoUsd") = 0 'Aqui se vuelve a inicial en 0, si acaso lo vuelven a recuperar de la BD local porque inmediatamente vuelve y se actualiza si tiene definido un desceunto en la forma de pago
                    drFacturLinea("TotalDespDescuentos") = drFacturLinea("TotalLineaDespDescFidel") - drFacturLinea("MontoDescuentoFormPago") 'Inicialmente se le pondra el mismo monto sin descuento porque luego se actualizara en la funcion SumaFactura ya que es donde lo calculan en base a las condiciones de pago que esten en uso
                    drFacturLinea("TotalDespDescuentosUsd") = drFacturLinea("TotalLineaDespDescFidelUsd") - drFacturLinea("MontoDescuentoFormPagoUsd") 'Inicialmente se le pondra el mismo monto sin descuento porque luego se actualizara en la funcion SumaFactura ya que es donde lo calculan en base a las condiciones de pago que esten en uso

                    drFacturLinea("Garantia") = DatosArticulos.Tables(0).Rows(0)("Garantia")
                    drFacturLinea("TiempoGarantia") = DatosArticulos.Tables(0).Rows(0)("TiempoGarantia")

                    ' ArtServicio and AplicaISLR are both the inverse of ArtInv.
                    drFacturLinea("ArtServicio") = If(CBool(DatosArticulos.Tables(0).Rows(0)("ArtInv")), False, True)
                    drFacturLinea("AplicaISLR") = If(CBool(DatosArticulos.Tables(0).Rows(0)("ArtInv")), False, True)
                    drFacturLinea("CodRetISLR") = CodigoRetencionISLR
                    drFacturLinea("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0)("AplicaRRMM")
                    drFacturLinea("CodRetRRMM") = CodigoRetencionMunicipal

                    drFacturLinea("Ubicacion") = ""
                    ' Only non-service lines in a warehouse with active locations require a
                    ' location.
                    drFacturLinea("RequiereUbicacion") = If(drFacturLinea("ArtServicio"), False, Almacen.UbicacionesActivas)
                    drFacturLinea("Donativo") = False
                    drFacturLinea("CodDonativo") = ""
                    If IndiceAReincertar = -1 Then
                        DatosFactura.Tables("LINE").Rows.Add(drFacturLinea)
                    Else
                        DatosFactura.Tables("LINE").Rows.InsertAt(drFacturLinea, IndiceAReincertar)
                    End If
                    SumaFactura()
                    ' Weighable lines with a promotion other than "05" get their promotion
                    ' recalculated for the weight, on the grid row of the line just added or
                    ' re-inserted.
                    If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) <> "NO" Then
                        If GTienePromocion <> "" Then
                            If GTienePromocion <> "05" Then
                                Dim AgregandoNuevaLinea As Boolean = False
                                ' The grid row to recalculate is found by position. When
                                ' appending, index is RowCount, so the last row is used (4 rows
                                ' give row 3). When re-inserting, it is the row at
                                ' IndiceAReincertar.
                                Dim index As Integer = If(IndiceAReincertar = -1, grd_articulos.RowCount, IndiceAReincertar + 1)
                                Dim ObjPromociones = New Promociones

                                ' Peso is passed as the new quantity, so the promotion is
                                ' recalculated for the weight just entered.
                                ObjPromociones.RecalcularPromocionXCambioCantidad(GTienePromocion, Peso, DatosFactura, grd_articulos.Rows(index - 1), 0, Me, AgregandoNuevaLinea)
                                ObjPromociones.RecalcularDescuentoPromoArtPesable(grd_articulos.Rows(index - 1))
                                SumaFactura()
                            End If
                        End If
                    End If

                    ' The new or re-inserted line's grid row, for highlighting and the display.
                    IndiceGrdAgregadoModificado = If(IndiceAReincertar = -1, grd_articulos.Rows.Count - 1, IndiceAReincertar)
                    ' Also assigned after renumbering, where it drives PintarCeldasEspeciales.
                    UltimoIndiceGrdAgregadoModificado = IndiceGrdAgregadoModificado
                    RFID = True
                    GoTo Saltar
                Else 'if que verifica si aplica para creacion de nueva linea o incremento de cantidad
                    ' The search for an existing line to merge into. For promotion "05" the key
                    ' adds CodPromocion and a positive ModPromocion, and with no such line a new
                    ' line is created instead. Other cases match on article, warehouse, combo,
                    ' price list and unit only.
                    Dim FilasLinea() As DataRow
                    Select Case GTienePromocion
                        Case "05" 'CAMBIA EL LLAVE DE BUSQUEDA PORQUE CUANDO TIENE PROMOCIONES SI DEBE AGREGAR OTRA LINEA
                            FilasLinea = DatosFactura.Tables("LINE").Select($"CodArticulo = '{DatosArticulos.Tables(0).Rows(0)("CodArticulo")}' And CodigoAlmacen = '{Almacen.CodigoAlmacen}' and CodCombo = '{GCodigoCombo}' and CodPromocion='{CodPromocion}'  and CodigoListaPrecio = '{DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")}' and ArtUMVenta = '{UndMed}' and CONVERT([ModPromocion],System.Int32)>0")
                            If Not FilasLinea.Length > 0 Then
                                GoTo SeguirConElProceso
                            End If
                        Case Else
                            FilasLinea = DatosFactura.Tables("LINE").Select($"CodArticulo = '{DatosArticulos.Tables(0).Rows(0)("CodArticulo")}' And CodigoAlmacen = '{Almacen.CodigoAlmacen}' and CodCombo = '{GCodigoCombo}' and CodigoListaPrecio = '{DatosArticulos.Tables(0).Rows(0)("CodigoListaPrecio")}' and ArtUMVenta = '{UndMed}' ")
                    End Select
                    ' With no matching line in the non-"05" case, nothing is added or changed, and
                    ' RFID keeps the value it came in with.
                    If FilasLinea.Length > 0 Then

                        ' The grid row is found again through LINE matches, and its index becomes
                        ' the row to highlight.
                        Dim drRowArticulo = FilasGridArticulo(UndMed)

                        IndiceGrdAgregadoModificado = grd_articulos.Rows.IndexOf(drRowArticulo.ToArray().First())
                        UltimoIndiceGrdAgregadoModificado = IndiceGrdAgregadoModificado

                        If FilasLinea.First()("CodArticulo") = DatosArticulos.Tables(0).Rows(0)("CodArticulo") Then

                            Dim Preciotmp As Decimal = 0
                            Dim PrecioUsdTmp As Decimal = 0
                            Dim CantidadItemPorAumentar As Decimal = 0
                            Dim TotalCantidadXUnidadMedida As Decimal = 0

                            ' The new quantity is added onto the existing row. Example: Cantidad
                            ' 2, FactorUM 1, Precio 400 gives Cantidad 3 and TotalLinea 800 + 400
                            ' = 1200. The discount is recomputed for the whole quantity: 60 × 3 =
                            ' 180.
                            Preciotmp = Precio * FactorPeso
                            PrecioUsdTmp = PrecioUsd * FactorPeso

                            CantidadItemPorAumentar = FilasLinea.First()("Cantidad") + FactorPeso
                            TotalCantidadXUnidadMedida = CantidadItemPorAumentar * FilasLinea.First()("ArtFactorUM")

                            FilasLinea.First()("Cantidad") = CantidadItemPorAumentar

                            ' The row's discount percentage changes only when GPorcDescPro is
                            ' positive.
                            If GPorcDescPro > 0 Then
                                FilasLinea.First()("PorcDescuento") = PorcDescuento
                            End If

                            FilasLinea.First()("TotalLinea") += Preciotmp * FilasLinea.First()("ArtFactorUM")
                            FilasLinea.First()("MontoDescuento") = MontoDescuento * TotalCantidadXUnidadMedida
                            FilasLinea.First()("TotalLineaUSD") += PrecioUsdTmp * FilasLinea.First()("ArtFactorUM")
                            FilasLinea.First()("DescuentoUSD") = totalDescuento * TotalCantidadXUnidadMedida
                            FilasLinea.First()("ModPromocion") = Convert.ToInt32(CDec(GModPromocion))
                            FilasLinea.First()("TotalCantidadXUndMed") = FilasLinea.First()("Cantidad") * FilasLinea.First()("ArtFactorUM")

                            ' Exempt amounts accumulate per scan. Taxable rows have their tax
                            ' recomputed from the whole row's totals after discount, unlike a new
                            ' line, which takes the tax from the unit amounts.
                            If PorcImpuesto = 0 Then
                                FilasLinea.First()("Exento") += Exento
                                FilasLinea.First()("MontoImpuesto") = 0
                                FilasLinea.First()("IVAUSD") = 0
                            Else
                                FilasLinea.First()("Exento") = 0
                                FilasLinea.First()("MontoImpuesto") = (FilasLinea.First()("TotalLinea") - FilasLinea.First()("MontoDescuento")) * (FilasLinea.First()("PorcImpuesto") / 100)
                                FilasLinea.First()("IVAUSD") = (FilasLinea.First()("TotalLineaUSD") - FilasLinea.First()("DescuentoUSD")) * (FilasLinea.First()("PorcImpuesto") / 100)
                            End If

                            FilasLinea.First()("TotalLineaDespDesc") = FilasLinea.First()("TotalLinea") - FilasLinea.First()("MontoDescuento")
                            FilasLinea.First()("TotalLineaDespDescUsd") = FilasLinea.First()("TotalLineaUSD") - FilasLinea.First()("DescuentoUSD")

                            FilasLinea.First()("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                            FilasLinea.First()("MontoDescuentoFidel") = FilasLinea.First()("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                            FilasLinea.First()("MontoDescuentoFidelUsd") = FilasLinea.First()("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                            FilasLinea.First()("TotalLineaDespDescFidel") = FilasLinea.First()("TotalLineaDespDesc") - FilasLinea.First()("MontoDescuentoFidel")
                            FilasLinea.First()("TotalLineaDespDescFidelUsd") = FilasLinea.First()("TotalLineaDespDescUsd") - FilasLinea.First()("MontoDescuentoFidelUsd")

                            ' The existing row keeps its PorcDescFormPago; its amounts are
                            ' recomputed for the new totals.
                            FilasLinea.First()("MontoDescuentoFormPago") = FilasLinea.First()("TotalLineaDespDesc") * (FilasLinea.First()("PorcDescFormPago") / 100)
                            FilasLinea.First()("MontoDescuentoFormPagoUsd") = FilasLinea.First()("TotalLineaDespDescUsd") * (FilasLinea.First()("PorcDescFormPago") / 100)

                            FilasLinea.First()("TotalDespDescuentos") = FilasLinea.First()("TotalLineaDespDescFidel") - FilasLinea.First()("MontoDescuentoFormPago") 'Aqui calcula los montos con descuentos de pago
                            FilasLinea.First()("TotalDespDescuentosUsd") = FilasLinea.First()("TotalLineaDespDescFidelUsd") - FilasLinea.First()("MontoDescuentoFormPagoUsd") 'Aqui calcula los montos con descuentos de pago

                            SumaFactura()

                            If UCase(DatosArticulos.Tables(0).Rows(0)("Pesable")) <> "NO" Then
                                If GTienePromocion <> "" Then
                                    If GTienePromocion <> "05" Then
                                        Dim AgregandoNuevaLineaLocal As Boolean = False
                                        ' The grid row is located by matching LINE again, because
                                        ' the merged row need not be the last one.
                                        Dim IndexGridPromo As Integer = FilasGridArticulo(UndMed).First().Index
                                        Dim ObjPromociones = New Promociones
                                        ObjPromociones.RecalcularPromocionXCambioCantidad(GTienePromocion, Peso, DatosFactura, grd_articulos.Rows(IndexGridPromo), 0, Me, AgregandoNuevaLineaLocal)
                                        ObjPromociones.RecalcularDescuentoPromoArtPesable(grd_articulos.Rows(IndexGridPromo))

                                        SumaFactura()
                                    End If
                                End If

                            End If

                        End If 'End If que busca si el articulo ya esta incluido en el grid o no

                        RFID = True
                    End If
                    GoTo Saltar
                End If
' Common end for every path that reached the line step: weight state cleared, totals recomputed,
' customer display and image updated, the barcode field emptied and refocused.
Saltar:
                Peso = 0
                MontoPeso = False
                SumaFactura()

                Try
                    ' A failure while updating the customer display is ignored, so it cannot stop
                    ' the sale.
                    If Frm_Visor.Created Then
                        Frm_Visor.Mostrar(RemCurSymbol(txt_total.Text), RemCurSymbol(Txt_TotalUSD.Text), DatosArticulos.Tables(0).Rows(0)("CodArticulo"), DatosArticulos.Tables(0).Rows(0)("NomArticulo"), DatosArticulos.Tables(0).Rows(0)("Precio"), IndiceGrdAgregadoModificado, "")
                    End If
                Catch
                End Try
                If ConfigPOS.Interfaces.VistaImagenArticulosPantallaPincipal Then
                    CargarImagenRepositorio(DatosArticulos.Tables(0).Rows(0)("CodArticulo"))
                End If

                txt_barra.Text = ""
                txt_barra.Focus()


                ' Clears any selected Descripcion cell in the grid.
                For indexLocalFocus As Integer = 0 To grd_articulos.RowCount - 1
                    If grd_articulos.Rows(indexLocalFocus).Cells("Descripcion").Selected = True Then
                        grd_articulos.Rows(indexLocalFocus).Cells("Descripcion").Selected = False
                    End If
                Next


            Else
                ' Inventory article with no stock rows while negative billing is off. Unlike the
                ' other rejections there is no Exit Sub here, so control continues to the
                ' renumbering below.
                FrmMensaje_SoloAceptar.Show("Este articulo no tiene existencia, por favor verifique", "Información de sistema")
                Peso = 0
                MontoPeso = False
                SumaFactura()
                txt_barra.Text = ""
                txt_barra.Focus()
            End If

        Else
            ' Reached when the lookup returned no table or no row.
            FrmMensaje_SoloAceptar.Show("El producto seleccionado no existe, por favor verifique", "Información de sistema")
            Peso = 0
            MontoPeso = False
            SumaFactura()
            GArtVerificado = False
            FormActivo = Me
            txt_barra.Text = ""
            txt_barra.Focus()
            GCodListaPrecioActual = CodListaPrecioAnterior
            Exit Sub
        End If
        ' DataSet.Copy takes a snapshot of the invoice data, structure and rows, after this scan.
        ValidaExistencia1 = DatosFactura.Copy
        Try
            'para normalizar los items
            Dim iRowLocSum As Integer = 0
            ' Rows marked Deleted stay in the table until AcceptChanges and are skipped. Example:
            ' rows 1, deleted, 3 become 1 and 2.
            For i = 0 To DatosFactura.Tables("LINE").Rows.Count - 1
                If Not DatosFactura.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                    iRowLocSum += 1
                    DatosFactura.Tables("LINE").Rows(i).Item("NumLineas") = iRowLocSum
                End If
            Next

            ' SERIAL, LOTES and UBICACIONES are each numbered by their own row order, starting
            ' from 1, in the same way as LINE.
            Dim iRowLocSerialSum As Integer = 0
            If DatosFactura.Tables("SERIAL").Rows.Count > 0 Then
                For i = 0 To DatosFactura.Tables("SERIAL").Rows.Count - 1
                    If Not DatosFactura.Tables("SERIAL").Rows(i).RowState = DataRowState.Deleted Then
                        iRowLocSerialSum += 1
                        DatosFactura.Tables("SERIAL").Rows(i).Item("NroLinea") = iRowLocSerialSum
                    End If
                Next
            End If

            Dim iRowLocLoteSum As Integer = 0
            If DatosFactura.Tables("LOTES").Rows.Count > 0 Then
                For i = 0 To DatosFactura.Tables("LOTES").Rows.Count - 1
                    If Not DatosFactura.Tables("LOTES").Rows(i).RowState = DataRowState.Deleted Then
                        iRowLocLoteSum += 1
                        DatosFactura.Tables("LOTES").Rows(i).Item("NroLinea") = iRowLocLoteSum
                    End If
                Next
            End If

            Dim iRowLocUbiSum As Integer = 0
            If DatosFactura.Tables("UBICACIONES").Rows.Count > 0 Then
                For i = 0 To DatosFactura.Tables("UBICACIONES").Rows.Count - 1
                    If Not DatosFactura.Tables("UBICACIONES").Rows(i).RowState = DataRowState.Deleted Then
                        iRowLocUbiSum += 1
                        DatosFactura.Tables("UBICACIONES").Rows(i).Item("NroLinea") = iRowLocUbiSum
                    End If
                Next
            End If
        Catch ex As Exception

        End Try

        UltimoIndiceGrdAgregadoModificado = IndiceGrdAgregadoModificado
        ' With IndiceGrdAgregadoModificado still -1 when no line was added or merged, -1 is passed
        ' here.
        PintarCeldasEspeciales(IndiceGrdAgregadoModificado)
        GArtVerificado = False

        ' Runs after renumbering, so deleted rows are removed only once they no longer take a
        ' number.
        DatosFactura.AcceptChanges()
        SumaFactura()

        'PRECIOS POR LISTA DE MAYOR
        If IgnorarListaMayor = False Then
            Dim CantMayorArticulo As Decimal = CDec(DatosArticulos.Tables(0).Rows(0)("CantMayor"))
            If CantMayorArticulo > 0 Then
                If IndiceGrdAgregadoModificado > -1 Then
                    If grd_articulos.Rows(IndiceGrdAgregadoModificado).Cells("TienePromocion").Value = "" Then 'si tiene promoción no se actualiza nunca el precio a lista mayor
                        If grd_articulos.Rows(IndiceGrdAgregadoModificado).Cells("TotalCantidadXUndMed").Value >= CantMayorArticulo Then
                            If ConfigPOS.ListaPrecio.CodListaPrecioMayor <> GCodListaPrecioActual Then
                                ActualizarPreciosPorArticuloLista(Codigo, ConfigPOS.ListaPrecio.CodListaPrecioMayor)
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' This balloon warns once the FormaLibre limit is reached; the next new line would be
        ' refused at the check above.
        If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And Chk_NotaEntrega.Checked = False And DatosFactura.Tables("LINE").Rows.Count >= ConfigPOS.CantidadArticulosFormaLibre Then
            LLamarGlobo(Me, "Ha alcanzado el limite de artículos para el modelo de impresora actual", "1", Me, False)
        End If
        txt_barra.Focus()
        ' The timer is restarted so that focus is brought back to the barcode field.
        TimerFocoAutomaticoCodBarra.Enabled = True
        TimerFocoAutomaticoCodBarra.Start()
    End Sub

    ''' <summary>
    ''' Grid rows whose article, warehouse, combo, price list and unit have lines in LINE. Kept out of
    ''' BuscarProducto, whose GoTo targets may not sit in a scope a query captures.
    ''' </summary>
    Private Function FilasGridArticulo(UndMed As String) As IEnumerable(Of DataGridViewRow)
        ' For each grid row, a LINE query is run with that row's article and price list plus the
        ' current warehouse, combo and unit, so the cost grows with the number of grid rows.
        ' Appending "" turns a Nothing value into an empty string. The query is evaluated again
        ' each time the result is enumerated.
        Return From grdrow As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)() Where (DatosFactura.Tables("LINE").Select($"CodArticulo = '{grdrow.Cells("CodArticulo").Value}' And  CodigoAlmacen = '{Almacen.CodigoAlmacen & ""}' and CodCombo = '{GCodigoCombo & ""}' and CodigoListaPrecio = '{grdrow.Cells("CodigoListaPrecio").Value & ""}' and ArtUMVenta = '{UndMed}' ").Count > 0) Select grdrow
    End Function

End Class
