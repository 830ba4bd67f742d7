' Adds lines to a debit note held in the "LINE" table of DatosNotaDebito and decides whether an
' incoming item gets its own line or merges into one already there. BuscarMotivoNotaFinaciera
' fetches a financial concept by code from the web service. It derives tax-inclusive USD and
' rate-converted prices and appends a line unless Existe finds a live match. It then recomputes
' totals through SumaNotaDebito and clears the barcode box for the next entry.
' VerificaAgregarNuevaLinea combines Existe with the serial, IMEI and weighable flags to choose
' between a new line and a merge. ObtenerDatosArticulo loads article data into DatosArticulos,
' reuses the DatosArticuloRecalculoPromo cache during promotion recalculation, and stores each
' result back into that cache.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Newtonsoft.Json
Imports EVSAZA.KEYPAD
Imports DevComponents.DotNetBar.Rendering
Imports EVSAZA.modFunctionsReportes

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lookup uses the SAP code of the POS price list. When no table or no row comes back,
    ''' nothing is added, but totals are still recomputed, the barcode box is cleared and
    ''' PintarCeldasEspeciales(-1) still runs.
    ''' </summary>
    Public Sub BuscarMotivoNotaFinaciera(Codigo As String)
        Dim ds As New DataSet
        ds = Ws.GetConceptosNotaCreditoDebitoFinancierasByCodigo(Codigo, ConfigPOS.ListaPrecio.CodListaPrecioSap)
        If ds.Tables.Count > 0 Then
            If ds.Tables(0).Rows.Count > 0 Then
                ' A blocked concept returns early, after the message and the input reset, so
                ' neither SumaNotaDebito nor PintarCeldasEspeciales runs on this path.
                If ds.Tables(0).Rows(0)("Bloqueado") Then
                    FrmMensaje_SoloAceptar.Show("El servicio/motivo se encuentra bloquedo", "Información de sistema")
                    Me.txt_barra.Text = ""
                    Me.txt_barra.Focus()
                    Return
                End If
                Dim CantidadPos As Integer = -1
                ' Descuento, PorcDescuento and MontoDescuento are never assigned here, so they
                ' keep their Decimal default of zero and every "after discount" column equals its
                ' undiscounted total.
                Dim Cantidad, TotalImpuesto, Descuento, ExentoLinea, ValorArticulo, PrecioUsd, ImpuestoArticulo,
                     TotalImpuestoUsd, ExentoLineaUsd, ValorArticuloUsd, PrecioUsdMasImp, PorcDescuento, MontoDescuento As Decimal
                Dim Impuesto As String
                Cantidad = 1
                Impuesto = ds.Tables(0).Rows(0)("Impuesto")
                ImpuestoArticulo = ds.Tables(0).Rows(0)("PorcImpuesto")
                PrecioUsd = ds.Tables(0).Rows(0)("PrecioUsd")
                ValorArticulo = FormatNumber(ds.Tables(0).Rows(0)("PrecioUsd") * ConfigPOS.TasaCambio.TasaUsd, 2)
                ' Gross USD price is the net price plus tax. With PrecioUsd 10 and PorcImpuesto 16
                ' it is 10 + 1.60 = 11.60. When IsRedondearMonto accepts the value, it goes
                ' through Picardecimales(…, 2) and 0.01 is added before the final Picardecimales.
                PrecioUsdMasImp = PrecioUsd + (PrecioUsd * (ImpuestoArticulo / 100))
                If IsRedondearMonto(PrecioUsdMasImp) Then
                    PrecioUsdMasImp = Picardecimales(PrecioUsdMasImp, 2)
                    PrecioUsdMasImp = PrecioUsdMasImp + 0.01D
                End If
                PrecioUsdMasImp = Picardecimales(PrecioUsdMasImp, 2)
                ' ValorArticuloUsd holds the tax-inclusive price times TasaUsd, despite its
                ' suffix. At a rate of 40, 11.60 gives 464.
                ValorArticuloUsd = PrecioUsdMasImp * ConfigPOS.TasaCambio.TasaUsd
                ' Net USD price is recomputed from the rounded gross so that net plus tax
                ' reproduces it exactly: 11.60 / 1.16 = 10. ValorArticulo is then 10 × 40 = 400,
                ' replacing the value set earlier.
                PrecioUsd = PrecioUsdMasImp / (1 + (ImpuestoArticulo / 100))
                ValorArticulo = PrecioUsd * ConfigPOS.TasaCambio.TasaUsd
                ' Only one of the exempt pair or the tax pair is filled; the other stays zero. For
                ' a taxed line with quantity 1, TotalImpuesto = 10 × 16 / 100 = 1.60 USD and
                ' TotalImpuestoUsd = 64.00 at rate 40. An exempt line instead gets ExentoLinea 10
                ' and ExentoLineaUsd 400.00.
                If ds.Tables(0).Rows(0)("PorcImpuesto") = 0 Then
                    ExentoLinea = PrecioUsd * Cantidad
                    ExentoLineaUsd = FormatNumber(ExentoLinea * ConfigPOS.TasaCambio.TasaUsd, 2)
                Else
                    TotalImpuesto = (((PrecioUsd * Cantidad) - (Descuento * Cantidad)) * (ds.Tables(0).Rows(0)("PorcImpuesto") / 100))
                    TotalImpuestoUsd = FormatNumber(TotalImpuesto * ConfigPOS.TasaCambio.TasaUsd, 2)
                End If
                ' Existe is called with only the article code, and it always adds a blank CodCombo
                ' clause. So the concept counts as a duplicate only against live lines with the
                ' same code and an empty CodCombo, and each such concept appears at most once.
                If Not Existe(ds.Tables(0).Rows(0)("CodArticulo")) Then
                    Dim nit As DataRow
                    nit = DatosNotaDebito.Tables("LINE").NewRow
                    nit("NumNota") = Lbl_NumNotaDebito.Text
                    ' Line numbers are 1-based and follow the current row count. The new row gets
                    ' Rows.Count + 1 before it is added.
                    nit("NumLineas") = DatosNotaDebito.Tables("LINE").Rows.Count + 1
                    nit("NumLineaDocBase") = -1
                    nit("CodArticulo") = ds.Tables(0).Rows(0)("CodArticulo")
                    nit("CodBarra") = ds.Tables(0).Rows(0)("CodBarra")
                    nit("Descripcion") = ds.Tables(0).Rows(0)("NomArticulo")
                    nit("CodigoAlmacen") = CodAlmacenDefault
                    nit("Cantidad") = Cantidad
                    nit("ArtUMVenta") = ds.Tables(0).Rows(0)("UMVenta")
                    nit("ArtFactorUM") = 1
                    nit("TotalCantidadXUndMed") = Cantidad
                    nit("CodigoListaPrecio") = ds.Tables(0).Rows(0)("CodigoListaPrecio")
                    nit("Precio") = ValorArticulo
                    nit("Precio_UM") = ValorArticulo
                    nit("PrecioUnt") = ValorArticuloUsd
                    nit("PrecioUnt_UM") = ValorArticuloUsd
                    nit("TotalLinea") = ValorArticulo * Cantidad
                    nit("PorcDescuento") = PorcDescuento
                    nit("MontoDescuento") = MontoDescuento
                    nit("TotalLineaDespDesc") = nit("TotalLinea") - nit("MontoDescuento")
                    nit("PorcDescFidel") = 0
                    nit("MontoDescuentoFidel") = 0
                    nit("TotalLineaDespDescFidel") = nit("TotalLineaDespDesc") - nit("MontoDescuentoFidel")
                    nit("CodImpuesto") = Impuesto
                    nit("PorcImpuesto") = ImpuestoArticulo
                    ' The plain columns MontoImpuesto and Exento receive the rate-converted
                    ' amounts. The *USD columns below receive the USD amounts.
                    nit("MontoImpuesto") = TotalImpuestoUsd
                    nit("Exento") = ExentoLineaUsd
                    nit("PrecioUSD") = PrecioUsd
                    nit("PrecioUntUSD") = PrecioUsdMasImp
                    nit("PrecioUsd_UM") = PrecioUsd
                    nit("PrecioUntUSD_UM") = PrecioUsdMasImp
                    nit("TotalLineaUSD") = PrecioUsd * Cantidad
                    nit("MontoDescuentoUSD") = Descuento
                    nit("TotalLineaDespDescUsd") = nit("TotalLineaUSD") - nit("MontoDescuentoUSD")
                    nit("MontoDescuentoFidelUsd") = 0
                    nit("TotalLineaDespDescFidelUsd") = nit("TotalLineaDespDescUsd") - nit("MontoDescuentoFidelUsd")
                    nit("MontoImpuestoUSD") = TotalImpuesto
                    ' ExentoUSD is recovered by dividing the 2-decimal converted amount back by
                    ' the rate, so it can differ slightly from ExentoLinea after rounding.
                    nit("ExentoUSD") = ExentoLineaUsd / ConfigPOS.TasaCambio.TasaUsd
                    nit("ArtSerializado") = False
                    nit("ArtIMEI") = False
                    nit("ArtMedible") = False
                    nit("ArtPorLotes") = False
                    nit("Serial") = ""
                    nit("IMEI") = ""
                    nit("TienePromocion") = ""
                    nit("CodPromocion") = ""
                    nit("ModPromocion") = 0
                    nit("PorcDescPro") = 0
                    nit("CantidadLlevar") = 0
                    nit("CantidadPagar") = 0
                    nit("CantidadMaximaExistencia") = -1
                    nit("CodCombo") = ""
                    nit("CodListaArtAlt") = ""
                    nit("CodVendedorPOS") = CodigoVendedorPOS
                    nit("CostoBs") = 0
                    nit("CostoUsd") = 0
                    nit("ArtVolumen") = 0
                    nit("ArtPeso") = 0
                    nit("ArtCapacidad") = 0
                    nit("AutorizaDesc") = ""
                    nit("AutorizaCambioPrecio") = ""
                    nit("AplicoDescuentoEspecial") = False
                    nit("PorcDescFormPago") = 0
                    nit("MontoDescuentoFormPago") = 0
                    nit("MontoDescuentoFormPagoUsd") = 0
                    nit("TotalDespDescuentos") = nit("TotalLineaDespDescFidel") - nit("MontoDescuentoFormPago")
                    nit("TotalDespDescuentosUsd") = nit("TotalLineaDespDescFidelUsd") - nit("MontoDescuentoFormPagoUsd")
                    ' Both flags are the inverse of ArtInv: a concept that is not an inventory
                    ' article is marked as a service and as subject to ISLR.
                    nit("ArtServicio") = Not CBool(ds.Tables(0).Rows(0)("ArtInv"))
                    nit("AplicaISLR") = Not CBool(ds.Tables(0).Rows(0)("ArtInv"))
                    nit("CodRetISLR") = ""
                    nit("AplicaRRMM") = ds.Tables(0).Rows(0)("AplicaRRMM")
                    nit("CodRetRRMM") = ""
                    nit("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
                    nit("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
                    nit("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos
                    nit("Ubicacion") = ""
                    nit("RequiereUbicacion") = False
                    DatosNotaDebito.Tables("LINE").Rows.Add(nit)
                    ' AcceptChanges commits the whole DataSet. Pending deletions are removed from
                    ' the tables and the new row becomes Unchanged, which keeps row counts used
                    ' for NumLineas free of deleted rows.
                    DatosNotaDebito.AcceptChanges()
                Else
                    FrmMensaje_SoloAceptar.Show("El Concepto/Servicio ya se encuentra agregado", "Información de sistema")
                End If
                ' Totals are recomputed whether the concept was appended or rejected as a
                ' duplicate.
                SumaNotaDebito()
                Me.txt_barra.Text = ""
                Me.txt_barra.Focus()
            Else
                SumaNotaDebito()
                Me.txt_barra.Text = ""
                Me.txt_barra.Focus()
            End If

        Else
            SumaNotaDebito()
            Me.txt_barra.Text = ""
            Me.txt_barra.Focus()
        End If
        PintarCeldasEspeciales(-1)
    End Sub

    ''' <summary>
    ''' Returns True when the item needs a new line and False when it should merge with an existing
    ''' one. It reads the first row of table 0, so DsArticulo must hold at least one row.
    ''' CasoVentaArticulo "1" tracks serial and IMEI, "2" only serial, "3" only IMEI, and any other
    ''' value neither. The ByRef flags are only ever set to True, never reset, so the caller must
    ''' initialise them.
    ''' </summary>
    Private Function VerificaAgregarNuevaLinea(ByVal DsArticulo As DataSet, ByRef ArtSerializado As Boolean, ByRef ArtIMEI As Boolean, Optional ByVal CodigoAlmacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal CodListaP As String = "", Optional ByVal UndMed As String = "") As Boolean
        ' Without grouping of serialized articles, an item with serial "SI" (any case) or HasImei,
        ' as tracked for the current case, always gets a new line even if Existe finds it.
        If ConfigPOS.AgruparArtSerializados = False Then
            Select Case CasoVentaArticulo
                Case "1"
                    If Not Existe(DsArticulo.Tables(0).Rows(0)("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or DsArticulo.Tables(0).Rows(0)("serial").toupper = "SI" Or DsArticulo.Tables(0).Rows(0)("HasImei") = True Then
                        If DsArticulo.Tables(0).Rows(0)("serial").toupper = "SI" Then ArtSerializado = True
                        If DsArticulo.Tables(0).Rows(0)("HasImei") = True Then ArtIMEI = True
                        Return True
                    Else
                        ' This fallback repeats in every branch. An existing item still gets a new
                        ' line when AgruparArtPesables is off and Pesable is anything other than
                        ' "NO" in any case. For example, Pesable "si" with grouping off returns
                        ' True, while Pesable "no" returns False.
                        If Not ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0)("Pesable")) = "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Case "2"
                    If Not Existe(DsArticulo.Tables(0).Rows(0)("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or DsArticulo.Tables(0).Rows(0)("serial").toupper = "SI" Then
                        If DsArticulo.Tables(0).Rows(0)("serial").toupper = "SI" Then ArtSerializado = True
                        Return True
                    Else
                        If Not ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0)("Pesable")) = "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Case "3"
                    If Not Existe(DsArticulo.Tables(0).Rows(0)("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Or DsArticulo.Tables(0).Rows(0)("HasImei") = True Then
                        If DsArticulo.Tables(0).Rows(0)("HasImei") = True Then ArtIMEI = True
                        Return True
                    Else
                        If Not ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0)("Pesable")) = "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Case Else
                    If Not Existe(DsArticulo.Tables(0).Rows(0)("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then
                        Return True
                    Else
                        If Not ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0)("Pesable")) = "NO" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
            End Select
        Else
            ' With grouping enabled, the serial and IMEI flags are still reported per case. The
            ' new-line decision, however, rests only on Existe and the weighable rule, so
            ' serialized items merge like any other.
            Select Case CasoVentaArticulo
                Case "1"
                    If DsArticulo.Tables(0).Rows(0)("serial").toupper = "SI" Or DsArticulo.Tables(0).Rows(0)("HasImei") = True Then
                        If DsArticulo.Tables(0).Rows(0)("serial").toupper = "SI" Then ArtSerializado = True
                        If DsArticulo.Tables(0).Rows(0)("HasImei") = True Then ArtIMEI = True
                    End If
                Case "2"
                    If DsArticulo.Tables(0).Rows(0)("serial").toupper = "SI" Then ArtSerializado = True
                Case "3"
                    If DsArticulo.Tables(0).Rows(0)("HasImei") = True Then ArtIMEI = True
            End Select
            If Not Existe(DsArticulo.Tables(0).Rows(0)("CodArticulo"), CodigoAlmacen, CodCombo, CodListaP, UndMed) Then
                Return True
            Else
                If Not ConfigPOS.AgruparArtPesables And Not UCase(DsArticulo.Tables(0).Rows(0)("Pesable")) = "NO" Then
                    Return True
                Else
                    Return False
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds a DataTable.Select filter from the arguments. Warehouse, price list and unit are
    ''' added only when non-blank after Trim, while the CodCombo clause is always present. For
    ''' example, Existe("A1", "01") yields "(CodArticulo = 'A1') And CodigoAlmacen = '01' and
    ''' CodCombo = '' ", which matches only lines with an empty CodCombo.
    ''' </summary>
    Function Existe(ByVal IdArticulo As String, Optional ByVal Almacen As String = "", Optional ByVal CodCombo As String = "", Optional ByVal CodListaPrecio As String = "", Optional ByVal UndMed As String = "") As Boolean
        Dim fila() As DataRow
        Dim s As String = ""

        '--Para que si ya existe el mismo articulo con el mismo codigo lista tambien lo agrege. Si es distinto lugar CodListaPrecio que lo cree en una nueva fila
        s = String.Format("(CodArticulo = '{0}') ", IdArticulo) 'Si cambia cabecera tambien cambiar en devolucion pre u obs
        If Len(Trim(Almacen)) > 0 Then s = s + String.Format("And CodigoAlmacen = '{0}' ", Almacen)
        s += String.Format("and CodCombo = '{0}' ", CodCombo)
        If Len(Trim(CodListaPrecio)) > 0 Then s = s + String.Format("and CodigoListaPrecio = '{0}' ", CodListaPrecio)
        If Len(Trim(UndMed)) > 0 Then s = s + String.Format("and ArtUMVenta = '{0}' ", UndMed)

        fila = Me.DatosNotaDebito.Tables("LINE").Select(s)
        ' Returns True on the first matching row whose state is not Deleted, and False when every
        ' match is deleted or there are none. The IndexOf lookup resolves back to the same row
        ' object.
        For Each dr As DataRow In fila
            Dim index As Integer = Me.DatosNotaDebito.Tables("LINE").Rows.IndexOf(dr)
            If Not Me.DatosNotaDebito.Tables("LINE").Rows(index).RowState = DataRowState.Deleted Then Return True
        Next
        Return False

    End Function
    ''' <summary>
    ''' Fills DatosArticulos for the given code. While GRecalculoPromo is set, the cached
    ''' DatosArticuloRecalculoPromo is reused only when both code and GCodListaPrecioActual match
    ''' its first row, and GArtVerificado is then set. Otherwise the article is fetched for the
    ''' current price list; when its first row has PrecioFijo True, it is fetched again from
    ''' CodListaDePrecioBs.
    ''' </summary>
    Private Sub ObtenerDatosArticulo(ByVal Codigo As String)
        If GRecalculoPromo Then
            ' During recalculation, a cache with no tables goes to the fetch at the outer Else. A
            ' cache with tables but no rows goes to the fetch under the inner Else.
            If DatosArticuloRecalculoPromo.Tables.Count > 0 Then
                If DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 Then
                    ' A cache hit skips the web service entirely, including the fixed-price
                    ' refetch, because the cached data already came through that step on an
                    ' earlier call.
                    If Codigo = DatosArticuloRecalculoPromo.Tables(0).Rows(0)("CodArticulo") And GCodListaPrecioActual = DatosArticuloRecalculoPromo.Tables(0).Rows(0)("CodigoListaPrecio") Then
                        Me.DatosArticulos = DatosArticuloRecalculoPromo
                        GArtVerificado = True
                    Else
                        Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                        'Verifico si se manda a buscar los precios fijos
                        If Me.DatosArticulos.Tables.Count > 0 Then
                            If Me.DatosArticulos.Tables(0).Rows.Count > 0 Then
                                If Me.DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                                    'AQUI SE MANDA A BUSCAR EL ARTICULO CON PRECIO FIJO
                                    Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                                End If
                            End If
                        End If
                    End If
                Else
                    Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                    If Me.DatosArticulos.Tables(0).Rows.Count > 0 Then
                        If Me.DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                            'AQUI SE MANDA A BUSCAR EL ARTICULO CON PRECIO FIJO
                            Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                        End If
                    End If
                End If
            Else
                Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
                If Me.DatosArticulos.Tables(0).Rows.Count > 0 Then
                    If Me.DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                        'AQUI SE MANDA A BUSCAR EL ARTICULO CON PRECIO FIJO
                        Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                    End If
                End If
            End If
        Else
            Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, GCodListaPrecioActual)
            If Me.DatosArticulos.Tables(0).Rows.Count > 0 Then
                If Me.DatosArticulos.Tables(0).Rows(0)("PrecioFijo") = True Then
                    'AQUI SE MANDA A BUSCAR EL ARTICULO CON PRECIO FIJO
                    Me.DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, ConfigPOS.ListaPrecio.CodListaDePrecioBs)
                End If
            End If
            ' Outside recalculation, GArtVerificado is set when the code matches the cached
            ' article regardless of price list. The comparison uses the cache from the previous
            ' call, since the cache is overwritten only afterwards.
            If DatosArticuloRecalculoPromo.Tables.Count > 0 Then
                If DatosArticuloRecalculoPromo.Tables(0).Rows.Count > 0 Then
                    If Codigo = DatosArticuloRecalculoPromo.Tables(0).Rows(0)("CodArticulo") Then GArtVerificado = True
                End If
            End If
        End If

        ' The cache is replaced on every call, including cache hits. The next call therefore
        ' compares against the article loaded here.
        DatosArticuloRecalculoPromo = Me.DatosArticulos

    End Sub
End Class
