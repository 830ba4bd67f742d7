' Adds a scanned or typed article to the debit note, or merges it into a matching line. First it
' resolves the code, splitting a scale barcode into article code and weight. It then checks that
' the article can be sold, asks for a weight if needed, and checks price and warehouse stock. Next
' it works out unit prices in local currency and USD, plus tax and any automatic discount. The
' result goes into DatosNotaDebito's LINE table, either as a new row (appended or inserted at a
' given index) or as a larger quantity on the existing row. Every path that does not exit early
' renumbers the lines, calls AcceptChanges and SumaNotaDebito, and restarts the barcode focus
' timer. The form fields Peso and MontoPeso, the Globales promotion and combo fields, and
' DatosArticulos filled by ObtenerDatosArticulo are shared state read and reset along the way.
Imports System.Globalization
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar
Imports EVSAZA.FuncionesImpresora
Imports EVSAZA.Generales_Impresoras

Partial Public Class Frm_NotaDebito
    Inherits Form


    ''' <summary>
    ''' Pesado is a weight supplied by the caller and is used as Peso unless a scale barcode
    ''' overrides it. RFID is set to True only when a line is added or merged. IndiceAReincertar is
    ''' -1 to append the line, or the zero-based position at which to insert it. UndMed may be
    ''' replaced by the article's own sales unit when unit-of-measure selling is off.
    ''' </summary>
    Sub BuscarProducto(Codigo As String, Optional UndMed As String = "", Optional ByRef RFID As Boolean = False,
                       Optional Pesado As Decimal = 0, Optional IgnorarListaMayor As Boolean = False,
                       Optional SerialSuministrado As String = "", Optional IMEISuministrado As String = "", Optional IndiceAReincertar As Integer = -1)

        Dim codArtBalanza = ""
        ' Promotion and combo globals are cleared on every call, so values left from the previous
        ' article cannot reach this line's PorcDescuento, ModPromocion or CodCombo.
        Globales.CodPromocion = ""
        Globales.GTienePromocion = ""
        Globales.GModPromocion = "0"
        Globales.GPorcDescPro = 0
        Globales.GCantidadLlevar = 0
        Globales.GCantidadPagar = 0
        Globales.GCantidadMaximaExistencia = -1
        Dim FactorCantidadCombos As Decimal = 0
        Globales.GCodigoCombo = ""

        Dim AutorizaCambioPrecio = False
        Dim SerialVerificado = False
        Dim IMEIVerificado = False
        Globales.GArtVerificado = False

        Dim indice As Integer = -1

        ' When MontoPeso is already True on entry, scale parsing and all the availability, combo
        ' and price checks are skipped, and control falls straight through to the stock check at
        ' Sumar.
        If MontoPeso = True Then
            ObtenerDatosArticulo(Codigo)
            If Not Globales.ConfigPOS.VentaPorUndMed Then
                UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = 1
            Else
                ' If the alternative unit cannot be confirmed, only the barcode box is cleared.
                ' Execution still continues with whatever UndMed holds.
                If Not VerificarUnidadMedidaAlternativa(UndMed) Then
                    txt_barra.Text = ""
                    txt_barra.Focus()
                End If
            End If
        Else 'Verificar si el articulo por su longitud es un articulo pesable
            '19/10/2023
            Peso = Pesado

            MontoPeso = False
            codArtBalanza = Codigo
            Try
                ' Example with CodInicio "2", LongCodBarra 13, PosicionIniPesoArt 8, LongPesoArt
                ' 5, CantValoresEnteros 2, CantValoresDecimales 3, PosicionIniCodArt 2 and
                ' LongCodArt 6: the code "2123456012347" gives PesoStr "01234", Peso 1.234 and
                ' Codigo "123456".
                If Codigo.StartsWith(ConfigBalanza.CodInicio) And Len(Codigo) = ConfigBalanza.LongCodBarra Then

                    ' The full code is first looked up as an ordinary article in the current price
                    ' list. It is split into code and weight only when that lookup returns no
                    ' rows.
                    DatosArticulos = Ws.GetArticuloConsultaPrecioByListaPrecio(Codigo, Globales.GCodListaPrecioActual)
                    If DatosArticulos.Tables(0).Rows.Count = 0 Then
                        Dim PesoStr = Mid(Codigo, ConfigBalanza.PosicionIniPesoArt, ConfigBalanza.LongPesoArt)
                        ' The integer and decimal digits are joined with the current culture's
                        ' decimal separator, so that CDec, which also parses with the current
                        ' culture, reads them as a decimal value.
                        Peso = CDec(Mid(PesoStr, 1, ConfigBalanza.CantValoresEnteros) & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString &
                                Mid(PesoStr, ConfigBalanza.CantValoresEnteros + 1, ConfigBalanza.CantValoresDecimales))
                        Codigo = Mid(Codigo, ConfigBalanza.PosicionIniCodArt, ConfigBalanza.LongCodArt)
                        ' The empty lookup result is dropped before the shortened code is looked
                        ' up below.
                        DatosArticulos.Tables.Clear()
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Any exception in the scale parsing is swallowed, so this lookup always runs with
            ' whatever Codigo holds at this point.
            ObtenerDatosArticulo(Codigo)

            ' The checks run in this order: sellable flag, blocked flag, weight, then combo. Each
            ' rejection clears the barcode box and returns without touching the note.
            If DatosArticulos.Tables.Count > 0 AndAlso DatosArticulos.Tables(0).Rows.Count > 0 Then
                If DatosArticulos.Tables(0).Rows(0).Item("ArtVent") = False Then
                    FrmMensaje_SoloAceptar.Show("Artículo no disponible para su venta", "Información de sistema")
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If


                If DatosArticulos.Tables(0).Rows(0).Item("Bloqueado") = True Then
                    FrmMensaje_SoloAceptar.Show("El artículo se encuentra bloquedo", "Información de sistema")
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If


                ' Any Pesable value other than "NO" marks a weighed article. With no weight known
                ' yet, Frm_Monto is shown with Caso "PESO_NOTA_DEBITO".
                If Not UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                    If Peso = 0 Then
                        ' If the form does not yet exist, it is opened modally and this method
                        ' waits for it. If it already exists, it is only brought to the front, and
                        ' execution goes on at once.
                        If Not Frm_Monto.Created Then
                            Frm_Monto.StartPosition = FormStartPosition.CenterScreen
                            Frm_Monto.TopMost = True
                            Frm_Monto.Text = "Ingrese Peso"
                            Frm_Monto.txt_filtro.MaxLength = 10
                            Frm_Monto.Lbl_nombre.Text = "Peso"
                            Frm_Monto.PermiteDecimal = True
                            Frm_Monto.Caso = "PESO_NOTA_DEBITO"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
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
                            Frm_Monto.Caso = "PESO_NOTA_DEBITO"
                            Frm_Monto.Label1.Text = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
                            Frm_Monto.txt_filtro.Text = ""
                            Frm_Monto.txt_filtro.Enabled = True
                            Frm_Monto.txt_filtro.SelectAll()
                            Frm_Monto.txt_filtro.Focus()
                        End If
                        ' If Peso is still zero after the prompt, nothing is added. The weight has
                        ' to be set before this method is called again.
                        If Peso = 0 Then
                            FormActivo = Me
                            Exit Sub
                        End If
                    Else
                        ' MontoPeso marks that Peso holds a valid quantity. The weighed branch at
                        ' the quantity step consumes it and then resets it.
                        MontoPeso = True
                    End If
                End If

                ' Combo articles are handed to ConsultarLineaCombo and never added as a single
                ' line here. GCodigoCombo is set only for the duration of that call.
                If DatosArticulos.Tables(0).Rows(0).Item("NomGrpArticulo") = "COMBO" Then
                    Globales.GCodigoCombo = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")
                    Globales.GNombreCombo = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")

                    ConsultarLineaCombo(DatosArticulos.Tables(0).Rows(0).Item("CodArticulo"))
                    FormActivo = Me
                    Globales.GCodigoCombo = ""
                    txt_barra.Text = ""
                    Exit Sub
                Else
                    ' With unit-of-measure selling off, the article is always sold in its UMVenta
                    ' with a factor of 1. This factor is written into the lookup row, so every
                    ' later FactorUM multiplication leaves amounts unchanged.
                    If Not Globales.ConfigPOS.VentaPorUndMed Then
                        UndMed = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
                        DatosArticulos.Tables(0).Rows(0).Item("FactorUM") = 1
                    Else
                        If Not VerificarUnidadMedidaAlternativa(UndMed) Then
                            txt_barra.Text = ""
                            txt_barra.Focus()
                        End If

                    End If

                End If
            End If

            If DatosArticulos.Tables.Count > 0 AndAlso DatosArticulos.Tables(0).Rows.Count > 0 Then
                ' A zero price blocks the sale before any stock or pricing work is done.
                If DatosArticulos.Tables(0).Rows(0).Item("Precio") = 0 Then
                    FrmMensaje_SoloAceptar.Show("El producto seleccionado no posee precio, por favor verifique", "Información de sistema")
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                ElseIf DatosArticulos.Tables(1).Rows.Count > 0 OrElse Not CBool(DatosArticulos.Tables(0).Rows(0).Item("ArtInv")) OrElse Globales.ConfigPOS.FacturarNegativo Then
                    GoTo Sumar

                Else
                    FrmMensaje_SoloAceptar.Show("Este articulo no tiene existencia, por favor verifique", "Información de sistema")
                    Peso = 0
                    MontoPeso = False
                    ' The note is re-totalled, and GoTo Renumerar skips the Finalizar cleanup and
                    ' the grid deselection.
                    SumaNotaDebito()
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    GoTo Renumerar
                End If
            Else
                ' Peso and MontoPeso are reset here, so a weight from this failed scan cannot
                ' carry over to the next one.
                FrmMensaje_SoloAceptar.Show("El producto seleccionado no existe, por favor verifique", "Información de sistema")
                Peso = 0
                MontoPeso = False
                SumaNotaDebito()
                Globales.GArtVerificado = False
                FormActivo = Me
                txt_barra.Text = ""
                txt_barra.Focus()
                Exit Sub
            End If
        End If
Sumar:

        ' Only stock rows for this form's warehouse count. No matching row is treated the same as
        ' zero stock.
        If DatosArticulos.Tables(0).Rows(0).Item("ArtInv") Then
            Dim Lineas2() As DataRow = DatosArticulos.Tables(1).Select(String.Format("CodigoAlmacen = '{0}'", Me.Almacen.CodigoAlmacen))

            If Lineas2.Count > 0 Then
                If Lineas2.First.Item("Existencia") > 0 Then
                    ' A CantidadMinimaStock of zero disables the low-stock warning. Otherwise
                    ' stock at or below that level raises a balloon message through the
                    ' notification timer, unless GArtVerificado is already set.
                    If Globales.ConfigPOS.CantidadMinimaStock > 0 Then
                        If Lineas2.First.Item("Existencia") <= Globales.ConfigPOS.CantidadMinimaStock Then

                            If Not Globales.GArtVerificado Then
                                MsgPromocion = $"El producto seleccionado esta cercano al stock minimo definido en el almacen: {Me.Almacen.CodigoAlmacen}, Verifique existencia"
                                TimerNotificacionBallon.Start()
                            End If
                        End If
                        ' GArtVerificado is cleared after the check, so the warning is suppressed
                        ' at most once.
                        Globales.GArtVerificado = False
                    End If
                Else
                    ' Zero or negative stock blocks the sale only when FacturarNegativo is off.
                    If Not Globales.ConfigPOS.FacturarNegativo Then
                        FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Me.Almacen.CodigoAlmacen}, por favor verifique", "Información de sistema")
                        FormActivo = Me
                        txt_barra.Text = ""
                        txt_barra.Focus()
                        Exit Sub
                    End If

                End If
            Else
                If Not Globales.ConfigPOS.FacturarNegativo Then
                    FrmMensaje_SoloAceptar.Show($"El producto seleccionado no posee existencia en el almacen: {Me.Almacen.CodigoAlmacen}, por favor verifique", "Información de sistema")
                    FormActivo = Me
                    txt_barra.Text = ""
                    txt_barra.Focus()
                    Exit Sub
                End If

            End If
        End If


        ' Cantidad defaults to 1 for articles sold by unit. Weighed articles replace it with Peso
        ' below.
        Dim Cantidad As Decimal = 1
        Dim PrecioNeto As Decimal = 0
        Dim PrecioConIva As Decimal = 0
        Dim Montodescuento As Decimal = 0
        Dim Exento As Decimal = 0
        Dim MontoImpuesto As Decimal = 0
        Dim TotalPreNeto As Decimal = 0
        Dim PorcDescuento As Decimal = 0

        Dim PrecioUsd As Decimal = 0
        Dim PrecioUnt_USD As Decimal = 0
        Dim MontoImpuestoUsd As Decimal = 0

        Dim DescuentoUsd As Decimal = 0

        ' The tax code and percentage are taken once and copied onto the line. porcImp drives all
        ' the with-tax and without-tax conversions below.
        Dim tipoimpuesto As String = DatosArticulos.Tables(0).Rows(0).Item("Impuesto")
        Dim porcImp As Decimal = DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto")

        PorcDescuento = 0

        DescuentoUsd = CDec(FormatNumber(0, 2))   ' MontoDescuento / Peso (N)  y este Peso sera el UsD normalmente si vendemos en UsD
        Montodescuento = CDec(FormatNumber(0, 2))

        'Sumar la nota
        SumaNotaDebito()

        'verificar si pesable
        If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
            Cantidad = 1
        Else
            ' A weighed article reaching this point without MontoPeso set is not added. Control
            ' jumps to Finalizar, which only cleans up and re-totals.
            If MontoPeso = True Then
                MontoPeso = False
                Cantidad = Peso
            Else
                Peso = 0
                MontoPeso = False
                txt_barra.Text = ""
                txt_barra.Focus()
                GoTo Finalizar
            End If
        End If

        ' Fixed-price articles start from the local Precio. Example: Precio 100, porcImp 16 and
        ' TasaUsd 40 give PrecioNeto 116 and PrecioUnt_USD 2.9.
        If CBool(DatosArticulos.Tables(0).Rows(0).Item("PrecioFijo")) Then
            PrecioConIva = CDec(DatosArticulos.Tables(0).Rows(0).Item("Precio"))   'Precio
            PrecioUsd = CDec(FormatNumber(PrecioConIva / Globales.ConfigPOS.TasaCambio.TasaUsd, 2))

            PrecioNeto = PrecioConIva + (PrecioConIva * (porcImp / 100))
            PrecioUnt_USD = (PrecioConIva + (PrecioConIva * (porcImp / 100))) / Globales.ConfigPOS.TasaCambio.TasaUsd

            If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                ' Non-weighed articles apply the Globales.IsRedondearMonto adjustment to the local
                ' with-tax price: cut to 2 decimals by Picardecimales, then raised by 0.01.
                ' Weighed articles apply the same adjustment to the USD with-tax price instead.
                If Globales.IsRedondearMonto(PrecioNeto) Then
                    PrecioNeto = Globales.Picardecimales(PrecioNeto, 2)
                    PrecioNeto = PrecioNeto + 0.01D
                End If
            Else

                If Globales.IsRedondearMonto(PrecioUnt_USD) Then
                    PrecioUnt_USD = Globales.Picardecimales(PrecioUnt_USD, 2)
                    PrecioUnt_USD = PrecioUnt_USD + 0.01D
                End If
            End If

            PrecioUnt_USD = Globales.Picardecimales(PrecioUnt_USD, 2)
            ' PrecioUsd is recovered from the with-tax USD price. In the example, 2.9 / 1.16 gives
            ' 2.5.
            PrecioUsd = PrecioUnt_USD / (1 + (porcImp / 100))

            If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then
                ' Non-weighed: PrecioConIva becomes the local price without tax, so 116 / 1.16
                ' gives 100. Weighed: the local with-tax price is rebuilt from the rounded USD
                ' price, and PrecioConIva keeps the stored Precio.
                PrecioConIva = PrecioNeto / (1 + (porcImp / 100))
            Else
                PrecioNeto = PrecioUnt_USD * Globales.ConfigPOS.TasaCambio.TasaUsd
                PrecioConIva = DatosArticulos.Tables(0).Rows(0).Item("Precio")
            End If
        Else
            ' Prices that are not fixed are driven by PrecioUsd. Example: 2.5 with 16% tax gives
            ' PrecioUnt_USD 2.9, and at TasaUsd 40 that gives PrecioNeto 116, PrecioUsd 2.5 and
            ' PrecioConIva 100.
            PrecioUsd = DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd")
            PrecioConIva = CDec(FormatNumber(DatosArticulos.Tables(0).Rows(0).Item("PrecioUsd") * Globales.ConfigPOS.TasaCambio.TasaUsd, 2))
            PrecioUnt_USD = PrecioUsd + (PrecioUsd * (porcImp / 100))

            If UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO" Then

            Else

                ' Only weighed articles get the rounding adjustment and the cut to 2 decimals on
                ' the USD with-tax price in this branch.
                If Globales.IsRedondearMonto(PrecioUnt_USD) Then
                    PrecioUnt_USD = Globales.Picardecimales(PrecioUnt_USD, 2)
                    PrecioUnt_USD = PrecioUnt_USD + 0.01D
                End If

                PrecioUnt_USD = Globales.Picardecimales(PrecioUnt_USD, 2)

            End If

            PrecioNeto = PrecioUnt_USD * Globales.ConfigPOS.TasaCambio.TasaUsd
            PrecioUsd = PrecioUnt_USD / (1 + (porcImp / 100))
            PrecioConIva = PrecioUsd * Globales.ConfigPOS.TasaCambio.TasaUsd

        End If


        ' An automatic discount applies only when no promotion is flagged. Example: PrecioUsd 2.5
        ' at 10% gives DescuentoUsd 0.25 and, at TasaUsd 40, Montodescuento 10.00 per unit.
        If DatosArticulos.Tables(0).Rows(0).Item("PorcDescAuto") > 0 AndAlso Globales.GTienePromocion = "" Then
            PorcDescuento = DatosArticulos.Tables(0).Rows(0).Item("PorcDescAuto")
            DescuentoUsd = CDec(FormatNumber((PrecioUsd * (CDec(DatosArticulos.Tables(0).Rows(0).Item("PorcDescAuto")) / 100)), 2))   ' MontoDescuento / Peso (N)  y este Peso sera el UsD normalmente si vendemos en UsD
            Montodescuento = CDec(FormatNumber(DescuentoUsd * Globales.ConfigPOS.TasaCambio.TasaUsd, 2))
            ' The discount is added to the running discount shown on the form. The currency symbol
            ' is stripped first so that the text parses as a decimal.
            Txt_Descuento.Text = CDec(RemCurSymbol(Txt_Descuento.Text)) + Montodescuento
        End If

        ' Untaxed articles accumulate Exento, and taxed articles accumulate MontoImpuesto.
        ' Example: (2.5 − 0.25) × 1 × factor 1 × 16% gives 0.36 USD, which is 14.40 at rate 40.
        If DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") = 0 Then
            TotalPreNeto = PrecioUsd * Cantidad * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") 'TotalNetoSinIVA
            Exento = CDec(FormatNumber(TotalPreNeto * Globales.ConfigPOS.TasaCambio.TasaUsd, 2))
        Else
            MontoImpuestoUsd = ((PrecioUsd * Cantidad - DescuentoUsd * Cantidad) * DatosArticulos.Tables(0).Rows(0).Item("FactorUM") * (DatosArticulos.Tables(0).Rows(0).Item("PorcImpuesto") / 100))
            MontoImpuesto = CDec(FormatNumber(MontoImpuestoUsd * Globales.ConfigPOS.TasaCambio.TasaUsd, 2))
        End If



        ' VerificaAgregarNuevaLinea decides between a new row (True) and merging into an existing
        ' line (False). It also receives the serial and IMEI flags, which end up on the new row.
        If VerificaAgregarNuevaLinea(DatosArticulos, SerialVerificado, IMEIVerificado, Me.Almacen.CodigoAlmacen,
                                     "", DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio"), UndMed) Then
            ' FormaLibre printers cap the number of lines. When the cap is reached, the article is
            ' refused and the method returns before the cleanup steps.
            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosNotaDebito.Tables("LINE").Rows.Count >= Globales.ConfigPOS.CantidadArticulosFormaLibre Then
                FrmMensaje_SoloAceptar.Show("Ha alcanzado el limite de artículos para el modelo de impresora actual", "Información de sistema")
                Exit Sub
            End If

            Dim Fila As DataRow = DatosNotaDebito.Tables("LINE").NewRow

            Fila.Item("NumNota") = Lbl_NumNotaDebito.Text
            ' This number is provisional, since the Renumerar step rewrites every NumLineas in
            ' table order.
            Fila.Item("NumLineas") = If(IndiceAReincertar = -1, (DatosNotaDebito.Tables("LINE").Rows.Count + 1), IndiceAReincertar + 1)
            Fila.Item("NumLineaDocBase") = -1
            Fila.Item("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo")
            Fila.Item("CodBarra") = DatosArticulos.Tables(0).Rows(0).Item("CodBarra")
            Fila.Item("Descripcion") = DatosArticulos.Tables(0).Rows(0).Item("NomArticulo")
            Fila.Item("CodigoAlmacen") = Me.Almacen.CodigoAlmacen
            Fila.Item("Cantidad") = Cantidad
            Fila.Item("ArtUMVenta") = DatosArticulos.Tables(0).Rows(0).Item("UMVenta")
            Fila.Item("ArtFactorUM") = DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
            Fila.Item("TotalCantidadXUndMed") = Cantidad * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
            Fila.Item("CodigoListaPrecio") = DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio")
            ' The columns without the _UM suffix are per sale unit, and the _UM columns are per
            ' base unit. Example: FactorUM 12 and PrecioConIva 100 give Precio 1200 and Precio_UM
            ' 100, and one unit sold gives TotalCantidadXUndMed 12.
            Fila.Item("Precio") = PrecioConIva * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
            Fila.Item("Precio_UM") = PrecioConIva
            Fila.Item("PrecioUnt") = PrecioNeto * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
            Fila.Item("PrecioUnt_UM") = PrecioNeto
            Fila.Item("TotalLinea") = (PrecioConIva * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")) * Cantidad
            Fila.Item("PorcDescuento") = PorcDescuento
            ' The discount scales with both quantity and factor, so TotalLineaDespDesc is the line
            ' total minus the full line discount.
            Fila.Item("MontoDescuento") = (Montodescuento * Cantidad * DatosArticulos.Tables(0).Rows(0).Item("FactorUM"))
            Fila.Item("TotalLineaDespDesc") = Fila.Item("TotalLinea") - Fila.Item("MontoDescuento")
            Fila.Item("PorcDescFidel") = 0
            Fila.Item("MontoDescuentoFidel") = 0
            Fila.Item("TotalLineaDespDescFidel") = Fila.Item("TotalLineaDespDesc") - Fila.Item("MontoDescuentoFidel")
            Fila.Item("CodImpuesto") = tipoimpuesto
            Fila.Item("PorcImpuesto") = porcImp
            Fila.Item("MontoImpuesto") = MontoImpuesto
            Fila.Item("Exento") = Exento
            Fila.Item("PrecioUSD") = (PrecioUsd * DatosArticulos.Tables(0).Rows(0).Item("FactorUM"))
            Fila.Item("PrecioUntUSD") = PrecioUnt_USD * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")
            Fila.Item("PrecioUsd_UM") = PrecioUsd
            Fila.Item("PrecioUntUSD_UM") = PrecioUnt_USD
            Fila.Item("TotalLineaUSD") = (PrecioUsd * DatosArticulos.Tables(0).Rows(0).Item("FactorUM")) * Cantidad
            Fila.Item("MontoDescuentoUSD") = (DescuentoUsd * Cantidad * DatosArticulos.Tables(0).Rows(0).Item("FactorUM"))
            Fila.Item("TotalLineaDespDescUsd") = Fila.Item("TotalLineaUSD") - Fila.Item("MontoDescuentoUSD")
            Fila.Item("MontoDescuentoFidelUsd") = 0
            Fila.Item("TotalLineaDespDescFidelUsd") = Fila.Item("TotalLineaDespDescUsd") - Fila.Item("MontoDescuentoFidelUsd")
            Fila.Item("MontoImpuestoUSD") = MontoImpuestoUsd
            Fila.Item("ExentoUSD") = Exento / Globales.ConfigPOS.TasaCambio.TasaUsd
            ' Weighed lines never carry a serial or IMEI. Supplied serials are stored only when
            ' BuscarArtPorSerial is on.
            Fila.Item("ArtSerializado") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", SerialVerificado, False)
            Fila.Item("ArtIMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", IMEIVerificado, False)
            Fila.Item("ArtMedible") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", False, True)
            Fila.Item("ArtPorLotes") = DatosArticulos.Tables(0).Rows(0).Item("Perecedero")
            Fila.Item("Serial") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", If(Globales.ConfigPOS.Interfaces.BuscarArtPorSerial, SerialSuministrado, ""), "")
            Fila.Item("IMEI") = If(UCase(DatosArticulos.Tables(0).Rows(0).Item("Pesable")) = "NO", If(Globales.ConfigPOS.Interfaces.BuscarArtPorSerial, IMEISuministrado, ""), "")
            Fila.Item("TienePromocion") = ""
            Fila.Item("CodPromocion") = ""
            Fila.Item("ModPromocion") = 0
            Fila.Item("PorcDescPro") = 0
            Fila.Item("CantidadLlevar") = 1
            Fila.Item("CantidadPagar") = 1
            Fila.Item("CantidadMaximaExistencia") = -1
            Fila.Item("CodCombo") = ""
            Fila.Item("CodListaArtAlt") = ""
            Fila.Item("CodVendedorPOS") = CodigoVendedorPOS
            Fila.Item("CostoBs") = 0
            Fila.Item("CostoUsd") = 0
            Fila.Item("ArtVolumen") = 0
            Fila.Item("ArtPeso") = 0
            Fila.Item("ArtCapacidad") = 0
            Fila.Item("AutorizaDesc") = ""
            Fila.Item("AutorizaCambioPrecio") = ""
            Fila.Item("AplicoDescuentoEspecial") = False
            Fila.Item("PorcDescFormPago") = 0
            Fila.Item("MontoDescuentoFormPago") = 0
            Fila.Item("MontoDescuentoFormPagoUsd") = 0
            Fila.Item("TotalDespDescuentos") = Fila.Item("TotalLineaDespDescFidel") - Fila.Item("MontoDescuentoFormPago")
            Fila.Item("TotalDespDescuentosUsd") = Fila.Item("TotalLineaDespDescFidelUsd") - Fila.Item("MontoDescuentoFormPagoUsd")
            ' Articles that are not inventoried are marked as services and as subject to ISLR.
            ' Inventoried articles are neither.
            Fila.Item("ArtServicio") = If(CBool(DatosArticulos.Tables(0).Rows(0).Item("ArtInv")), False, True)
            Fila.Item("AplicaISLR") = If(CBool(DatosArticulos.Tables(0).Rows(0).Item("ArtInv")), False, True)
            Fila.Item("CodRetISLR") = ""
            Fila.Item("AplicaRRMM") = DatosArticulos.Tables(0).Rows(0).Item("AplicaRRMM")
            Fila.Item("CodRetRRMM") = ""
            Fila.Item("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
            Fila.Item("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
            Fila.Item("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
            Fila.Item("Ubicacion") = ""
            ' A location is required only for goods, and only when the form's warehouse has
            ' locations active.
            Fila.Item("RequiereUbicacion") = Not CBool(Fila.Item("ArtServicio")) AndAlso Me.Almacen.UbicacionesActivas

            '08/10/2023
            If IndiceAReincertar = -1 Then
                ' Appending puts the row at the end of the table. The InsertAt branch puts the row
                ' back at the caller's position.
                DatosNotaDebito.Tables("LINE").Rows.Add(Fila)
            Else
                DatosNotaDebito.Tables("LINE").Rows.InsertAt(Fila, IndiceAReincertar)
            End If

            SumaNotaDebito()

            ' The grid index is later used for highlighting. For an append it is taken as the
            ' grid's last row.
            indice = If(IndiceAReincertar = -1, grd_articulos.Rows.Count - 1, IndiceAReincertar)
            UltimoIndiceGrdAgregadoModificado = indice

            '18/11/2023
            RFID = True

        Else
            'Sumar cantidades del articulo ya insertado
            Dim Lineas() As DataRow = DatosNotaDebito.Tables("LINE").Select(String.Format("CodArticulo = '{0}' And CodigoAlmacen = '{1}' and CodCombo = '{2}' and CodigoListaPrecio = '{3}' and ArtUMVenta = '{4}' ",
                                                                                    DatosArticulos.Tables(0).Rows(0).Item("CodArticulo"),
                                                                                    Me.Almacen.CodigoAlmacen,
                                                                                    Globales.GCodigoCombo,
                                                                                    DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio"),
                                                                                    UndMed
                                                                                    ))

            ' The grid is searched with the same five keys as the table filter, so that the
            ' matching grid row can be found and highlighted.
            If Lineas.Length > 0 Then
                Dim row = From grdrow As DataGridViewRow In grd_articulos.Rows.OfType(Of DataGridViewRow)()
                          Where grdrow.Cells("CodArticulo").Value = Lineas.First().Item("CodArticulo") AndAlso
                               grdrow.Cells("CodigoAlmacen").Value = Me.Almacen.CodigoAlmacen AndAlso
                               grdrow.Cells("CodCombo").Value = Globales.GCodigoCombo AndAlso
                               grdrow.Cells("CodigoListaPrecio").Value = DatosArticulos.Tables(0).Rows(0).Item("CodigoListaPrecio") AndAlso
                               grdrow.Cells("ArtUMVenta").Value = UndMed
                          Select grdrow
                Dim grdrowArray = row.ToArray
                ' The first matching grid row is the one tracked as last modified.
                Dim rw = grdrowArray.First
                indice = grd_articulos.Rows.IndexOf(rw)
                UltimoIndiceGrdAgregadoModificado = indice
                If Lineas.First().Item("CodArticulo") = DatosArticulos.Tables(0).Rows(0).Item("CodArticulo") Then

                    Dim totalLinea As Decimal = 0
                    Dim totalnetoLinea As Decimal = 0
                    Dim cantidadlinea As Decimal = 0
                    Dim totalPreCantidadLinea As Decimal = 0

                    ' Merging adds to the stored totals. Example: an existing line with Cantidad
                    ' 2, TotalLinea 200 and factor 1, plus one more at PrecioConIva 100, gives
                    ' Cantidad 3 and TotalLinea 300.
                    totalLinea = PrecioConIva * Cantidad
                    totalnetoLinea = PrecioUsd * Cantidad
                    cantidadlinea = DirectCast(Lineas.First()("Cantidad"), Object) + Cantidad
                    totalPreCantidadLinea = cantidadlinea * Lineas.First().Item("ArtFactorUM")

                    Lineas.First()("Cantidad") = cantidadlinea
                    If Globales.GPorcDescPro > 0 Then
                        ' The line's discount percentage is replaced only when a promotion
                        ' percentage is set. Otherwise the stored PorcDescuento stays.
                        Lineas.First()("PorcDescuento") = PorcDescuento
                    End If

                    Lineas.First()("TotalLinea") += totalLinea * Lineas.First().Item("ArtFactorUM")  ''NetoLinea
                    ' Discounts are recalculated from the unit discount times the total units
                    ' rather than accumulated. In the example, 10 × 3 gives 30.
                    Lineas.First()("MontoDescuento") = (Montodescuento * totalPreCantidadLinea)

                    Lineas.First()("TotalLineaUSD") += totalnetoLinea * Lineas.First().Item("ArtFactorUM")
                    Lineas.First()("MontoDescuentoUSD") = (DescuentoUsd * totalPreCantidadLinea)

                    Lineas.First()("ModPromocion") = Convert.ToInt32(CDec(Globales.GModPromocion))
                    Lineas.First()("TotalCantidadXUndMed") = Lineas.First().Item("Cantidad") * Lineas.First().Item("ArtFactorUM")
                    If porcImp = 0 Then
                        ' Exempt lines accumulate Exento and zero their tax. Taxed lines recompute
                        ' tax on the whole discounted total, so (300 − 30) × 16% gives 43.20.
                        Lineas.First().Item("Exento") += Exento
                        Lineas.First().Item("MontoImpuesto") = 0

                        Lineas.First()("MontoImpuestoUSD") = 0
                    Else
                        Lineas.First().Item("Exento") = 0
                        Lineas.First().Item("MontoImpuesto") = ((Lineas.First().Item("TotalLinea") - Lineas.First().Item("MontoDescuento")) * (Lineas.First().Item("PorcImpuesto") / 100))
                        Lineas.First()("MontoImpuestoUSD") = ((Lineas.First().Item("TotalLineaUSD") - Lineas.First().Item("MontoDescuentoUSD")) * (Lineas.First().Item("PorcImpuesto") / 100))

                    End If
                    Lineas.First().Item("TotalLineaDespDesc") = Lineas.First().Item("TotalLinea") - Lineas.First().Item("MontoDescuento")
                    Lineas.First()("TotalLineaDespDescUsd") = Lineas.First().Item("TotalLineaUSD") - Lineas.First()("MontoDescuentoUSD")
                    ' Merged lines take the customer's loyalty percentage plus the additional
                    ' loyalty percentage. This one line's cascade then runs loyalty first and
                    ' payment-method discount second.
                    Lineas.First().Item("PorcDescFidel") = PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion
                    Lineas.First().Item("MontoDescuentoFidel") = Lineas.First().Item("TotalLineaDespDesc") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)
                    Lineas.First()("MontoDescuentoFidelUsd") = Lineas.First().Item("TotalLineaDespDescUsd") * ((PorcDescFidelizacionCliente + PorcDescAdicionalFidelizacion) / 100)


                    Lineas.First().Item("TotalLineaDespDescFidel") = Lineas.First().Item("TotalLineaDespDesc") - Lineas.First().Item("MontoDescuentoFidel")
                    Lineas.First()("TotalLineaDespDescFidelUsd") = Lineas.First()("TotalLineaDespDescUsd") - Lineas.First()("MontoDescuentoFidelUsd")

                    ' The payment-method discount is recomputed with the line's stored
                    ' PorcDescFormPago against the new total after discount.
                    Lineas.First().Item("MontoDescuentoFormPago") = Lineas.First().Item("TotalLineaDespDesc") * (Lineas.First().Item("PorcDescFormPago") / 100)
                    Lineas.First()("MontoDescuentoFormPagoUsd") = Lineas.First()("TotalLineaDespDescUsd") * (Lineas.First().Item("PorcDescFormPago") / 100)

                    Lineas.First().Item("TotalDespDescuentos") = (Lineas.First().Item("TotalLineaDespDescFidel") - Lineas.First().Item("MontoDescuentoFormPago"))
                    Lineas.First()("TotalDespDescuentosUsd") = (Lineas.First()("TotalLineaDespDescFidelUsd") - Lineas.First()("MontoDescuentoFormPagoUsd"))

                    SumaNotaDebito()
                End If

                ' RFID is set whenever a matching line exists, even if the article-code comparison
                ' above skipped the recalculation.
                RFID = True
            End If
        End If
' Shared end for normal additions and for the weighed-without-weight case. It resets the weight
' state and removes the grid's description selection.
Finalizar:
        Peso = 0
        MontoPeso = False
        SumaNotaDebito()
        txt_barra.Text = ""
        txt_barra.Focus()

        For n As Integer = 0 To grd_articulos.RowCount - 1
            If grd_articulos.Rows(n).Cells("Descripcion").Selected Then
                grd_articulos.Rows(n).Cells("Descripcion").Selected = False
            End If
        Next

' Also reached directly after an out-of-stock message.
Renumerar:
        Try

            Dim numlin As Integer = 0
            For j As Integer = 0 To DatosNotaDebito.Tables("LINE").Rows.Count - 1
                ' Rows marked Deleted are skipped, because reading their fields throws. The
                ' surviving rows are numbered 1, 2, 3… in table order, and any exception in the
                ' loop is swallowed.
                If DatosNotaDebito.Tables("LINE").Rows(j).RowState <> DataRowState.Deleted Then
                    numlin += 1
                    DatosNotaDebito.Tables("LINE").Rows(j).Item("NumLineas") = numlin
                End If
            Next

        Catch ex As Exception

        End Try

        UltimoIndiceGrdAgregadoModificado = indice

        ' indice stays at -1 when no line was added or merged, and that value is what gets passed
        ' for highlighting.
        PintarCeldasEspeciales(indice)


        Globales.GArtVerificado = False

        ' AcceptChanges runs after renumbering, so rows pending deletion are removed only once the
        ' numbering has skipped them.
        DatosNotaDebito.AcceptChanges()

        SumaNotaDebito()

        ' After the line is added, reaching the FormaLibre cap gives only a balloon warning. The
        ' next scan is the one that gets refused.
        If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And DatosNotaDebito.Tables("LINE").Rows.Count >= Globales.ConfigPOS.CantidadArticulosFormaLibre Then
            LLamarGlobo(Me, "Ha alcanzado el limite de artículos para el modelo de impresora actual", "1", Me, False)
        End If
        txt_barra.Focus()
        ' The focus timer restarts on every path that reaches this point, so the barcode box
        ' regains focus for the next scan.
        TimerFocoAutomaticoCodBarra.Enabled = True
        TimerFocoAutomaticoCodBarra.Start()
    End Sub

End Class
