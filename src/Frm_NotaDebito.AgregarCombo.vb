' Adds one component article of a combo to the debit note's line table, first creating a
' zero-priced header line for the combo itself when none is present. Control moves through three
' steps. The header is created or has its quantity raised. The component is looked up by price
' list, its local-currency and USD prices and tax are computed from the combo's USD price, and
' then it is either inserted as a new row or merged into the matching row. Form-level flags
' (EvaluarCombo, AumentaCantCombo) and loyalty percentages are shared with the rest of the form.
' After row changes, SumaNotaDebito and PintarCeldasEspeciales refresh totals and grid styling.
Imports System.Drawing.Imaging
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Math
Imports DevComponents.DotNetBar
Imports System.Convert
Imports System.Windows.Forms.DataGridViewCellStyle
Imports KLK_ComponentesVisuales.VisualC


Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called once per combo component. Codigo is the component's code for the price lookup,
    ''' PrecioUsdCombo its USD price inside the combo, and Cantidad arrives as a String that VB
    ''' converts wherever it is multiplied. UltimoIndiceArtcAgr is ByRef and receives the grid index
    ''' of a newly inserted component row; it is left unchanged when an existing row is merged.
    ''' </summary>
    Public Sub AgregarCombo(Codigo As String, PrecioUsdCombo As Decimal, CodigoAlmacen As String, Ubicacion As String,
                            CodigoCombo As String, Cantidad As String, CodListaArtAlt As String, Optional ByRef UltimoIndiceArtcAgr As Integer = -1)

        Dim esPesable As Boolean
        Dim ArticuloInventario As Boolean = False
        Dim SerialImei As Boolean = False
        ' Stays -1 unless a row is inserted or a matching grid row is found; it is the index later
        ' passed to PintarCeldasEspeciales.
        Dim LineaGrid As Integer = -1

        Try
            ' A combo header row carries the combo code in CodBarra, so any existing line with
            ' that barcode means the header is already present. EvaluarCombo is then switched off
            ' so no second header is created.
            For i = 0 To DatosNotaDebito.Tables("LINE").Rows.Count - 1
                If DatosNotaDebito.Tables("LINE").Rows(i).Item("CodBarra") = CodigoCombo Then
                    EvaluarCombo = False
                End If
            Next

            ' EvaluarCombo is a form-level flag, not a parameter, so whether a header is built
            ' depends on its value before this call as well as on the scan above.
            If EvaluarCombo = True Then
                ' The FormaLibre printer line limit is only checked before a header is created.
                ' With a limit of 20 and 20 lines already present, the call stops here before
                ' anything is added; component rows added later are not checked against it.
                If UCase(Globales.ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosNotaDebito.Tables("LINE").Rows.Count >= Globales.ConfigPOS.CantidadArticulosFormaLibre Then
                    FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                    Exit Sub
                End If
                ' The header row holds the combo's identity only: every money field is zero and
                ' the quantity is one piece, so the combo's value is carried entirely by its
                ' component rows.
                Dim dbNewRow As DataRow = DatosNotaDebito.Tables("LINE").NewRow
                dbNewRow("NumNota") = Lbl_NumNotaDebito.Text
                ' Line numbers are 1-based and taken from the row count before Add, so the first
                ' line of an empty note gets 1.
                dbNewRow("NumLineas") = DatosNotaDebito.Tables("LINE").Rows.Count + 1
                dbNewRow("NumLineaDocBase") = -1
                dbNewRow("CodArticulo") = CodigoCombo
                dbNewRow("CodBarra") = CodigoCombo
                ' The header's description comes from the global combo name rather than from an
                ' article lookup.
                dbNewRow("Descripcion") = Globales.GNombreCombo
                dbNewRow("CodigoAlmacen") = CodigoAlmacen
                dbNewRow("Cantidad") = 1
                dbNewRow("ArtUMVenta") = "PZA"
                dbNewRow("ArtFactorUM") = 1
                dbNewRow("TotalCantidadXUndMed") = 1
                dbNewRow("CodigoListaPrecio") = Globales.GCodListaPrecioActual
                dbNewRow("Precio") = 0
                dbNewRow("Precio_UM") = 0
                dbNewRow("PrecioUnt") = 0
                dbNewRow("PrecioUnt_UM") = 0
                dbNewRow("TotalLinea") = 0
                dbNewRow("PorcDescuento") = 0
                dbNewRow("MontoDescuento") = 0
                ' The derived totals are computed from fields just set to zero, so each chain of
                ' totals stays consistent and equals zero.
                dbNewRow("TotalLineaDespDesc") = dbNewRow("TotalLinea") - dbNewRow("MontoDescuento")
                dbNewRow("PorcDescFidel") = 0
                dbNewRow("MontoDescuentoFidel") = 0
                dbNewRow("TotalLineaDespDescFidel") = dbNewRow("TotalLineaDespDesc") - dbNewRow("MontoDescuentoFidel")
                ' The header takes the fiscal printer's configured code CodImp_E with a zero
                ' percentage, so it adds no tax to the note.
                dbNewRow("CodImpuesto") = Globales.ConfigPOS.ImpresoraFiscal.CodImp_E
                dbNewRow("PorcImpuesto") = 0
                dbNewRow("MontoImpuesto") = 0
                dbNewRow("Exento") = 0
                dbNewRow("PrecioUSD") = 0
                dbNewRow("PrecioUntUSD") = 0
                dbNewRow("PrecioUsd_UM") = 0
                dbNewRow("PrecioUntUSD_UM") = 0
                dbNewRow("TotalLineaUSD") = 0
                dbNewRow("MontoDescuentoUSD") = 0
                dbNewRow("TotalLineaDespDescUsd") = dbNewRow("TotalLineaUSD") - dbNewRow("MontoDescuentoUSD")
                dbNewRow("MontoDescuentoFidelUsd") = 0
                dbNewRow("TotalLineaDespDescFidelUsd") = dbNewRow("TotalLineaDespDescUsd") - dbNewRow("MontoDescuentoFidelUsd")
                dbNewRow("MontoImpuestoUSD") = 0
                dbNewRow("ExentoUSD") = 0
                dbNewRow("ArtSerializado") = False
                dbNewRow("ArtIMEI") = False
                dbNewRow("ArtMedible") = False
                dbNewRow("ArtPorLotes") = False
                dbNewRow("Serial") = ""
                dbNewRow("IMEI") = ""
                dbNewRow("TienePromocion") = ""
                dbNewRow("CodPromocion") = ""
                dbNewRow("ModPromocion") = 0
                dbNewRow("PorcDescPro") = 0
                dbNewRow("CantidadLlevar") = 1
                dbNewRow("CantidadPagar") = 1
                ' Component rows use the same -1 in this field.
                dbNewRow("CantidadMaximaExistencia") = -1
                ' The literal "COMBO" marks this row as a header. Component rows instead store the
                ' combo code in CodCombo, and the increment branch below selects the header by
                ' CodArticulo plus this marker.
                dbNewRow("CodCombo") = "COMBO"
                dbNewRow("CodListaArtAlt") = ""
                dbNewRow("CodVendedorPOS") = Globales.CodigoVendedorPOS
                dbNewRow("CostoBs") = 0 'Costo = 0 para que la bonificación vaya con Costo Cero
                dbNewRow("CostoUsd") = 0

                dbNewRow("ArtVolumen") = 0
                dbNewRow("ArtPeso") = 0
                dbNewRow("ArtCapacidad") = 0
                dbNewRow("AutorizaDesc") = ""
                dbNewRow("AutorizaCambioPrecio") = ""
                dbNewRow("AplicoDescuentoEspecial") = False
                dbNewRow("PorcDescFormPago") = 0
                dbNewRow("MontoDescuentoFormPago") = 0
                dbNewRow("MontoDescuentoFormPagoUsd") = 0
                dbNewRow("TotalDespDescuentos") = dbNewRow("TotalLineaDespDescFidel") - dbNewRow("MontoDescuentoFormPago")
                dbNewRow("TotalDespDescuentosUsd") = dbNewRow("TotalLineaDespDescFidelUsd") - dbNewRow("MontoDescuentoFormPagoUsd")
                dbNewRow("ArtServicio") = False
                dbNewRow("AplicaISLR") = False
                dbNewRow("CodRetISLR") = ""
                dbNewRow("AplicaRRMM") = False
                dbNewRow("CodRetRRMM") = ""
                ' Exchange rates are copied into the row at insertion time, so later rate changes
                ' in the global configuration do not alter lines already added.
                dbNewRow("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                dbNewRow("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                dbNewRow("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                dbNewRow("Ubicacion") = ""
                dbNewRow("RequiereUbicacion") = False
                DatosNotaDebito.Tables("LINE").Rows.Add(dbNewRow)

                ' Cleared again so that the remaining components of the same combo, added by later
                ' calls, skip header creation.
                EvaluarCombo = False
            Else
                ' AumentaCantCombo is another form-level flag; when it is False and a header
                ' exists, the header is left untouched and only the component is processed.
                If AumentaCantCombo = True Then

                    ' Raises the header's quantity by one per call; if no header row exists, First
                    ' throws and the Catch clears the barcode box and shows the error.
                    Dim dtrp = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & CodigoCombo & "' and CodCombo = 'COMBO'")
                    Dim dtr = dtrp.First
                    dtr("Cantidad") += 1
                    dtrp.First.Item("TotalCantidadXUndMed") = dtrp.First.Item("Cantidad") * dtrp.First.Item("ArtFactorUM")
                End If

            End If

            ' The component is looked up against the current price list; a result without tables
            ' or rows is treated as "no stock" in the Else branch below.
            DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)
            ' The header row added above stays in the table even if this lookup returns nothing
            ' and the method exits.
            If DatosArticulos.Tables.Count > 0 AndAlso DatosArticulos.Tables(0).Rows.Count > 0 Then

                ' When selling by unit of measure is disabled, the factor is forced to 1 in the
                ' lookup result, so every price × factor product below reduces to price ×
                ' quantity.
                If Globales.ConfigPOS.VentaPorUndMed = False Then
                    DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = 1
                End If

                Dim BaseImpuesto As Decimal = 0.0
                Dim ImpuestoArt As Decimal = 0.0
                Dim ImpuestoUsd As Decimal = 0.0
                Dim PrecioUnt As Decimal
                Dim PrecioUntUsd As Decimal
                Dim PrecioUsd_UM As Decimal
                Dim PrecioUnt_UM As Decimal
                Dim CodImp As String = ""
                Dim PorcImp As Decimal = 0.0

                ' The combo price is converted to local currency at the configured USD rate. For
                ' example, 2.50 USD at a rate of 40 gives a base-unit price of 100.
                PrecioUnt_UM = (PrecioUsdCombo * Globales.ConfigPOS.TasaCambio.TasaUsd)
                PrecioUsd_UM = PrecioUsdCombo
                ' For an exempt article, the whole line amount becomes the exempt base: 100 ×
                ' factor 1 × quantity "2" = 200, and the tax stays zero. For a taxed article,
                ' BaseImpuesto stays 0.
                If DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") = 0 Then
                    ImpuestoArt = 0
                    BaseImpuesto = (PrecioUnt_UM * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad)
                Else
                    ' Tax is computed separately in each currency rather than converted. At 16%,
                    ' with 2.50 USD, factor 1 and quantity 2, ImpuestoUsd = 5 × 0.16 = 0.80 and
                    ' ImpuestoArt = 200 × 0.16 = 32.
                    ImpuestoUsd = (PrecioUsd_UM * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad) * (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100)
                    ImpuestoArt = (PrecioUnt_UM * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad) * (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100)

                End If

                CodImp = DatosArticulos.Tables(0).Rows(0).Item("Impuesto")
                PorcImp = DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto")
                ' PrecioUntUsd is the tax-inclusive unit price in USD: 2.50 + 2.50 × 0.16 = 2.90.
                ' PrecioUsd_UM stays the pre-tax price.
                PrecioUntUsd = PrecioUsdCombo + (PrecioUsdCombo * (PorcImp / 100))

                'preguntar si aplica redondeo

                Select Case UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable"))
                    Case "NO"
                    Case Else
                        If IsRedondearMonto(PrecioUntUsd) = True Then

                            PrecioUntUsd = Picardecimales(PrecioUntUsd, 2)
                            PrecioUntUsd = PrecioUntUsd + 0.01D
                        End If
                End Select

                ' After the optional rounding step, the price passes through Picardecimales with 7
                ' decimals. The local tax-inclusive unit price is then derived from it: 2.90 × 40
                ' = 116.
                PrecioUntUsd = Picardecimales(PrecioUntUsd, 7)
                PrecioUnt = PrecioUntUsd * Globales.ConfigPOS.TasaCambio.TasaUsd

                ' VerificaAgregarNuevaLinea chooses between inserting a new row and merging into
                ' an existing one. The two flag variables passed to it are the ones written later
                ' into ArtSerializado and ArtIMEI.
                If VerificaAgregarNuevaLinea(DatosArticulos, ArticuloInventario, SerialImei, CodigoAlmacen, CodigoCombo, "", "") Then ' Si es agregar nueva linea
                    Dim dbNewRow As DataRow = DatosNotaDebito.Tables("LINE").NewRow
                    dbNewRow("NumNota") = Lbl_NumNotaDebito.Text
                    dbNewRow("NumLineas") = DatosNotaDebito.Tables("LINE").Rows.Count + 1
                    dbNewRow("NumLineaDocBase") = -1
                    dbNewRow("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")
                    dbNewRow("CodBarra") = DatosArticulos.Tables(0).Rows(0).Item("CodBarra")
                    dbNewRow("Descripcion") = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                    dbNewRow("CodigoAlmacen") = CodigoAlmacen
                    dbNewRow("Cantidad") = Cantidad
                    dbNewRow("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                    dbNewRow("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                    dbNewRow("TotalCantidadXUndMed") = Cantidad * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                    dbNewRow("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")
                    ' Fields without the _UM suffix are per sales unit (base-unit price × factor),
                    ' and _UM fields are per base unit. Precio and Precio_UM are pre-tax;
                    ' PrecioUnt and PrecioUnt_UM are tax-inclusive. With factor 6 and a base price
                    ' of 100, Precio is 600.
                    dbNewRow("Precio") = PrecioUnt_UM * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                    dbNewRow("Precio_UM") = PrecioUnt_UM
                    dbNewRow("PrecioUnt") = PrecioUnt * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                    dbNewRow("PrecioUnt_UM") = PrecioUnt
                    ' TotalLinea is pre-tax: 100 × factor 1 × quantity 2 = 200. Tax is kept
                    ' separately in MontoImpuesto.
                    dbNewRow("TotalLinea") = (PrecioUnt_UM * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")) * Cantidad
                    dbNewRow("PorcDescuento") = 0
                    dbNewRow("MontoDescuento") = 0
                    dbNewRow("TotalLineaDespDesc") = dbNewRow("TotalLinea") - dbNewRow("MontoDescuento")
                    dbNewRow("PorcDescFidel") = 0
                    dbNewRow("MontoDescuentoFidel") = 0
                    dbNewRow("TotalLineaDespDescFidel") = dbNewRow("TotalLineaDespDesc") - dbNewRow("MontoDescuentoFidel")
                    dbNewRow("CodImpuesto") = CodImp
                    dbNewRow("PorcImpuesto") = PorcImp
                    dbNewRow("MontoImpuesto") = ImpuestoArt
                    ' Exento receives BaseImpuesto, which is the full line amount for exempt
                    ' articles and 0 for taxed ones.
                    dbNewRow("Exento") = BaseImpuesto

                    dbNewRow("PrecioUSD") = PrecioUsd_UM * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                    dbNewRow("PrecioUntUSD") = PrecioUntUsd * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
                    dbNewRow("PrecioUsd_UM") = (PrecioUsd_UM)
                    dbNewRow("PrecioUntUSD_UM") = (PrecioUntUsd)
                    dbNewRow("TotalLineaUSD") = PrecioUsd_UM * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * Cantidad
                    dbNewRow("MontoDescuentoUSD") = 0
                    dbNewRow("TotalLineaDespDescUsd") = dbNewRow("TotalLineaUSD") - dbNewRow("MontoDescuentoUSD")
                    dbNewRow("MontoDescuentoFidelUsd") = 0
                    dbNewRow("TotalLineaDespDescFidelUsd") = dbNewRow("TotalLineaDespDescUsd") - dbNewRow("MontoDescuentoFidelUsd")
                    dbNewRow("MontoImpuestoUSD") = ImpuestoUsd
                    ' The USD exempt amount is the local base divided by the rate: 200 / 40 = 5. A
                    ' zero rate throws here, and the exception is handled by the Catch below.
                    dbNewRow("ExentoUSD") = (BaseImpuesto / Globales.ConfigPOS.TasaCambio.TasaUsd)
                    ' Weighable articles (Pesable not "NO") are marked medible and never
                    ' serialized or IMEI-tracked. Only "NO" articles take the flags supplied
                    ' through VerificaAgregarNuevaLinea.
                    dbNewRow("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", ArticuloInventario, False)
                    dbNewRow("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", SerialImei, False)
                    dbNewRow("ArtMedible") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", False, True)
                    dbNewRow("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0).Item("Perecedero")
                    dbNewRow("Serial") = ""
                    dbNewRow("IMEI") = ""
                    dbNewRow("TienePromocion") = ""
                    dbNewRow("CodPromocion") = ""
                    dbNewRow("ModPromocion") = 0
                    dbNewRow("PorcDescPro") = 0
                    dbNewRow("CantidadLlevar") = 1
                    dbNewRow("CantidadPagar") = 1
                    dbNewRow("CantidadMaximaExistencia") = -1
                    ' Linking the component to its combo by the combo code also makes it part of
                    ' the merge filter, so the same article in two different combos stays on
                    ' separate lines.
                    dbNewRow("CodCombo") = CodigoCombo
                    dbNewRow("CodListaArtAlt") = CodListaArtAlt
                    dbNewRow("CodVendedorPOS") = Globales.CodigoVendedorPOS
                    dbNewRow("CostoBs") = 0 'Costo = 0 para que la bonificación vaya con Costo Cero
                    dbNewRow("CostoUsd") = 0

                    dbNewRow("ArtVolumen") = 0
                    dbNewRow("ArtPeso") = 0
                    dbNewRow("ArtCapacidad") = 0
                    dbNewRow("AutorizaDesc") = ""
                    dbNewRow("AutorizaCambioPrecio") = ""
                    dbNewRow("AplicoDescuentoEspecial") = False
                    dbNewRow("PorcDescFormPago") = 0
                    dbNewRow("MontoDescuentoFormPago") = 0
                    dbNewRow("MontoDescuentoFormPagoUsd") = 0
                    dbNewRow("TotalDespDescuentos") = dbNewRow("TotalLineaDespDescFidel") - dbNewRow("MontoDescuentoFormPago")
                    dbNewRow("TotalDespDescuentosUsd") = dbNewRow("TotalLineaDespDescFidelUsd") - dbNewRow("MontoDescuentoFormPagoUsd")
                    ' An article with ArtInv false is treated both as a service and as subject to
                    ' ISLR; ArtInv true clears both flags.
                    dbNewRow("ArtServicio") = If(DatosArticulos.Tables(0).Rows(0).Item("ArtInv"), False, True)
                    dbNewRow("AplicaISLR") = If(DatosArticulos.Tables(0).Rows(0).Item("ArtInv"), False, True)
                    dbNewRow("CodRetISLR") = ""
                    dbNewRow("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0).Item("AplicaRRMM")
                    dbNewRow("CodRetRRMM") = ""
                    dbNewRow("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                    dbNewRow("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                    dbNewRow("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                    dbNewRow("Ubicacion") = ""
                    ' A warehouse location is required only for non-service lines, and only when
                    ' locations are active for Almacen.
                    dbNewRow("RequiereUbicacion") = If(Not dbNewRow("ArtServicio") AndAlso Almacen.UbicacionesActivas, True, False)
                    DatosNotaDebito.Tables("LINE").Rows.Add(dbNewRow)
                    ' The index is taken from the grid's current row count, so it points at the
                    ' grid's last row; it is also returned through UltimoIndiceArtcAgr.
                    LineaGrid = grd_articulos.Rows.Count - 1
                    UltimoIndiceArtcAgr = LineaGrid
                Else
                    '......buscar donde esta el articulo
                    Dim FindArt() As DataRow = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'")

                    For Each FindRow As DataRow In FindArt

                        ' First throws when no grid row matches, and the Catch then shows the
                        ' error. The grid index found is used for PintarCeldasEspeciales.
                        Dim numrowf As DataGridViewRow = (From Row As DataGridViewRow In grd_articulos.Rows Where Row.Cells("CodArticulo").Value = FindRow.Item("CodArticulo") And Row.Cells("CodigoAlmacen").Value = CodigoAlmacen And Row.Cells("CodCombo").Value = CodigoCombo Select Row).ToArray.First

                        LineaGrid = grd_articulos.Rows.IndexOf(numrowf)

                        ' Every update below re-runs the same filter and acts on its first
                        ' matching row.
                        If DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") Then


                            Dim PrecioBase As Decimal = 0
                            Dim PrecioBaseUsd As Decimal = 0
                            Dim StockTotal As Decimal = 0
                            Dim TotalCantidadUM As Decimal = 0
                            ' These are the pre-tax amounts being added, per base unit × added
                            ' quantity. Adding 2 at 100 gives 200, which is multiplied by the
                            ' row's factor when added to TotalLinea.
                            PrecioBase = PrecioUnt_UM * Cantidad
                            PrecioBaseUsd = PrecioUsd_UM * Cantidad
                            ' The new quantity is the existing quantity plus the added one. With 3
                            ' already on the line and 2 added, the row ends at 5.
                            StockTotal = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("Cantidad") + Cantidad
                            TotalCantidadUM = StockTotal * DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("ArtFactorUM")
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("Cantidad") = StockTotal

                            ' The totals grow by the added amount rather than being recomputed
                            ' from quantity, so earlier price values on the row are kept. With 200
                            ' existing and factor 1, TotalLinea becomes 400.
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLinea") += PrecioBase * DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("ArtFactorUM")

                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaUSD") += PrecioBaseUsd * DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("ArtFactorUM")

                            ' The quantity in base units is refreshed from the updated quantity: 5
                            ' × factor 6 = 30.
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalCantidadXUndMed") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("Cantidad") * DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("ArtFactorUM")

                            ' The tax branch follows the freshly looked-up percentage, not the
                            ' row's stored one. Exempt rows accumulate Exento and have both tax
                            ' fields zeroed; taxed rows have Exento zeroed and their tax
                            ' accumulated.
                            If PorcImp = 0 Then
                                DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("Exento") += BaseImpuesto
                                DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoImpuesto") = 0
                                DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoImpuestoUSD") = 0
                            Else
                                DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("Exento") = 0
                                DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoImpuesto") += ImpuestoArt
                                ' The USD tax is accumulated and formatted to 2 decimals, for
                                ' example 0.80 + 0.80 = 1.60. FormatNumber yields a string, which
                                ' is converted back when it is stored in the row.
                                DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoImpuestoUSD") = FormatNumber(DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoImpuestoUSD") + ImpuestoUsd, 2)
                            End If

                            ' Any discount already on the row is preserved; only the totals after
                            ' discount are recomputed from the enlarged line totals.
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDesc") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLinea") - (DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuento"))

                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescUsd") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaUSD") - (DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoUSD"))

                            ' The loyalty percentage is the sum of two form-level values and is
                            ' applied to the total after the regular discount. At 5% on 400, the
                            ' discount is 20 and TotalLineaDespDescFidel becomes 380.
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("PorcDescFidel") = (PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion)
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFidel") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFidelUsd") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)

                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescFidel") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDesc") - DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFidel")
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescFidelUsd") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescUsd") - DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFidelUsd")

                            ' The payment-form discount uses the row's own stored percentage and
                            ' is applied to TotalLineaDespDesc, not to the post-loyalty total. At
                            ' 10% on 400 it is 40, so TotalDespDescuentos = 380 − 40 = 340.
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFormPago") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDesc") * (DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("PorcDescFormPago") / 100)
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFormPagoUsd") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescUsd") * (DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("PorcDescFormPago") / 100)
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalDespDescuentos") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescFidel") - DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFormPago")
                            DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalDespDescuentosUsd") = DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("TotalLineaDespDescFidelUsd") - DatosNotaDebito.Tables("LINE").Select("CodArticulo = '" & DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") & "' And CodigoAlmacen = '" & CodigoAlmacen & "' and CodCombo = '" & CodigoCombo & "'").First.Item("MontoDescuentoFormPagoUsd")

                        End If
                    Next
                End If


                ' Form-level weight state is reset after each article. CodigoAlmacen is a ByVal
                ' parameter, so clearing it affects only this call.
                Peso = 0
                MontoPeso = False
                esPesable = False
                CodigoAlmacen = ""
                ' Runs after all row edits, so it sees the updated quantities and amounts.
                SumaNotaDebito()

                ' The barcode box is cleared and focused so the next item can be scanned.
                txt_barra.Text = ""
                txt_barra.Focus()

                ' Any selected Description cells in the grid are deselected.
                For indice As Integer = 0 To grd_articulos.RowCount - 1
                    If grd_articulos.Rows(indice).Cells("Descripcion").Selected = True Then
                        grd_articulos.Rows(indice).Cells("Descripcion").Selected = False
                    End If
                Next

            Else
                ' Reached when the price lookup returns no tables or no rows. The method exits
                ' before PintarCeldasEspeciales, and it also skips the weight reset that follows
                ' the Try block.
                FrmMensaje_SoloAceptar.Show("Este producto no posee existencias.", "Información de sistema")
                CodigoAlmacen = ""
                esPesable = False
                txt_barra.Text = ""
                txt_barra.Focus()
                Exit Sub
            End If


            ' In the merge branch, LineaGrid holds the last grid index matched in the loop; after
            ' an insertion, it holds the last grid row.
            PintarCeldasEspeciales(LineaGrid)


        Catch ex As Exception
            ' On any exception, rows already added or changed in the table are kept. Only the
            ' barcode box is cleared and the message is shown.
            txt_barra.Text = ""
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try
        ' Runs after normal completion and after a caught exception, but not after either Exit Sub
        ' inside the Try block.
        Peso = 0
        MontoPeso = False
    End Sub



End Class
