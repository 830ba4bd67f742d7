' Handles user interaction on the cash-count form. It restricts typing in the counted amount boxes
' and recalculates the figures when the display currency changes. It opens the payment-gateway
' options behind a permission check and builds hover tooltips for the amount textboxes and their
' labels. A currency change runs CambiarMontos and then the three sum routines, but only once
' DataArqueo has rows in its CIERRE table. The gateway flow relies on the shared flag
' Globales.Autorizado, which is cleared before and after each authorization dialog. Both hover
' handlers write the title of the same ToolTip1, so the last hover decides which title is shown.
Imports VI.db

Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports EVSAZA.Globales


Imports System.Data.SqlClient

Imports System.Math
Imports Newtonsoft.Json

Imports DevComponents.DotNetBar

Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One KeyPress handler serves every box in this Handles list and passes each keystroke to
    ''' DecimalPointComa, so every listed amount field keeps the same input rule. A new editable
    ''' amount box only gets that rule if it is added to this list.
    ''' </summary>
    Private Sub TextBox_Arqueable_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Dolares.KeyPress, txt_nc1.KeyPress, Txt_TransferenciaUSD1.KeyPress, Txt_Efectivo1.KeyPress, Txt_TarjCredito1.KeyPress, Txt_TarjetaUSD1.KeyPress,
        Txt_TarjDebito1.KeyPress, Txt_Transferencia1.KeyPress, Txt_Egresos1.KeyPress, txt_ret1.KeyPress, txt_fc1.KeyPress, Txt_PagoNotaCred1.KeyPress, Txt_Dolares1.KeyPress, Txt_Euros1.KeyPress,
        Txt_Pesos1.KeyPress, Txt_transEUROS1.KeyPress, Txt_transPESOS1.KeyPress, Txt_PagoMovil1.KeyPress, Txt_Megasoft1.KeyPress, Txt_Merchant1.KeyPress, Txt_Anticipo1.KeyPress,
        Txt_GiftCard1.KeyPress, Txt_Cashea1.KeyPress, Txt_OtrasRetenciones1.KeyPress, Txt_Wallet1.KeyPress, Txt_OtrasFormasPago1.KeyPress, Txt_BeneficioCorporativo1.KeyPress,
        Txt_Cupon1.KeyPress, Txt_PagosEcommerce1.KeyPress, Txt_BioPago1.KeyPress, Txt_PagoPtosFidelidad.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires when the user picks a currency, not when code sets the
    ''' selection. CambiarMontos runs first and the three sums follow, the same order the
    ''' SelectedIndexChanged handler uses.
    ''' </summary>
    Private Sub Cmb_Moneda_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmb_Moneda.SelectionChangeCommitted
        ' The recalculation is skipped until arqueo data has been loaded into DataArqueo and its
        ' CIERRE table holds at least one row, so changing currency on an empty form does nothing.
        If DataArqueo.Tables.Count > 0 Then
            If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then

                CambiarMontos()
                SumaArqueoTeorico()
                SumaArqueo()
                SumaTeoricoImpresora()

            End If
        End If
    End Sub
    ''' <summary>
    ''' SelectedIndexChanged also fires when the selection is set from code. The block only runs
    ''' while Loaded is False; once Loaded is True, only a committed user choice (the handler above)
    ''' recalculates.
    ''' </summary>
    Private Sub Cmb_Moneda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Moneda.SelectedIndexChanged
        If Loaded = False Then


            If DataArqueo.Tables.Count > 0 Then
                If DataArqueo.Tables("CIERRE").Rows.Count > 0 Then

                    CambiarMontos()
                    SumaArqueoTeorico()
                    SumaArqueo()
                    SumaTeoricoImpresora()

                End If
            End If

        End If
    End Sub


    ''' <summary>
    ''' Nothing happens unless ConfigCaja.PasarelaPago is set. The gateway type is upper-cased, so
    ''' "m" and "s" match as well. Any other type value falls through the Select without opening
    ''' anything.
    ''' </summary>
    Private Sub btn_merchant_Click(sender As Object, e As EventArgs) Handles btn_merchant.Click
        If ConfigCaja.PasarelaPago Then
            Dim TienePermiso As Boolean

            Select Case ConfigCaja.TipoPasarelaPago.ToUpper

                Case "M"
                    ' HasAccessFRONT checks the current user against the permission key
                    ' FRONT_OpcionesMerchant. A user without it must pass Frm_Autorizacion before
                    ' the options open.
                    TienePermiso = Ws.HasAccessFRONT(Globales.Usuario, "FRONT_OpcionesMerchant")

                    If Not TienePermiso Then

                        ' The shared flag is cleared before the dialog, so only a True set while
                        ' the dialog runs lets the flow continue, never one left over from an
                        ' earlier authorization.
                        Globales.Autorizado = False

                        ' A new dialog is shown modally: ShowDialog blocks until it closes, and
                        ' TopMost is set only afterwards. If the form already exists it is just
                        ' brought forward. BringToFront does not wait, so the check below runs at
                        ' once.
                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "OPCIONES MERCHANT"
                            Frm_Autorizacion.lbl_Permiso.Text = "OPCIONES MERCHANT"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "OPCIONES MERCHANT"
                            Frm_Autorizacion.lbl_Permiso.Text = "OPCIONES MERCHANT"
                            Frm_Autorizacion.TopMost = True
                        End If

                        ' A denied authorization ends the click here. An approved one is reset to
                        ' False straight away, so one approval opens the options only once.
                        If Not Globales.Autorizado Then
                            Exit Sub
                        Else
                            Globales.Autorizado = False
                        End If


                    Else
                        ' With the permission already granted, the current user is recorded as the
                        ' authorizing name.
                        Globales.NombreAutorizado = Globales.Usuario
                    End If

                    ' The flag is cleared again on both paths, so the options form never starts
                    ' with Autorizado set to True.
                    Globales.Autorizado = False

                    ' The options form opens modally when it does not yet exist; an existing
                    ' instance is only raised, not reopened.
                    If Not Frm_OpcionesMerchant.Created Then
                        Frm_OpcionesMerchant.StartPosition = FormStartPosition.CenterScreen
                        Frm_OpcionesMerchant.ShowDialog()
                    Else
                        Frm_OpcionesMerchant.BringToFront()
                    End If


                ' The "S" gateway type follows the same authorization steps, using the key
                ' FRONT_OpcionesSitef and the caption "OPCIONES SITEF".
                Case "S"
                    TienePermiso = Ws.HasAccessFRONT(Globales.Usuario, "FRONT_OpcionesSitef")

                    If Not TienePermiso Then

                        Globales.Autorizado = False

                        If Not Frm_Autorizacion.Created Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "OPCIONES SITEF"
                            Frm_Autorizacion.lbl_Permiso.Text = "OPCIONES SITEF"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "OPCIONES SITEF"
                            Frm_Autorizacion.lbl_Permiso.Text = "OPCIONES SITEF"
                            Frm_Autorizacion.TopMost = True
                        End If

                        If Not Globales.Autorizado Then
                            Exit Sub
                        Else
                            Globales.Autorizado = False
                        End If


                    Else
                        Globales.NombreAutorizado = Globales.Usuario
                    End If

                    Globales.Autorizado = False

                    ' After the check, Frm_ReporteSitef opens modally, or is only brought to the
                    ' front if it already exists.
                    If Not Frm_ReporteSitef.Created Then
                        Frm_ReporteSitef.StartPosition = FormStartPosition.CenterScreen
                        Frm_ReporteSitef.ShowDialog()
                    Else
                        Frm_ReporteSitef.BringToFront()
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' One hover handler serves the theoretical boxes and their 1 and 2 variants. It shows the box
    ''' amount in the selected currency with its equivalent in the other currency, using the rates
    ''' in ConfigPOS.TasaCambio.
    ''' </summary>
    Private Sub Txt_Box_MouseHover(sender As Object, e As EventArgs) Handles Txt_TransferenciaUSD.MouseHover, Txt_Efectivo.MouseHover, Txt_TarjCredito.MouseHover, Txt_TarjetaUSD.MouseHover,
        Txt_TarjDebito.MouseHover, Txt_cierre.MouseHover, Txt_MontoApertura.MouseHover, Txt_Transferencia.MouseHover, Txt_NotaCredito.MouseHover, Txt_Retenciones.MouseHover,
        Txt_FactCredito.MouseHover, Txt_Dolares.MouseHover, Txt_TransferenciaUSD1.MouseHover, Txt_Efectivo1.MouseHover, Txt_TarjCredito1.MouseHover, Txt_TarjetaUSD1.MouseHover,
        Txt_TarjDebito1.MouseHover, Txt_Transferencia1.MouseHover, Txt_Dolares2.MouseHover, Txt_TransferenciaUSD2.MouseHover, Txt_Efectivo2.MouseHover, Txt_TarjCredito2.MouseHover,
        Txt_TarjetaUSD2.MouseHover, Txt_TarjDebito2.MouseHover, Txt_Transferencia2.MouseHover, Txt_SubTotalArqueo2.MouseHover, Txt_SubTotalArqueo1.MouseHover, Txt_SubTotalArqueoT.MouseHover,
        Txt_Egresos2.MouseHover, Txt_Egresos1.MouseHover, Txt_Egresos.MouseHover, Txt_PagoNotaCred2.MouseHover, Txt_PagoNotaCred.MouseHover, Txt_PagoNotaCred1.MouseHover,
        Txt_ReiPagoNC.MouseHover, Txt_VueltoEfectivo.MouseHover, Txt_VueltoMerchant.MouseHover, Txt_Dolares1.MouseHover, Txt_Euros2.MouseHover, Txt_Euros1.MouseHover,
        Txt_Euros.MouseHover, Txt_Pesos2.MouseHover, Txt_Pesos1.MouseHover, Txt_Pesos.MouseHover, Txt_VueltoEfectivoUSD.MouseHover, Txt_VueltoEfectivoCOP.MouseHover,
        Txt_VueltoEfectivoEUR.MouseHover, Txt_PaseBoveda2.MouseHover, Txt_PaseBoveda1.MouseHover, Txt_PaseBoveda.MouseHover, Txt_IGTF.MouseHover, Txt_IGTF2.MouseHover,
        Txt_IGTF1.MouseHover, Txt_PagoMovil2.MouseHover, Txt_PagoMovil1.MouseHover, Txt_PagoMovil.MouseHover, Txt_Megasoft2.MouseHover, Txt_Megasoft1.MouseHover,
        Txt_Megasoft.MouseHover, Txt_Merchant2.MouseHover, Txt_Merchant1.MouseHover, Txt_Merchant.MouseHover, Txt_Anticipo2.MouseHover, Txt_Anticipo1.MouseHover,
        Txt_Anticipo.MouseHover, Txt_VueltoPagoMovil.MouseHover, Txt_VueltoTransferenciaOM.MouseHover, Txt_VueltoTransferencia.MouseHover, Txt_TotalArqueo2.MouseHover,
        Txt_TotalArqueo1.MouseHover, Txt_TotalArqueoTeorico.MouseHover, Txt_CobradoFacturasContado.MouseHover, Txt_Reintegros2.MouseHover, Txt_Reintegros1.MouseHover,
        Txt_Reintegros.MouseHover, Txt_TotalCierreX_Fisico.MouseHover, Txt_GiftCard2.MouseHover, Txt_GiftCard1.MouseHover, Txt_GiftCard.MouseHover, Txt_Cashea1.MouseHover,
        Txt_Cashea2.MouseHover, Txt_Cashea.MouseHover, Txt_OtrasRetenciones2.MouseHover, Txt_OtrasRetenciones1.MouseHover, Txt_OtrasRetenciones.MouseHover, Txt_Wallet2.MouseHover,
        Txt_Wallet1.MouseHover, Txt_Wallet.MouseHover, Txt_OtrasFormasPago2.MouseHover, Txt_OtrasFormasPago1.MouseHover, Txt_OtrasFormasPago.MouseHover,
        Txt_BeneficioCorporativo2.MouseHover, Txt_BeneficioCorporativo1.MouseHover, Txt_BeneficioCorporativo.MouseHover, Txt_Cupon2.MouseHover, Txt_Cupon1.MouseHover,
        Txt_Cupon.MouseHover, Txt_PagosEcommerce2.MouseHover, Txt_PagosEcommerce1.MouseHover, Txt_PagosEcommerce.MouseHover, Txt_BioPago2.MouseHover, Txt_BioPago1.MouseHover,
        Txt_BioPago.MouseHover, Txt_PagoPtosFidelidad2.MouseHover, Txt_PagoPtosFidelidad1.MouseHover, Txt_PagoPtosFidelidad.MouseHover

        ' Despite its name, this holds the amount typed in the hovered box, not an exchange rate.
        ' All conversions below start from it.
        Dim TasaBolivares As Decimal = 0

        ' An empty or whitespace box leaves the amount at 0. A value CDec cannot parse is
        ' swallowed by the empty Catch, so the tooltip shows 0.00 instead of raising an error.
        If Len(Trim(sender.text)) > 0 Then
            Try
                TasaBolivares = CDec(sender.text)
            Catch ex As Exception

            End Try
        End If


        ' The box name is upper-cased before the lookup, so ListaTxt_Infomativos must hold
        ' upper-case names to match. Any other box gets a blank title.
        If ListaTxt_Infomativos.Contains(UCase(sender.name)) Then
            ToolTip1.ToolTipTitle = "Monto Informativo"
        Else
            ToolTip1.ToolTipTitle = ""
        End If

        ' In bolívares, the amount is divided by TasaUsd to get dollars. For example, 3650 with
        ' TasaUsd 36.5 shows a second line of 100.00.
        If cmb_Moneda.Text = "Bs" Then
            ToolTip1.SetToolTip(sender, String.Format("{0}{1}{2} ≈: {3} {4}", VenezuelaFormat.NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares, 2), vbCrLf, USAFormat.NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares / ConfigPOS.TasaCambio.TasaUsd, 2)))
        Else
            If cmb_Moneda.Text = "USD" Then
                ' In dollars, the amount is multiplied by TasaUsd to get bolívares. For example,
                ' 100 with TasaUsd 36.5 gives 3,650.00. This format puts a dot between the symbol
                ' and the number, unlike the Bs branch.
                ToolTip1.SetToolTip(sender, String.Format("{0}.{1}{2} ≈: {3}{4}", USAFormat.NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares, 2), vbCrLf, VenezuelaFormat.NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares * ConfigPOS.TasaCambio.TasaUsd, 2)))
            Else
                If cmb_Moneda.Text = "EUR" Then
                    ' For euros, the symbol comes from the es-ES culture and the bolívar value is
                    ' the amount times TasaEuro.
                    ToolTip1.SetToolTip(sender, String.Format("{0}.{1}{2} ≈: {3}{4}", System.Globalization.CultureInfo.GetCultureInfo("es-ES").NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares, 2), vbCrLf, VenezuelaFormat.NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares * ConfigPOS.TasaCambio.TasaEuro, 2)))

                ElseIf cmb_Moneda.Text = "COP" Then
                    ' For pesos, the amount is multiplied by TasaUsd and divided by TasaPesos. For
                    ' example, 40000 with TasaUsd 36.5 and TasaPesos 4000 gives 1,460,000 / 4000 =
                    ' 365.00.
                    ToolTip1.SetToolTip(sender, String.Format("{0}.{1}{2} ≈: {3}{4}", System.Globalization.CultureInfo.GetCultureInfo("es-CO").NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares, 2), vbCrLf, VenezuelaFormat.NumberFormat.CurrencySymbol, FormatNumber((TasaBolivares * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos, 2)))

                Else

                    ' Any other currency text falls back to the dollar symbol and the TasaUsd
                    ' conversion.
                    ToolTip1.SetToolTip(sender, String.Format("{0}.{1}{2} ≈: {3}{4}", USAFormat.NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares, 2), vbCrLf, VenezuelaFormat.NumberFormat.CurrencySymbol, FormatNumber(TasaBolivares * ConfigPOS.TasaCambio.TasaUsd, 2)))
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' One hover handler serves the caption labels. It picks a fixed explanation by matching the
    ''' label name and builds the title from the label text, adding "(Informativo)" for amounts that
    ''' do not enter the totals.
    ''' </summary>
    Private Sub Label48_MouseHover(sender As Object, e As EventArgs) Handles Lbl_TransferenciaOM.MouseHover, Lbl_TarjCred.MouseHover, Lbl_TarjDeb.MouseHover, Lbl_TarjOM.MouseHover,
        Lbl_Efectivo.MouseHover, Lbl_Cierre.MouseHover, Lbl_MontoApertura.MouseHover, Lbl_Transferencia.MouseHover, Lbl_NotaCredito.MouseHover, Lbl_Retenciones.MouseHover,
        Lbl_FacturaCredito.MouseHover, Lbl_Dolares.MouseHover, Lbl_SubTotal.MouseHover, Lbl_CantFactCont.MouseHover, Lbl_CantNC.MouseHover, Lbl_Egresos.MouseHover,
        Lbl_PagoNC.MouseHover, Lbl_ReintDifPagoNC.MouseHover, Lbl_OM.MouseHover, Lbl_VueltoEfectivo.MouseHover, Lbl_VueltoMerchant.MouseHover, Lbl_Euros.MouseHover,
        Lbl_Pesos.MouseHover, Lbl_VueltoDolares.MouseHover, Lbl_VueltoPesos.MouseHover, Lbl_VueltoEuros.MouseHover, Lbl_PaseABoveda.MouseHover, Lbl_IGTF.MouseHover,
        Lbl_PagoMovil.MouseHover, Lbl_TransferanciaMerchant.MouseHover, Lbl_Merchant.MouseHover, Lbl_Anticipos.MouseHover, Lbl_VueltoPagoMovil.MouseHover,
        Lbl_VueltoTransfOM.MouseHover, Lbl_VueltoTransf.MouseHover, Lbl_Total.MouseHover, Lbl_Reintegros.MouseHover, Lbl_CantFactCred.MouseHover, Lbl_FacturaContado.MouseHover,
        Lbl_TotalImpresora.MouseHover, Lbl_GiftCard.MouseHover, Lbl_Cashea.MouseHover, Lbl_OtrasRetenciones.MouseHover, Lbl_Wallet.MouseHover, Lbl_OtrasFormasPago.MouseHover,
        Lbl_BeneficioCorporativo.MouseHover, Lbl_Cupon.MouseHover, Lbl_PagosEcommerce.MouseHover, Lbl_BioPago.MouseHover, Lbl_PagoPtosFidelidad.MouseHover


        ' The title starts as the label text plus a trailing space, so an added "(Informativo)"
        ' reads as a separate word.
        Dim Descripcion As String = String.Format("{0} ", sender.text)
        ' Each Case compares against the control's own Name property instead of a literal, so a
        ' label renamed in the designer still matches its case.
        Select Case sender.name
            Case Lbl_CantFactCont.Name
                ToolTip1.SetToolTip(sender, "Cantidad de Factura de contado emitidas")
            Case Lbl_CantFactCred.Name
                ToolTip1.SetToolTip(sender, "Cantidad de Factura a créditos emitidas")
            Case Lbl_CantNC.Name
                ToolTip1.SetToolTip(sender, "Cantidad de Notas de créditos emitidas")

            Case Lbl_ReintDifPagoNC.Name
                ToolTip1.SetToolTip(sender, "")


            Case Lbl_OM.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_MontoApertura.Name
                ' The currency named in the tip is read from cmb_Moneda at hover time, so it
                ' follows the current selection.
                ToolTip1.SetToolTip(sender, String.Format("Fondo de caja expresado en {0}", cmb_Moneda.Text))

            Case Lbl_FacturaContado.Name
                ToolTip1.SetToolTip(sender, "Monto de factura de contado incluyendo retención e IGTF")

            Case Lbl_FacturaCredito.Name
                ToolTip1.SetToolTip(sender, "Monto de facturas a crédito incluyendo retención")

            Case Lbl_NotaCredito.Name
                ToolTip1.SetToolTip(sender, "Monto de Notas de crédito incluyendo retención")

            ' Retentions are marked informative in the title; the text states they do not count
            ' toward the theoretical total.
            Case Lbl_Retenciones.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, String.Format("Monto de retenciones generadas.{0} No tiene insidencia en totalización del total Teórico", vbCrLf))


            Case Lbl_TotalImpresora.Name
                ' The printer total tip only describes the formula: cash invoices plus credit
                ' invoices minus credit notes.
                ToolTip1.SetToolTip(sender, String.Format("Monto teórico (Impresora): {0}'Facturas a contado' + 'Facturas a crédito' - 'Notas de crédito'", vbCrLf))

            Case Lbl_SubTotal.Name
                ' {0} puts a line break between groups of terms. {1} adds the Colombian pesos term
                ' only when ConfigPOS.Interfaces.VisibleCOP is set; otherwise it is replaced by an
                ' empty string.
                ToolTip1.SetToolTip(sender, String.Format("SubTotal del arqueo (Cobros): {0}'Efectivo' + 'Dolares' + 'Euros'{1} + {0}'Tarj.Débito' + 'Tarj.Crédito' + 'Tarj.OM' + 'Transferencias' + 'Transferencias USD' + 'Merchant' + 'Transferencias Merchant' + 'Pago Móvil' + 'Cashea' - {0}'Egresos' - 'Reintegros' + 'IGTF'", vbCrLf, If(ConfigPOS.Interfaces.VisibleCOP, " + 'Pesos Colombianos'", "")))

            Case Lbl_Total.Name
                ' The total is described as the subtotal minus the opening amount.
                ToolTip1.SetToolTip(sender, String.Format("Total del arqueo (Cobros): {0}'SubTotal Arqueo' - 'Monto de apertura'", vbCrLf))

            Case Lbl_Cierre.Name
                ' Cases with an empty text still pass through, so the title set at the end still
                ' shows the label caption.
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Efectivo.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Dolares.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Euros.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Pesos.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_TarjDeb.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_TarjCred.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_TarjOM.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Transferencia.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_TransferenciaOM.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_Merchant.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_TransferanciaMerchant.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_PagoMovil.Name
                ToolTip1.SetToolTip(sender, "")


            Case Lbl_BioPago.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Cashea.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_GiftCard.Name
                ' Gift card and the informative cases after it share one fixed text and the
                ' "(Informativo)" title suffix.
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")

            Case Lbl_Wallet.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")

            Case Lbl_Cupon.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")

            Case Lbl_PagoPtosFidelidad.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")


            Case Lbl_BeneficioCorporativo.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")

            Case Lbl_PagosEcommerce.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")

            Case Lbl_OtrasFormasPago.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")


            ' Credit note payments are also treated as informative here, with the same text.
            Case Lbl_PagoNC.Name
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")

            Case Lbl_Anticipos.Name
                ' Advances get the informative suffix in the title but an empty tip text.
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Egresos.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_Reintegros.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_PaseABoveda.Name
                ' The transfer to the vault is informative as well, with the same text.
                Descripcion += "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")

            Case Lbl_IGTF.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_OtrasRetenciones.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoEfectivo.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoDolares.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoEuros.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoPesos.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoTransf.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoTransfOM.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoPagoMovil.Name
                ToolTip1.SetToolTip(sender, "")

            Case Lbl_VueltoMerchant.Name
                ToolTip1.SetToolTip(sender, "")
        End Select

        ' The title is set only after the Select, so it includes any suffix added above. Because
        ' ToolTip1 is shared with the textbox handler, this replaces the title that handler last
        ' set.
        ToolTip1.ToolTipTitle = Descripcion

    End Sub

End Class
