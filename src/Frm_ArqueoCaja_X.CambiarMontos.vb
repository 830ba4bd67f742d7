' Fills the cash-count form's amount boxes from one closing summary row. CambiarMontos reads row 0
' of the "CIERRE" table in DataArqueo, passes each named column through CalculoMontosOM, and
' writes the result into the matching text box, formatted by FormatNumber to two decimals. Nothing
' is summed here: subtotals, closing total and surplus are read from their own columns, like every
' other amount. Only three boxes use other sources: the second IGTF box gets a fixed zero, the
' third IGTF box gets a negated column, and the credit-note refund box reads a form field.
' DataArqueo must already hold the table, a first row and every column named below, or the method
' throws partway through. In that case the earlier boxes keep their new text and the later ones
' keep their old text.
Imports System.Data.SqlClient
Imports EVSAZA.Funciones
Imports EVSAZA.ModuloTickets


Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

#Region "CAMBIAR MONTOS"
    ''' <summary>
    ''' COLOCAMOS TODOS LOS MONTOS A SU RESPECTIVA MONEDA
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CambiarMontos()
        '*************** EFECTIVO ***************
        Me.Txt_Efectivo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Efectivo")), 2) 'BsS.
        ' Columns come in groups of three: the base name, then the same name ending in 1 and 2.
        ' Each value goes to the box with the matching suffix, so a new payment type needs three
        ' columns in the row and three boxes here.
        Me.Txt_Efectivo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Efectivo1")), 2) 'USD
        ' FormatNumber rounds to two decimals and uses the current culture's separators. If
        ' CalculoMontosOM returns 1234.567, en-US shows 1,234.57 and a Spanish culture shows
        ' 1.234,57.
        Me.Txt_Efectivo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Efectivo2")), 2) 'EUR
        ' Dollars follow the same base/1/2 column pattern as cash. Each box shows only its own
        ' column, and no conversion is computed in this method.
        Me.Txt_Dolares.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Dolares")), 2) 'USD
        Me.Txt_Dolares1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Dolares1")), 2) 'BsS.
        Me.Txt_Dolares2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Dolares2")), 2) 'EUR
        Me.Txt_Euros.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Euros")), 2) 'EUR
        Me.Txt_Euros1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Euros1")), 2) 'BsS.
        Me.Txt_Euros2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Euros2")), 2) 'USD
        ' Pesos use the same three-column layout as the other cash blocks. Txt_Pesos1 and
        ' Txt_Pesos2 read Pesos1 and Pesos2 directly.
        Me.Txt_Pesos.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Pesos")), 2) 'COP
        Me.Txt_Pesos1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Pesos1")), 2) 'BsS.
        Me.Txt_Pesos2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Pesos2")), 2) 'EUR

        '*************** TARJETAS BANCARIAS ***************
        'TARJETAS DE DEBITO
        Me.Txt_TarjDebito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Debito")), 2) 'BsS
        ' Card totals are copied as stored. Nothing checks that the 1 and 2 columns agree with the
        ' base column, so any mismatch in the row appears on screen unchanged.
        Me.Txt_TarjDebito1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Debito1")), 2) 'USD
        Me.Txt_TarjDebito2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Debito2")), 2) 'EUR

        'TARJETAS DE CREDITO
        Me.Txt_TarjCredito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Credito")), 2) 'BsS.
        ' Each box depends only on its own column, so the order of these assignments does not
        ' change any value shown. It only decides which boxes are already filled if a later lookup
        ' throws.
        Me.Txt_TarjCredito1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Credito1")), 2) 'USD
        Me.Txt_TarjCredito2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Credito2")), 2) 'EUR

        'TARJETAS USD
        Me.Txt_TarjetaUSD.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TarjetaUSD")), 2) 'BsS.
        ' TarjetaUSD is a separate column set from Debito and Credito. Its three boxes are filled
        ' independently and are not combined with the card totals above.
        Me.Txt_TarjetaUSD1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TarjetaUSD1")), 2) 'USD
        Me.Txt_TarjetaUSD2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TarjetaUSD2")), 2) 'EUR

        'TRANSFERENCIAS
        Me.Txt_Transferencia.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Transferencia")), 2)
        ' These use the same suffix rule without currency labels: Transferencia1 feeds
        ' Txt_Transferencia1 and Transferencia2 feeds Txt_Transferencia2.
        Me.Txt_Transferencia1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Transferencia1")), 2)
        Me.Txt_Transferencia2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Transferencia2")), 2)

        'TRANSFERENCIAS USD
        Me.Txt_TransferenciaUSD.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TransferenciaUSD")), 2)
        ' TransferenciaUSD has its own three columns. It is shown beside the plain transfer boxes
        ' and is not added to them.
        Me.Txt_TransferenciaUSD1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TransferenciaUSD1")), 2)
        Me.Txt_TransferenciaUSD2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TransferenciaUSD2")), 2)

        'MERCHANT
        Me.Txt_Merchant.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalMerchant")), 2) 'BsS.
        ' Column names begin with "Total" while box names do not. Each lookup uses its literal
        ' string, so renaming a column in the source query means changing that string here.
        Me.Txt_Merchant1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalMerchant1")), 2) 'USD
        Me.Txt_Merchant2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalMerchant2")), 2) 'EUR

        'Megasoft
        Me.Txt_Megasoft.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalMegaSoft")), 2) 'BsS.
        ' Same triple pattern: TotalMegaSoft, TotalMegaSoft1 and TotalMegaSoft2 go to the three
        ' Megasoft boxes in order.
        Me.Txt_Megasoft1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalMegaSoft1")), 2) 'USD
        Me.Txt_Megasoft2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalMegaSoft2")), 2) 'EUR

        'Pago Movil
        Me.Txt_PagoMovil.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoMovil")), 2) 'BsS.
        ' The three mobile payment totals come from three separate columns, each shown without
        ' change beyond CalculoMontosOM and formatting.
        Me.Txt_PagoMovil1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoMovil1")), 2) 'USD
        Me.Txt_PagoMovil2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoMovil2")), 2)

        'Cashea
        Me.Txt_Cashea.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalCashea")), 2) 'BsS.
        ' Same three-column mapping, with one box per suffix.
        Me.Txt_Cashea1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalCashea1")), 2) 'USD
        Me.Txt_Cashea2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalCashea2")), 2) 'EUR

        'Gift Card
        Me.Txt_GiftCard.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalGiftCard")), 2) 'BsS.
        ' Gift card totals are displayed as read; no limit or sign check is applied here.
        Me.Txt_GiftCard1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalGiftCard1")), 2) 'USD
        Me.Txt_GiftCard2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalGiftCard2")), 2) 'EUR

        'Pago Nota Credito
        Me.Txt_PagoNotaCred.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoNotaCredito")), 2) 'BsS.
        ' This block reads the payment-with-credit-note columns. It is separate from the NC
        ' columns below, which fill their own boxes.
        Me.Txt_PagoNotaCred1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoNotaCredito1")), 2) 'USD
        Me.Txt_PagoNotaCred2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoNotaCredito2")), 2) 'EUR

        'NOTA DE CREDITO
        Me.Txt_NotaCredito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("NC")), 2) 'BsS.
        ' The 1 and 2 boxes here have lower-case names (txt_nc1, txt_nc2) but follow the same
        ' suffix mapping to NC1 and NC2.
        Me.txt_nc1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("NC1")), 2) 'USD
        Me.txt_nc2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("NC2")), 2) 'EUR

        'FACTURA CREDITO
        Me.Txt_FactCredito.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalFacturaCredito")), 2) 'BsS.
        ' The credit invoice columns fill txt_fc1 and txt_fc2 by the same suffix rule.
        Me.txt_fc1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalFacturaCredito1")), 2) 'USD
        Me.txt_fc2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalFacturaCredito2")), 2) 'EUR

        'RETENCIONES
        Me.Txt_Retenciones.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Retenciones")), 2) 'BsS.
        ' Retention columns map to txt_ret1 and txt_ret2. The separate OtrasRetenciones columns
        ' further down fill their own boxes.
        Me.txt_ret1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Retenciones1")), 2) 'USD
        Me.txt_ret2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Retenciones2")), 2) 'EUR

        '************************* EGRESOS *************************
        Me.Txt_Egresos.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Egresos")), 2) 'BsS.
        ' Outflows are shown with whatever sign the column holds. Unlike the third IGTF box,
        ' nothing is negated here.
        Me.Txt_Egresos1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Egresos1")), 2) 'USD
        Me.Txt_Egresos2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Egresos2")), 2) 'EUR

        '************************* PASE A BOVEDA *************************
        Me.Txt_PaseBoveda.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("PaseaBoveda")), 2) 'BsS.
        ' The column name is spelled PaseaBoveda. DataColumnCollection name lookup ignores letter
        ' case unless two columns differ only by case, but the letters themselves must match
        ' exactly.
        Me.Txt_PaseBoveda1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("PaseaBoveda1")), 2) 'USD
        Me.Txt_PaseBoveda2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("PaseaBoveda2")), 2) 'EUR

        'IGTF
        Me.Txt_IGTF.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("IGTF")), 2) 'EUR
        ' This box receives a Decimal zero instead of a column. It never reflects the row, and
        ' CDec makes the argument Decimal rather than Integer.
        Me.Txt_IGTF1.Text = FormatNumber(CalculoMontosOM(CDec(0)), 2) 'EUR
        ' The IGTF column is multiplied by -1 before conversion, so a stored 12.50 is passed as
        ' -12.50. The first IGTF box gets the value with its stored sign, and this box gets the
        ' opposite sign.
        Me.Txt_IGTF2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("IGTF") * -1), 2) 'EUR

        'subtotal
        Me.Txt_SubTotalArqueoT.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Total")), 2) 'BsS.
        ' Subtotals come from the Total columns and are not computed from the boxes above. The
        ' displayed parts therefore need not visibly add up to them in this method.
        Me.Txt_SubTotalArqueo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Total1")), 2) 'USD
        Me.Txt_SubTotalArqueo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Total2")), 2)

        'Total
        Me.Txt_cierre.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalCierre")), 2) ' BSS

        'VUELTO EFECTIVO - ARQUEO TOTAL ESTA EN NEGATICO
        Me.Txt_VueltoEfectivo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoEfectivo")), 2)
        ' Change-given boxes use currency-named columns (USD, EUR, COP) instead of the 1/2 suffix
        ' scheme. Each is read and shown on its own.
        Me.Txt_VueltoEfectivoUSD.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoEfectivoUSD")), 2)
        ' The EUR change column is read the same way as the USD one. No exchange between the two
        ' is done here.
        Me.Txt_VueltoEfectivoEUR.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoEfectivoEUR")), 2)
        ' The COP change column is the fourth in this set. Only pesos get a change box without a
        ' matching 1/2 pair.
        Me.Txt_VueltoEfectivoCOP.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoEfectivoCOP")), 2)

        'VUELTO PAGO MOVIL------ARQUEO TOTAL ESTA EN NEGATICO
        Me.Txt_VueltoPagoMovil.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoPagoMovil")), 2)

        'VUELTO MERCHAN------ARQUEO TOTAL ESTA EN NEGATICO
        Me.Txt_VueltoMerchant.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoMerchant")), 2)

        ''VUELTO TRANSFERENCIAS BDV---------ARQUEO TOTAL ESTA EN NEGATICO
        Me.Txt_VueltoTransferencia.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoTransferencia")), 2)
        ' VueltoTransferenciaOM is a second, separate transfer change column, filled independently
        ' of VueltoTransferencia.
        Me.Txt_VueltoTransferenciaOM.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("VueltoTransferenciaOM")), 2)

        'SOBRANTE
        Me.Txt_Sobrante.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Sobrante")), 2) ' BSS

        'MONTO DE APERTURA
        Txt_MontoApertura.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("FondoDeCaja")), 2)

        'MONTO REINTEGROS
        Me.Txt_ReiPagoNC.Text = FormatNumber(CalculoMontosOM(Me.MontoReintegroDifNotaCredito), 2)

        '****************** TRANSFERENCIA EN EUROS Y PESOS ******************
        Me.Txt_transEUROS.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TransferenciaEuros")), 2)
        ' Euro and peso transfers have only two columns each: a base and a 1 column, with no 2
        ' column.
        Me.Txt_transEUROS1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TransferenciaEuros1")), 2)
        ' Peso transfers mirror the euro pair: TransferenciaPesos and TransferenciaPesos1 go to
        ' their two boxes.
        Me.Txt_transPESOS.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TransferenciaPesos")), 2)
        Me.Txt_transPESOS1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TransferenciaPesos1")), 2)

        '******************** TOTAL ANTICIPO  ***********************************
        Me.Txt_Anticipo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalAnticipos")), 2)
        ' Advance totals follow the three-column pattern with Anticipo, Anticipo1 and Anticipo2
        ' boxes.
        Me.Txt_Anticipo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalAnticipos1")), 2)
        Me.Txt_Anticipo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalAnticipos2")), 2)

        ''******************** TOTAL REINTEGROS  ***********************************
        Me.Txt_Reintegros.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalReintegros")), 2)
        ' These refund boxes read the row. Txt_ReiPagoNC above instead reads the form field
        ' MontoReintegroDifNotaCredito, which must be set before this method runs to show a
        ' current value.
        Me.Txt_Reintegros1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalReintegros1")), 2)
        Me.Txt_Reintegros2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalReintegros2")), 2)

        ''COBRADO FACTURA CONTADO
        Me.Txt_CobradoFacturasContado.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalFacturaContado")), 2)

        ''OTRAS RETENCIONES CONTADO
        Me.Txt_OtrasRetenciones.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("OtrasRetenciones")), 2)
        ' The other-retention columns map to their own three boxes and are not merged with the
        ' Retenciones boxes.
        Me.Txt_OtrasRetenciones1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("OtrasRetenciones1")), 2)
        Me.Txt_OtrasRetenciones2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("OtrasRetenciones2")), 2)

        '*************WALLET MAKINA****************
        Me.Txt_Wallet.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalWallet")), 2)
        ' Wallet totals use the same base/1/2 mapping.
        Me.Txt_Wallet1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalWallet1")), 2)
        Me.Txt_Wallet2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalWallet2")), 2)

        '***********CUPON**********
        Me.Txt_Cupon.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalCupon")), 2)
        ' Coupon totals use the same base/1/2 mapping.
        Me.Txt_Cupon1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalCupon1")), 2)
        Me.Txt_Cupon2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalCupon2")), 2)

        '***********PAGO PUNTOS FIDELIDAD**********
        Me.Txt_PagoPtosFidelidad.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoPtosFidelidad")), 2)
        ' Loyalty-point payment totals are displayed as stored in their three columns.
        Me.Txt_PagoPtosFidelidad1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoPtosFidelidad1")), 2)
        Me.Txt_PagoPtosFidelidad2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoPtosFidelidad2")), 2)

        '***********BENEFICIO CORPORATIVO**********
        Me.Txt_BeneficioCorporativo.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalBeneficioCorp")), 2)
        ' Corporate benefit totals use the TotalBeneficioCorp column prefix, which is shorter than
        ' the box names.
        Me.Txt_BeneficioCorporativo1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalBeneficioCorp1")), 2)
        Me.Txt_BeneficioCorporativo2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalBeneficioCorp2")), 2)

        '***********PAGOS E-COMMERCE**********
        Me.Txt_PagosEcommerce.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoEcommerce")), 2)
        ' E-commerce payment columns fill the three PagosEcommerce boxes in suffix order.
        Me.Txt_PagosEcommerce1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoEcommerce1")), 2)
        Me.Txt_PagosEcommerce2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalPagoEcommerce2")), 2)

        '***********OTRAS FORMAS PAGO**********
        Me.Txt_OtrasFormasPago.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalOtrasFormasPago")), 2)
        ' Other payment-method totals follow the same pattern.
        Me.Txt_OtrasFormasPago1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalOtrasFormasPago1")), 2)
        Me.Txt_OtrasFormasPago2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalOtrasFormasPago2")), 2)

        '***********BIOPAGO**********
        Me.Txt_BioPago.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalBioPago")), 2)
        ' This is the last three-column group. After it, the donations amount fills a single box,
        ' and the method ends with no further processing.
        Me.Txt_BioPago1.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalBioPago1")), 2)
        Me.Txt_BioPago2.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("TotalBioPago2")), 2)

        '***********DONACIONES**********
        Me.Txt_Donaciones.Text = FormatNumber(CalculoMontosOM(DataArqueo.Tables("CIERRE").Rows(0)("Donaciones")), 2)

    End Sub
#End Region

End Class
