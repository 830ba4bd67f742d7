' Fills the cash-count screen of this form from the DataSet DataMontos, copying amounts and
' transaction counts into text boxes and link labels and then handing off to SumaArqueoTeorico.
' The data comes from up to eight named tables. A single summary row in Montos drives most
' payment-method boxes, and Vueltos adds change, surplus and donation figures. Egresos is summed
' in two groups by type code, while Boveda, Anticipos and Reintegros fill their own boxes.
' FondoDeCaja adds the opening float to the cash boxes and computes differences, and Contadores
' supplies the counts shown in parentheses. DataMontos must be loaded before this runs, and any
' exception stops the fill at the point where it happened.
Imports KLK_ComponentesVisuales

Partial Public Class Frm_ArqueoCaja_X
    Inherits Form

    ''' <summary>
    ''' Reads only row 0 of Montos, Vueltos, Boveda, Anticipos, FondoDeCaja, Reintegros and
    ''' Contadores, so extra rows in those tables are ignored. Egresos is processed as a whole
    ''' table. Many amounts are written to a box and to its "1" twin with the same value.
    ''' </summary>
    Private Sub CargarMontosparaArqueo()
        Try
            ' TotalEgresos and NumEgresos collect outflows whose type code is not '04', and
            ' MontoEgresos and NumEgresosRT collect those with code '04'. They start at zero so
            ' the boxes show 0.00 and the labels (0) when a group has no rows.
            Dim TotalEgresos As Decimal = 0
            Dim MontoEgresos As Decimal = 0
            Dim NumEgresos As Integer = 0
            Dim NumEgresosRT As Integer = 0
            ' Only a DataSet with no tables takes the Else branch. Each table is then fetched by
            ' name, so a DataSet that has tables but lacks one of the names used below raises an
            ' exception that ends in the Catch.
            If DataMontos.Tables.Count > 0 Then
                ' When the Montos summary has no row, the payment boxes keep whatever they already
                ' showed. The Vueltos and IGTF boxes are skipped too, because they sit inside this
                ' block.
                If DataMontos.Tables("Montos").Rows.Count > 0 Then
                    ' FormatNumber with 2 rounds to two decimals and applies the current culture's
                    ' grouping. For example, 1234.567 becomes "1,234.57" under a culture with
                    ' comma grouping and a point decimal.
                    Txt_CobradoFacturasContado.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoFacturaContado"), 2)
                    ' At this point Txt_Efectivo holds only sales cash. The FondoDeCaja block
                    ' later parses this text back with CDec and adds the opening float, so the box
                    ' must hold a number string the current culture can read.
                    Txt_Efectivo.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoEfectivo"), 2)
                    Txt_TarjDebito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTarjetadebito"), 2)
                    ' Tarjeta Credito
                    Txt_TarjCredito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTarjetacredito"), 2)
                    Txt_TransferenciaUSD.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransDolares"), 2)
                    Txt_Dolares.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoDolares"), 2)
                    Txt_TarjetaUSD.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTarjetaOM"), 2)
                    ' Euros
                    Txt_transEUROS.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransEUROS"), 2)
                    ' Euros
                    Txt_Euros.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoEUROS"), 2)
                    ' Pesos
                    Txt_transPESOS.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransPESOS"), 2)
                    ' Pesos
                    Txt_Pesos.Text = DataMontos.Tables("Montos").Rows(0).Item("MontoPESOS")
                    ' Transferencia
                    Txt_Transferencia.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransferencia"), 2)
                    ' Pago Nota de Credito
                    If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
                        ' The ManejaSaldoAfavor flag picks the column that feeds both credit-note
                        ' payment boxes: MontoPagoAnticipoCliente when True, MontoPagoNotaCredito
                        ' otherwise. The same flag picks TotalPagoAnticipoCliente or
                        ' TotalPagoNotaCredito for lnk_pcnc further down, so the amount and its
                        ' count come from matching columns.
                        Txt_PagoNotaCred.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoAnticipoCliente"), 2)
                        Txt_PagoNotaCred1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoAnticipoCliente"), 2)
                    Else
                        Txt_PagoNotaCred.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoNotaCredito"), 2)
                        Txt_PagoNotaCred1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoNotaCredito"), 2)
                    End If
                    ' Punto de Venta
                    Txt_Merchant.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoMerchant"), 2)
                    ' Transferencia Megasoft
                    Txt_Megasoft.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoTransferenciaMerchant"), 2)
                    ' Pago Movil
                    Txt_PagoMovil.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoMovil"), 2)
                    ' Biopago
                    Txt_BioPago.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoBioPago"), 2)
                    ' Cashea
                    Txt_Cashea.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoCashea"), 2)
                    ' Gift card, other withholdings, wallet, coupon, loyalty points, corporate
                    ' benefit, e-commerce and other payment forms each fill a box and its "1" twin
                    ' with the same rounded value.
                    Txt_GiftCard.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoGiftCard"), 2)
                    Txt_GiftCard1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoGiftCard"), 2)
                    ' Retenciones
                    Txt_OtrasRetenciones.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoOtrasRetenciones"), 2)
                    Txt_OtrasRetenciones1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoOtrasRetenciones"), 2)
                    Txt_Wallet.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoWallet"), 2)
                    Txt_Wallet1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoWallet"), 2)
                    ' Cupon
                    Txt_Cupon.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoCupon"), 2)
                    Txt_Cupon1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoCupon"), 2)
                    ' Pago Ptos Fidelidad
                    Txt_PagoPtosFidelidad.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoPtosFidelidad"), 2)
                    Txt_PagoPtosFidelidad1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoPtosFidelidad"), 2)
                    ' Beneficios Ctasxcob
                    Txt_BeneficioCorporativo.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoBeneficioCorp"), 2)
                    Txt_BeneficioCorporativo1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoBeneficioCorp"), 2)
                    ' Pago Ecommerce
                    Txt_PagosEcommerce.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoEcommerce"), 2)
                    Txt_PagosEcommerce1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoPagoEcommerce"), 2)
                    ' Otras Formas de Pago
                    Txt_OtrasFormasPago.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoOtrasFormaPago"), 2)
                    Txt_OtrasFormasPago1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoOtrasFormaPago"), 2)

                    ' Otras_Monedas adds seven columns into one total for Txt_OM: cash and
                    ' transfer amounts in dollars, euros and pesos, plus TarjetaOMUsd. The Object
                    ' values are added by late binding, so values 10, 5, 0, 2, 0, 1 and 0 give 18,
                    ' shown as "18.00".
                    Dim Otras_Monedas As Decimal
                    Otras_Monedas = DataMontos.Tables("Montos").Rows(0).Item("MontoDolaresE") + DataMontos.Tables("Montos").Rows(0).Item("MontoDolaresT") + _
                                    DataMontos.Tables("Montos").Rows(0).Item("TarjetaOMUsd") + DataMontos.Tables("Montos").Rows(0).Item("MontoEurosE") + _
                                    DataMontos.Tables("Montos").Rows(0).Item("MontoEurosT") + _
                                    DataMontos.Tables("Montos").Rows(0).Item("MontoPesosE") + DataMontos.Tables("Montos").Rows(0).Item("MontoPesosT")
                    Txt_OM.Text = FormatNumber(Otras_Monedas, 2)
                    ' Nota de Credito
                    If IsDBNull(DataMontos.Tables("Montos").Rows(0).Item("MontoNotadecredito")) = True Then
                        Txt_NotaCredito.Text = FormatNumber(0, 2)
                        txt_nc1.Text = FormatNumber(0, 2)
                    Else
                        Txt_NotaCredito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoNotadecredito"), 2)
                        txt_nc1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoNotadecredito"), 2)
                    End If
                    ' Facturas Credito
                    If IsDBNull(DataMontos.Tables("Montos").Rows(0).Item("MontoFacturaCredito")) = True Then
                        Txt_FactCredito.Text = FormatNumber(0, 2)
                        txt_fc1.Text = FormatNumber(0, 2)
                    Else
                        Txt_FactCredito.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoFacturaCredito"), 2)
                        txt_fc1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoFacturaCredito"), 2)
                    End If
                    ' Retenciones
                    If IsDBNull(DataMontos.Tables("Montos").Rows(0).Item("MontoRetenido")) = True Then
                        Txt_Retenciones.Text = FormatNumber(0, 2)
                        txt_ret1.Text = FormatNumber(0, 2)
                    Else
                        Txt_Retenciones.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoRetenido"), 2)
                        txt_ret1.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("MontoRetenido"), 2)
                    End If
                    ' Impuesto a Grandes Transacciones (IGTF)
                    Txt_IGTF.Text = FormatNumber(DataMontos.Tables("Montos").Rows(0).Item("IGTF"), 2)
                    ' Vuelto en Efectivo
                    If DataMontos.Tables("Vueltos").Rows.Count > 0 Then
                        Txt_VueltoEfectivo.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoEfectivo"), 2).ToString
                        Txt_VueltoEfectivoUSD.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoUSD"), 2).ToString
                        Txt_VueltoEfectivoEUR.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoEUR"), 2).ToString
                        Txt_VueltoEfectivoCOP.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoCOP"), 2).ToString
                        Txt_VueltoPagoMovil.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoPagoMovil"), 2).ToString
                        Txt_VueltoMerchant.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoMerchant"), 2).ToString
                        Txt_VueltoTransferencia.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoTransferencia"), 2).ToString
                        Txt_VueltoTransferenciaOM.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoVueltoTransferenciaOM"), 2).ToString
                        ' Sobrante y Donaciones
                        Txt_Sobrante.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoSobrantes"), 2).ToString
                        Txt_Donaciones.Text = FormatNumber(DataMontos.Tables("Vueltos").Rows(0).Item("MontoDonaciones"), 2).ToString
                    End If
                    ' Txt_IGTF2 is the IGTF amount negated, parsed back from the already rounded
                    ' text. An IGTF of 12.345 shows as "12.35" in Txt_IGTF and as "-12.35" here.
                    ' CDec reads the text with the current culture, so it accepts the group
                    ' separators FormatNumber wrote. The result is assigned without FormatNumber,
                    ' so no group separators are added back.
                    Txt_IGTF2.Text = CDec(Txt_IGTF.Text) * -1
                End If

                ' Egresos is split by CodtipoEgreso. Rows with '04' go to the Txt_ReiPagoNC and
                ' lnk_ReiPagoNC group, and all others go to the general outflow group. For
                ' example, rows ('04', 50), ('01', 100) and ('02', 25) give MontoEgresos 50 with
                ' NumEgresosRT 1, and TotalEgresos 125 with NumEgresos 2.
                If DataMontos.Tables("Egresos").Rows.Count > 0 Then
                    ' Select only checks whether the group has any rows. The Sum and Count then
                    ' scan the table again with LINQ. Field(Of Decimal) throws if a Monto in the
                    ' group is DBNull, which ends the fill through the Catch.
                    Dim FilasEgresos As DataRow() = DataMontos.Tables("Egresos").Select("CodtipoEgreso = '04'")
                    If FilasEgresos.Length > 0 Then
                        MontoEgresos = Aggregate c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") = "04" Into Sum(c.Field(Of Decimal)("Monto"))
                        NumEgresosRT = (From c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") = "04").Count
                    End If
                    FilasEgresos = DataMontos.Tables("Egresos").Select("CodtipoEgreso <> '04'")
                    If FilasEgresos.Length > 0 Then
                        TotalEgresos = Aggregate c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") <> "04" Into Sum(c.Field(Of Decimal)("Monto"))
                        NumEgresos = (From c In DataMontos.Tables("Egresos") Where c.Field(Of String)("CodtipoEgreso") <> "04").Count
                    End If

                    Txt_Egresos.Text = FormatNumber(TotalEgresos, 2)
                    Txt_Egresos1.Text = FormatNumber(TotalEgresos, 2)
                    ' The '04' total is rounded to two decimals and stored in the form member
                    ' MontoReintegroDifNotaCredito, so it stays available after this method
                    ' returns. Txt_Egresos, Txt_Egresos1 and Txt_Egresos2 all show the same
                    ' non-'04' total.
                    Txt_ReiPagoNC.Text = FormatNumber(MontoEgresos, 2).ToString
                    MontoReintegroDifNotaCredito = FormatNumber(MontoEgresos, 2)
                    Txt_Egresos2.Text = FormatNumber(TotalEgresos, 2)

                End If
                ' Boveda and Anticipos each use a single Monto cell, shown as 0.00 when it is
                ' DBNull.
                If DataMontos.Tables("Boveda").Rows.Count > 0 Then
                    If IsDBNull(DataMontos.Tables("Boveda").Rows(0).Item("Monto")) = True Then
                        Txt_PaseBoveda.Text = FormatNumber(0, 2)
                    Else
                        Txt_PaseBoveda.Text = FormatNumber(DataMontos.Tables("Boveda").Rows(0).Item("Monto"), 2)
                    End If
                End If
                If DataMontos.Tables("Anticipos").Rows.Count > 0 Then
                    If IsDBNull(DataMontos.Tables("Anticipos").Rows(0).Item("Monto")) = True Then
                        Txt_Anticipo.Text = FormatNumber(0, 2)
                        Txt_Anticipo1.Text = FormatNumber(0, 2)
                    Else
                        Txt_Anticipo.Text = FormatNumber(DataMontos.Tables("Anticipos").Rows(0).Item("Monto"), 2)
                        Txt_Anticipo1.Text = FormatNumber(DataMontos.Tables("Anticipos").Rows(0).Item("Monto"), 2)
                    End If
                    ' Txt_Anticipo2 is the difference of two text boxes, converted implicitly to
                    ' numbers. Both were just set from the same Monto, so it starts at 0.00 here.
                    Txt_Anticipo2.Text = FormatNumber(Txt_Anticipo1.Text - Txt_Anticipo.Text, 2)
                End If

                ' The opening float in FondoDeCaja is added, per currency, to the sales cash
                ' already in the boxes, so the expected cash covers both. This relies on the
                ' Montos block having written the sales cash first. If Montos had no row, the
                ' float is added to whatever the box already held.
                If DataMontos.Tables("FondoDeCaja").Rows.Count > 0 Then

                    ' Txt_MontoApertura takes the raw TotalMontoApertura value, with no rounding
                    ' or formatting.
                    Txt_MontoApertura.Text = DataMontos.Tables("FondoDeCaja").Rows(0).Item("TotalMontoApertura")
                    ' The float is rounded to two decimals before it is added to the parsed box
                    ' value. For example, "1,500.00" plus a MontoEfectivo of 200 gives "1,700.00".
                    ' Dollars and euros follow the same pattern.
                    Txt_Efectivo.Text = FormatNumber(CDec(Txt_Efectivo.Text) + FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoEfectivo"), 2), 2)

                    Txt_Dolares.Text = FormatNumber(CDec(Txt_Dolares.Text) + FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoUSD"), 2), 2)

                    Txt_Euros.Text = FormatNumber(CDec(Txt_Euros.Text) + FormatNumber(DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoEUR"), 2), 2)

                    Txt_Pesos.Text = CDec(Txt_Pesos.Text) + DataMontos.Tables("FondoDeCaja").Rows(0).Item("MontoCOP")

                    ' Each difference is the "1" box minus the expected amount. This method never
                    ' writes Txt_Efectivo1, Txt_Dolares1, Txt_Euros1 or Txt_Pesos1, so they keep
                    ' what the form already held. For example, "1,650.00" against an expected
                    ' "1,700.00" gives "-50.00". The strings are subtracted through implicit
                    ' numeric conversion.
                    Txt_Efectivo2.Text = FormatNumber(Txt_Efectivo1.Text - Txt_Efectivo.Text, 2)

                    Txt_Dolares2.Text = FormatNumber(Txt_Dolares1.Text - Txt_Dolares.Text, 2)

                    Txt_Euros2.Text = FormatNumber(Txt_Euros1.Text - Txt_Euros.Text, 2)

                    ' The pesos difference, like the pesos amounts, is not passed through
                    ' FormatNumber.
                    Txt_Pesos2.Text = Txt_Pesos1.Text - Txt_Pesos.Text

                End If

                ' The reintegro total fills three boxes with the same rounded value.
                If DataMontos.Tables("Reintegros").Rows.Count > 0 Then

                    Txt_Reintegros.Text = FormatNumber(DataMontos.Tables("Reintegros").Rows(0).Item("MontoTotalReintegros"), 2)
                    Txt_Reintegros1.Text = FormatNumber(DataMontos.Tables("Reintegros").Rows(0).Item("MontoTotalReintegros"), 2)
                    Txt_Reintegros2.Text = FormatNumber(DataMontos.Tables("Reintegros").Rows(0).Item("MontoTotalReintegros"), 2)
                End If
                ' Contadores holds transaction counts, each shown in parentheses on a link label.
                ' For example, a TotalTrans of 12 displays as "(12)".
                If DataMontos.Tables("Contadores").Rows.Count > 0 Then

                    Txt_facturas.Text = DataMontos.Tables("Contadores").Rows(0).Item("TotalTrans")
                    Txt_TotalFactCredito.Text = DataMontos.Tables("Contadores").Rows(0).Item("TotalFactCredito")
                    Txt_nc.Text = DataMontos.Tables("Contadores").Rows(0).Item("TotalNotas")
                    lnk_FactCont.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTrans") & ")"
                    lnk_FactCred.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalFactCredito") & ")"
                    lnk_nc.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalNotas") & ")"
                    lnk_retenciones.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalRet") & ")"
                    ' The cash count in each currency adds the sales count and the opening-float
                    ' count. For example, TotalEfectivo 8 and TotalFondoCajaEfectivo 1 show "(9)".
                    lnk_efectivo.Text = $"({DataMontos.Tables("Contadores").Rows(0).Item("TotalEfectivo") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaEfectivo")})"
                    lnk_tdeb.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTarjetaD") & ")"
                    lnk_tcred.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTarjetaC") & ")"
                    lnk_Dolares.Text = $"({DataMontos.Tables("Contadores").Rows(0).Item("TotalDOLARES") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaUSD")})"
                    lnk_transUSD.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTronsDOLARES") & ")"
                    lnk_tarjUSD.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTajetaOM") & ")"
                    lnk_Euro.Text = $"({DataMontos.Tables("Contadores").Rows(0).Item("TotalEUROS") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaEUR")})"
                    lnk_transEUROS.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTronsEUROS") & ")"
                    lnk_Pesos.Text = $"({DataMontos.Tables("Contadores").Rows(0).Item("TotalPESOS") + DataMontos.Tables("Contadores").Rows(0).Item("TotalFondoCajaCOP")})"
                    lnk_transPESOS.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTronsPESOS") & ")"
                    lnl_transf.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTransferencia") & ")"
                    If Globales.ConfigPOS.Modulos.ManejaSaldoAfavor = True Then
                        lnk_pcnc.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoAnticipoCliente") & ")"
                    Else
                        lnk_pcnc.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoNotaCredito") & ")"
                    End If

                    Lnk_Anticipo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalAnticipos") & ")"

                    Lnk_Cashea.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalCashea") & ")"
                    Lnk_GiftCard.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalGiftCard") & ")"
                    Lnk_Wallet.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalWallet") & ")"
                    Lnk_Cupon.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalCupon") & ")"
                    Lnk_PagoPtosFidelidad.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoPtosFidelidad") & ")"
                    Lnk_BeneficioCorporativo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalBeneficioCorp") & ")"
                    Lnk_PagosEcommerce.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoEcommerce") & ")"
                    Lnk_OtrasFormasPago.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalOtrasFormaPago") & ")"
                    ' These two outflow counts come from the Egresos pass above, not from
                    ' Contadores, so they show (0) when Egresos had no rows. They are only written
                    ' when Contadores has a row.
                    lnk_egresos.Text = "(" & NumEgresos & ")"
                    lnk_ReiPagoNC.Text = "(" & NumEgresosRT & ")"
                    Lnk_PaseaBoveda.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPaseaBoveda") & ")"
                    Lnk_VueltoEfectivo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivo") & ")"
                    Lnk_VueltoEfectivoUSD.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivoUSD") & ")"
                    Lnk_VueltoEfectivoEUR.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivoEUR") & ")"
                    Lnk_VueltoEfectivoCOP.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoEfectivoCOP") & ")"
                    Lnk_VueltoPagoM.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoPagoMovil") & ")"
                    Lnk_VueltoMerchant.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoMerchant") & ")"
                    Lnk_VueltoTranf.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoTransferencia") & ")"
                    Lnk_VueltoTransfOM.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalVueltoTransferenciaOM") & ")"
                    Lnk_Sobrante.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalSobrante") & ")"
                    Lnk_IGTF.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalIGTF") & ")"
                    lnk_merchant.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalMerchant") & ")"
                    lnk_megaSoft.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalTransferenciaMerchant") & ")"
                    lnk_pagoMovil.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalPagoMovil") & ")"
                    Lnk_BioPago.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalBioPago") & ")"
                    Lnk_Anticipo.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalAnticipos") & ")"

                    Lnk_Reintegros.Text = "(" & DataMontos.Tables("Contadores").Rows(0).Item("TotalReintegros") & ")"

                End If
                ' SumaArqueoTeorico is called at the end of both branches, after every box this
                ' method writes has its value. If an exception jumps to the Catch, it is not
                ' called.
                SumaArqueoTeorico()
            Else
                ' With no tables at all, the main amount boxes are set to 0.00 and the invoice and
                ' credit-note counters to 0 before SumaArqueoTeorico runs. Not every box written
                ' in the other branch is reset here.
                Txt_facturas.Text = 0
                Txt_nc.Text = 0
                Txt_Efectivo.Text = FormatNumber(0, 2)
                Txt_Dolares.Text = FormatNumber(0, 2)
                Txt_Euros.Text = FormatNumber(0, 2)
                Txt_Pesos.Text = FormatNumber(0, 2)
                Txt_TarjDebito.Text = FormatNumber(0, 2)
                ' Tarjeta Credito
                Txt_TarjCredito.Text = FormatNumber(0, 2)
                Txt_TarjetaUSD.Text = FormatNumber(0, 2)
                ' Transferencia
                Txt_Transferencia.Text = FormatNumber(0, 2)
                ' Transferencia
                Txt_TransferenciaUSD.Text = FormatNumber(0, 2)
                ' Transferencia
                Txt_transEUROS.Text = FormatNumber(0, 2)
                ' Transferencia
                Txt_transPESOS.Text = FormatNumber(0, 2)
                ' Punto de Venta
                Txt_Merchant.Text = FormatNumber(0, 2)
                ' Transferencia Megasoft
                Txt_Megasoft.Text = FormatNumber(0, 2)
                ' Pago Movil
                Txt_PagoMovil.Text = FormatNumber(0, 2)
                ' Biopago
                Txt_BioPago.Text = FormatNumber(0, 2)
                ' Cashea
                Txt_Cashea.Text = FormatNumber(0, 2)
                Txt_GiftCard.Text = FormatNumber(0, 2)
                Txt_Wallet.Text = FormatNumber(0, 2)
                Txt_PagoNotaCred.Text = FormatNumber(0, 2)
                Txt_NotaCredito.Text = FormatNumber(0, 2)
                Txt_FactCredito.Text = FormatNumber(0, 2)
                Txt_Retenciones.Text = FormatNumber(0, 2)
                Txt_VueltoEfectivo.Text = FormatNumber(0, 2)
                ' Sobrante y Donaciones
                Txt_Sobrante.Text = FormatNumber(0, 2)
                Txt_Donaciones.Text = FormatNumber(0, 2)
                Txt_Egresos.Text = FormatNumber(0, 2)
                SumaArqueoTeorico()
            End If
        Catch ex As Exception
            ' Any failure, such as a missing table or column or a value that can't be converted,
            ' is shown to the user with its message. Nothing is rethrown, and boxes filled before
            ' the failure keep their new values.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Informacion del Sistema")
        End Try
    End Sub

End Class
