' Edits the unit price of one line in one of five document grids (invoice, quotation, delivery
' note, credit note, debit note), chosen by the caller through Caso and Fila before the form
' loads. Load picks the exchange rate for that document. The four TextChanged handlers keep the
' net and tax-inclusive prices, in local currency and in dollars, in step through the shared
' fields Precio, PrecioUsd, PMVP and PMVP_USD. Btn_Aceptar_Click can first require a reason, then
' writes those four values into the grid row, recomputes the row's unit-of-measure prices,
' discounts, totals and tax, calls the owning form's totaling routine and closes. Cancel only
' clears the owner's barcode box and returns focus to it.
Imports KLK_ComponentesVisuales.Buttons
Imports KLK_ComponentesVisuales
Imports System.Windows.Forms

Public Class Frm_CambioPrecio
    ''' <summary>
    ''' Selects the owning document and must be one of the five strings matched in Load,
    ''' Btn_Aceptar_Click and Btn_Cancelar_Click. Any other value leaves the rate at 1 and makes
    ''' Accept do nothing. Cancel would then only close the form.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Row index into the owning form's grid. Every grid access uses it directly with no range
    ''' check, so it must point at an existing row of the grid that Caso selects.
    ''' </summary>
    Public Fila As Integer
    ''' <summary>
    ''' Tax percentage used to turn a net price into PMVP and back. Assigning Nothing to a Decimal
    ''' gives 0, so unless the caller sets it, PMVP equals Precio and PMVP_USD equals PrecioUsd.
    ''' </summary>
    Public PorcImpuesto As Decimal = Nothing
    ''' <summary>
    ''' These four fields are what Accept writes into the grid, not the box text. They change only
    ''' when the user types into the matching box with focus, or when the caller assigns them before
    ''' showing the form.
    ''' </summary>
    Public Precio As Decimal = 0
    Public PrecioUsd As Decimal = 0
    Public PMVP As Decimal = 0
    Public PMVP_USD As Decimal = 0
    ''' <summary>
    ''' Local currency units per dollar, set in Load. It stays 1 when Caso matches no case. Every
    ''' dollar conversion in the price handlers and discount formulas divides or multiplies by it,
    ''' so a zero rate would make those divisions fail.
    ''' </summary>
    Dim TasaCambioUsd As Decimal = 1
    ''' <summary>
    ''' Reason for the change. It is cleared before the reason dialog opens, and when non-blank it
    ''' is appended to the audit description through Cadena.
    ''' </summary>
    Public Motivo As String = ""

    Private Sub Frm_CambioPrecio_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Registers the keyboard shortcuts of the shared UI library on this form, with their
        ' visibility taken from the POS interface settings.
        Call KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Four cases take the current POS rate. The credit note case instead reads TasaUSDFact
        ' from the first row of the note's HDR table, so conversions on a credit note use the rate
        ' stored there. That table must already hold a row when this form loads.
        Select Case Caso
            Case "PRECIO_FACTURA"
                TasaCambioUsd = ConfigPOS.TasaCambio.TasaUsd
            Case "PRECIO_COTIZACION"
                TasaCambioUsd = ConfigPOS.TasaCambio.TasaUsd
            Case "PRECIO_NOTA_DE_ENTREGA"
                TasaCambioUsd = ConfigPOS.TasaCambio.TasaUsd
            Case "PRECIO_NOTA_CREDITO"
                TasaCambioUsd = CDec(Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0).Item("TasaUSDFact"))
            Case "PRECIO_NOTA_DEBITO"
                TasaCambioUsd = ConfigPOS.TasaCambio.TasaUsd
        End Select
        ' Focus is moved after a 100 ms tick instead of here, because controls on a form that is
        ' still loading are not yet visible and cannot take focus. Timer2_Tick stops the timer
        ' after its first tick.
        Timer2.Enabled = True
        Timer2.Interval = 100
        Timer2.Start()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' Holds " Motivo: <reason>" for the audit descriptions. It stays empty when the POS is not
        ' set to require reasons.
        Dim Cadena As String = ""

        If Globales.ConfigPOS.ManejaMotivosCambioPrecio Then
            ' Cleared first, so only a value that is present once the reason step ends lets the
            ' change go on.
            Motivo = ""
            ' A reason form that is not yet created is shown modally, so this code waits for it to
            ' close. One that already exists is only brought forward and refocused, and Motivo is
            ' then checked straight away.
            If Not Frm_Motivo.Created Then
                Frm_Motivo.StartPosition = FormStartPosition.CenterScreen
                Frm_Motivo.Caso = "CAMBIO_PRECIO"
                Frm_Motivo.TopMost = True
                Frm_Motivo.BringToFront()
                Frm_Motivo.Txt_Motivo.Focus()
                Frm_Motivo.ShowDialog()
            Else
                Frm_Motivo.Caso = "CAMBIO_PRECIO"
                Frm_Motivo.BringToFront()
                Frm_Motivo.Txt_Motivo.Focus()
            End If

            ' A blank or whitespace reason aborts before any grid cell is touched, so the row
            ' keeps its old price.
            If String.IsNullOrWhiteSpace(Motivo) Then
                Exit Sub
            Else
                Cadena = " Motivo: " & Trim(Motivo)
            End If
        End If

        Select Case Caso
            Case "PRECIO_FACTURA"
                ' An empty box is rejected with a red message for 10 seconds, and focus returns to
                ' the price box.
                If Txt_Precio.TextLength = 0 Then
                    Call MensajeLocal("Debe ingresar el precio", 1)
                    Txt_Precio.Focus()
                    Exit Sub
                End If
                ' Only the invoice branch also rejects a zero price. The comparison relies on
                ' Txt_Precio holding text that CDec can parse.
                If CDec(Txt_Precio.Text) = 0 Then
                    MensajeLocal("El precio debe ser mayor a cero", 1)
                    Txt_Precio.Focus()
                    Exit Sub
                Else
                    Dim PrecioAnterior As Decimal = 0
                    Dim PorcDescuento As Decimal
                    Dim MontoDescuento, Descuento As Decimal
                    Dim DescuentoUSD As Decimal
                    Dim Index As Integer = Fila
                    ' The old price is kept for the audit text. The four price cells are written
                    ' before anything else because the discount, total and tax steps below read
                    ' the new prices back from the row.
                    PrecioAnterior = Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value = Precio
                    Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value = PrecioUsd
                    Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUnt").Value = PMVP
                    Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUntUSD").Value = PMVP_USD

                    ' Per-unit-of-measure prices divide each price by the row's ArtFactorUM. For
                    ' example, Precio 120 with factor 12 gives Precio_UM 10. The factor must be
                    ' non-zero.
                    Frm_Main.grd_articulos.Rows(Fila).Cells("Precio_UM").Value = Precio / Frm_Main.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUsd_UM").Value = PrecioUsd / Frm_Main.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUnt_UM").Value = PMVP / Frm_Main.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUntUSD_UM").Value = PMVP_USD / Frm_Main.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value

                    '''''IMPORTANTE ACTUALIZAR LOS DESCUENTOS
                    If Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value > 0 Then
                        ' The discount is taken in dollars from the new PrecioUSD cell, rounded to
                        ' two decimals by formatting and parsing back, then converted at the rate.
                        ' Example: PrecioUSD 10, Cantidad 3, 5 % gives 1.50, and at 36.5 that is
                        ' 54.75. When PorcDescuento is not above zero, both discount cells keep
                        ' whatever they held.
                        PorcDescuento = Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value
                        Descuento = CDec(FormatNumber(CDec(((CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value) * CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value)) * PorcDescuento / 100)), 2))
                        MontoDescuento = CDec(FormatNumber(CDec(Descuento * TasaCambioUsd), 2))
                        DescuentoUSD = Descuento
                        Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value() = MontoDescuento
                        Frm_Main.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value() = DescuentoUSD
                    End If

                    ' Gross line totals are taken from the cells just written. Example: Precio 365
                    ' times Cantidad 3 gives TotalLinea 1095, and PrecioUSD 10 gives TotalLineaUSD
                    ' 30.
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value) * CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value)

                    '''IMPORTANTE ACTUALIZAR LOS DESCUENTOS
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value - Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value - Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value
                    ' The dollar side repeats the same chain, starting from TotalLineaUSD less the
                    ' DescuentoUSD cell. The percentages are read from the same row cells.
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - Frm_Main.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value - Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value
                    Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_Main.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                    Frm_Main.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value - Frm_Main.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value
                    ' A positive rate clears Exento and taxes the amount left after all three
                    ' discounts. Example: 16 % of 1009.0425 is 161.4468, and IVAUSD is 16 % of
                    ' TotalDespDescuentosUsd.
                    If Frm_Main.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                        Frm_Main.grd_articulos.Rows(Fila).Cells("Exento").Value = 0
                        Frm_Main.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100
                        Frm_Main.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = Frm_Main.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value * Frm_Main.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100
                    Else
                        ' An exempt line records the gross Precio times Cantidad as Exento, before
                        ' any discount, and zeroes both tax cells.
                        Frm_Main.grd_articulos.Rows(Fila).Cells("Exento").Value = CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                        Frm_Main.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = 0
                        Frm_Main.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = 0
                    End If

                    ' Records on the row the authorized name from the shared globals, which is the
                    ' same value later passed to the audit call.
                    Frm_Main.grd_articulos.Rows(Fila).Cells("AutorizaCambioPrecio").Value = NombreAutorizado
                    ' Called only after every cell of the row is final, so the invoice totals
                    ' include the new line values.
                    Frm_Main.SumaFactura()
                    ' The customer display is refreshed with the invoice totals, parsed from the
                    ' total boxes after RemCurSymbol, and with this row's code, description and
                    ' price. The empty Catch keeps a display error from stopping the price change.
                    Try
                        If Frm_Visor.Created Then
                            Call Frm_Visor.Mostrar(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), CDec(RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)), CStr(Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value), CStr(Frm_Main.grd_articulos.Rows(Fila).Cells("Descripcion").Value), CDec(Frm_Main.grd_articulos.Rows(Fila).Cells("Precio").Value), Frm_Main.grd_articulos.Rows(Fila).Index, "")
                        End If
                    Catch
                    End Try

                    ' Clears the barcode box and gives it focus, so scanning can resume on the
                    ' invoice once this dialog closes.
                    Frm_Main.txt_barra.Text = ""
                    Frm_Main.txt_barra.Focus()

                    Dim Descripcion As String
                    ' The new price in the audit text comes from the box text, while the row was
                    ' given the Precio field. Any exception while building or saving the audit
                    ' entry is swallowed and the form still closes.
                    Try
                        Descripcion = "Cambio Precio en factura #: " & Trim(Frm_Main.Lbl_NroFactura.Text) & " cliente:  " & Trim(Frm_Main.txt_cedula.Text) & " ,Artículo: " + Trim(CStr(Frm_Main.grd_articulos.Rows(Fila).Cells("CodArticulo").Value)) + "  precio anterior: " + FormatNumber(PrecioAnterior, 2) + " a nuevo precio: " + FormatNumber(CDec(Txt_Precio.Text), 2) & Cadena & $" en Caja: {Globales.ConfigCaja.NomCaja}"
                        Globales.CreateAuditoria(Globales.Usuario, "Factura de clientes", Descripcion, Date.Now, "Cambio Precio", Globales.NombreAutorizado)
                    Catch
                    End Try

                    ' The form closes only on this success path. The validation exits above leave
                    ' it open for another try.
                    Me.Close()
                End If
            Case "PRECIO_COTIZACION"
                ' The quotation branch has no zero-price check. Its discount, total and tax steps
                ' below differ from the invoice branch.
                If Txt_Precio.TextLength = 0 Then
                    Call MensajeLocal("Debe ingresar el precio", 1)
                    Txt_Precio.Focus()
                    Exit Sub
                End If
                Dim PrecioAnterior As Decimal = 0
                Dim PorcDescuento As Decimal
                Dim MontoDescuento, Descuento As Decimal
                Dim DescuentoUSD As Decimal
                Dim Index As Integer = Fila
                ' As in the invoice branch, the old price is kept for the audit text and the
                ' prices are written first so that later steps read them back.
                PrecioAnterior = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value = Precio
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUSD").Value = PrecioUsd
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUnt").Value = PMVP
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUntUSD").Value = PMVP_USD

                ' Same unit-of-measure split as the invoice branch, so ArtFactorUM must be
                ' non-zero here too.
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio_UM").Value = Precio / Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUsd_UM").Value = PrecioUsd / Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUnt_UM").Value = PMVP / Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUntUSD_UM").Value = PMVP_USD / Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("ArtFactorUM").Value

                ' The discount base here is the new local Precio divided by the rate, not the
                ' PrecioUSD cell. Example: Precio 365, rate 36.5, Cantidad 3, 5 % gives 1.50, and
                ' 54.75 in local currency. With no discount, the cells keep their values and the
                ' locals stay 0.
                If Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcDescuento").Value > 0 Then
                    PorcDescuento = Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcDescuento").Value
                    Descuento = CDec(FormatNumber(CDec(CDec(CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value) / TasaCambioUsd) * CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value) * PorcDescuento / 100), 2))
                    MontoDescuento = CDec(FormatNumber(CDec(Descuento * TasaCambioUsd), 2))
                    DescuentoUSD = Descuento
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("MontoDescuento").Value() = MontoDescuento
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("DescuentoUSD").Value() = DescuentoUSD
                End If

                ' Only the exempt path sets Exento, and it leaves both tax cells as they were. The
                ' taxed path does not write Exento.
                If Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcImpuesto").Value = 0 Then
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Exento").Value = CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLinea").Value = CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLineaUSD").Value = CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUSD").Value) * CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value)
                Else
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLinea").Value = CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLineaUSD").Value = CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PrecioUSD").Value) * CDec(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("Cantidad").Value)
                    ' Tax is taken on TotalLinea less the local MontoDescuento, with no
                    ' PorcDescFidel or PorcDescFormPago step. Example: (1095 - 54.75) at 16 %
                    ' gives 166.44. When no discount was computed, the local is 0 whatever the
                    ' row's discount cell holds.
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("MontoImpuesto").Value = (Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLinea").Value - MontoDescuento) * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100
                    Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("IVAUSD").Value = (Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("TotalLineaUSD").Value - DescuentoUSD) * Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100
                End If
                Dim Descripcion As String
                ' The audit entry is written before SumaCotizacion. The new price is formatted
                ' straight from the box text, and any audit error is ignored.
                Try
                    Descripcion = "Cambio Precio en Cotización #: " & Trim(Frm_Cotizacion.Lbl_Ncotizacion.Text) & " cliente:  " & Trim(Frm_Cotizacion.Txt_cedula.Text) & "en artículo: " + Trim(CStr(Frm_Cotizacion.Grd_Articulos.Rows(Fila).Cells("CodArticulo").Value)) + "  precio anterior: " + FormatNumber(PrecioAnterior, 2) + " a nuevo precio: " + FormatNumber(Txt_Precio.Text, 2) & Cadena & $" en Caja: {Globales.ConfigCaja.NomCaja}"
                    Globales.CreateAuditoria(Globales.Usuario, "Cotización", Descripcion, Date.Now, "Cambio Precio", Globales.NombreAutorizado)
                Catch
                End Try
                ' Recomputes the quotation totals after the row is final, then focus returns to
                ' the quotation's barcode box.
                Frm_Cotizacion.SumaCotizacion()

                Frm_Cotizacion.txt_barra.Text = ""
                Frm_Cotizacion.txt_barra.Focus()
                Me.Close()
            Case "PRECIO_NOTA_DE_ENTREGA"
                ' The delivery note branch follows the quotation branch step for step, against the
                ' delivery note grid and its own total routine.
                If Txt_Precio.TextLength = 0 Then
                    Call MensajeLocal("Debe ingresar el precio", 1)
                    Txt_Precio.Focus()
                    Exit Sub
                End If

                Dim PrecioAnterior As Decimal = 0
                Dim PorcDescuento As Decimal
                Dim MontoDescuento, Descuento As Decimal
                Dim DescuentoUSD As Decimal
                Dim Index As Integer = Fila
                ' Old price kept for the audit text, and the new prices are written before the
                ' steps that read them back.
                PrecioAnterior = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value = Precio
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value = PrecioUsd
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUnt").Value = PMVP
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUntUSD").Value = PMVP_USD

                ' Unit-of-measure prices divide by the row's ArtFactorUM, which must be non-zero.
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio_UM").Value = Precio / Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUsd_UM").Value = PrecioUsd / Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUnt_UM").Value = PMVP / Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUntUSD_UM").Value = PMVP_USD / Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value

                ' Same local-price-over-rate discount as the quotation. When PorcDescuento is not
                ' above zero, the row's discount cells are not rewritten.
                If Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value > 0 Then
                    PorcDescuento = Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value
                    Descuento = CDec(FormatNumber(CDec(CDec(CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value) / TasaCambioUsd) * CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value) * PorcDescuento / 100), 2))
                    MontoDescuento = CDec(FormatNumber(CDec(Descuento * TasaCambioUsd), 2))
                    DescuentoUSD = Descuento
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value() = MontoDescuento
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value() = DescuentoUSD
                End If

                ' Exempt rows get Exento and gross totals. Taxed rows get gross totals and tax on
                ' the total less the local discount, with no further discount steps.
                If Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value = 0 Then
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Exento").Value = CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value) * CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                Else
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Precio").Value) * CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value) * CDec(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("Cantidad").Value)
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = (Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - MontoDescuento) * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100
                    Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = (Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - DescuentoUSD) * Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100
                End If
                Dim Descripcion As String
                Try
                    ' The audit entry goes under "Orden de Entrega". A failure here is swallowed
                    ' so the change still completes.
                    Descripcion = "Cambio Precio en Orden de Entrega #: " & Trim(Frm_NotaDeEntrega.Lbl_NroEntrega.Text) & " cliente:  " & Trim(Frm_NotaDeEntrega.Txt_cedula.Text) & "en artículo: " + Trim(CStr(Frm_NotaDeEntrega.grd_articulos.Rows(Fila).Cells("CodArticulo").Value)) + "  precio anterior: " + FormatNumber(PrecioAnterior, 2) + " a nuevo precio: " + FormatNumber(Txt_Precio.Text, 2) & Cadena & $" en Caja: {Globales.ConfigCaja.NomCaja}"
                    Globales.CreateAuditoria(Globales.Usuario, "Orden de Entrega", Descripcion, Date.Now, "Cambio Precio", Globales.NombreAutorizado)
                Catch
                End Try
                ' The delivery note totals are recomputed only after the row is final.
                Frm_NotaDeEntrega.SumaNotaEntrega()
                Frm_NotaDeEntrega.txt_barra.Text = ""
                Frm_NotaDeEntrega.txt_barra.Focus()
                Me.Close()
            Case "PRECIO_NOTA_CREDITO"
                ' The credit note branch adds a ceiling check against the affected invoice and
                ' writes no audit entry.
                If Txt_Precio.TextLength = 0 Then
                    Call MensajeLocal("Debe ingresar el precio", 1)
                    Txt_Precio.Focus()
                    Exit Sub
                End If

                Dim MontoMaximoNC As Decimal = 0
                ' Ceiling for a credit note in dollars: the affected invoice's (Total +
                ' TotalRetenciones) / its TasaUSD, rounded to two decimals. Example: Total 3600,
                ' TotalRetenciones 50, TasaUSD 36.5 gives 100.00. The check compares the
                ' tax-inclusive unit price in Txt_PMVP_USD times the line quantity.
                MontoMaximoNC = CDec(FormatNumber(CDec(Frm_NotaCredito.DatosFactura.Tables("HDR").Rows(0).Item("Total") + Frm_NotaCredito.DatosFactura.Tables("HDR").Rows(0).Item("TotalRetenciones")) / Frm_NotaCredito.DatosFactura.Tables("HDR").Rows(0).Item("TasaUSD"), 2))
                ' Example: Txt_PMVP_USD 3.18 times Cantidad 30 is 95.40, which passes a 100.00
                ' ceiling. A rejection returns before any cell is written.
                If CDec(Txt_PMVP_USD.Text) * CDec(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value) > MontoMaximoNC Then
                    Call MensajeLocal("El monto definido es mayor al total de la factura afectada", 1)
                    Txt_Precio.Focus()
                    Exit Sub
                End If

                Dim PrecioAnterior As Decimal = 0
                Dim PorcDescuento As Decimal
                Dim MontoDescuento, Descuento As Decimal
                Dim DescuentoUSD As Decimal
                Dim Index As Integer = Fila
                ' The prices are written first, in the same order as the other branches, so the
                ' steps below read the new values.
                PrecioAnterior = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value = Precio
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value = PrecioUsd
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUnt").Value = PMVP
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUntUSD").Value = PMVP_USD

                ' Unit-of-measure split by ArtFactorUM, as in the other branches.
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio_UM").Value = Precio / Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUsd_UM").Value = PrecioUsd / Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUnt_UM").Value = PMVP / Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUntUSD_UM").Value = PMVP_USD / Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value

                '''''Impotante recalcular todos los descuento  por actualizar 1
                If Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value > 0 Then
                    ' Same formula as the quotation, but the rate here is the one Load read from
                    ' the note header. Example: Precio 365, stored rate 36.5, Cantidad 2, 10 %
                    ' gives 2.00, and 73.00 in local currency.
                    PorcDescuento = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value
                    Descuento = CDec(FormatNumber(CDec(CDec(CDec(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value) / TasaCambioUsd) * CDec(Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value) * PorcDescuento / 100), 2))
                    MontoDescuento = CDec(FormatNumber(CDec(Descuento * TasaCambioUsd), 2))
                    DescuentoUSD = Descuento
                End If
                ' Written even without a discount, so a line whose PorcDescuento is not positive
                ' ends with 0 in both discount cells.
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value() = MontoDescuento
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value() = DescuentoUSD
                ' Gross totals come from Cantidad times the new price cells.
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value


                ' The same three-step chain as the invoice branch. PorcDescFidel and
                ' PorcDescFormPago both apply to TotalLineaDespDesc, and the dollar chain starts
                ' from DescuentoUSD.
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("DescuentoUSD").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value - Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value


                ' Taxed lines clear Exento and tax the amount left after discounts. Exempt lines
                ' put the gross amount in Exento and zero the tax cells.
                If Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Exento").Value = 0
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value * (Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Porcimpuesto").Value / 100)
                Else
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Exento").Value = Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("Precio").Value
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = 0
                    Frm_NotaCredito.grd_articulos.Rows(Fila).Cells("IVAUSD").Value = 0
                End If

                ' Recomputes the credit note totals, then focus returns to its barcode box before
                ' the form closes.
                Frm_NotaCredito.SumaNotaCredito()
                Frm_NotaCredito.txt_barra.Text = ""
                Frm_NotaCredito.txt_barra.Focus()
                Me.Close()
            Case "PRECIO_NOTA_DEBITO"
                ' The debit note branch mirrors the credit note chain without a ceiling check or
                ' an audit entry. Its dollar cells are named MontoDescuentoUSD, ExentoUSD and
                ' MontoImpuestoUSD.
                If Txt_Precio.TextLength = 0 Then
                    Call MensajeLocal("Debe ingresar el precio", 1)
                    Txt_Precio.Focus()
                    Exit Sub
                End If

                Dim PrecioAnterior As Decimal = 0
                Dim PorcDescuento As Decimal
                Dim MontoDescuento, Descuento As Decimal
                Dim DescuentoUSD As Decimal
                Dim Index As Integer = Fila
                ' As in the other branches, the new prices are written before the steps that read
                ' them back.
                PrecioAnterior = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value = Precio
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUSD").Value = PrecioUsd
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUnt").Value = PMVP
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUntUSD").Value = PMVP_USD

                ' Unit-of-measure prices divide by ArtFactorUM, which must be non-zero.
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio_UM").Value = Precio / Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUsd_UM").Value = PrecioUsd / Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUnt_UM").Value = PMVP / Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUntUSD_UM").Value = PMVP_USD / Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ArtFactorUM").Value
                '''''Impotante recalcular todos los descuento  por actualizar 1 
                If Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value > 0 Then
                    ' Same formula as the credit note, at the current POS rate. Only the local
                    ' amount is kept in a separate variable, and the dollar amount stays in
                    ' Descuento.
                    PorcDescuento = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescuento").Value
                    Descuento = CDec(FormatNumber(CDec(CDec(CDec(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value) / TasaCambioUsd) * CDec(Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value) * PorcDescuento / 100), 2))
                    MontoDescuento = CDec(FormatNumber(CDec(Descuento * TasaCambioUsd), 2))
                End If
                ' Both discount cells are written unconditionally, so with no discount they become
                ' 0.
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value() = MontoDescuento
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoUSD").Value() = Descuento
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value

                ' Same cascade as the credit note, except that the dollar chain subtracts the
                ' MontoDescuentoUSD cell.
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLinea").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuento").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidel").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDesc").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidel").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPago").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaUSD").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoUSD").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFidel").Value / 100)
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFidelUsd").Value
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescUsd").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcDescFormPago").Value / 100)
                Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalLineaDespDescFidelUsd").Value - Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoDescuentoFormPagoUsd").Value

                ' The dollar exempt and tax cells are filled alongside the local ones. An exempt
                ' line gets Cantidad times PrecioUsd in ExentoUSD.
                If Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value > 0 Then
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Exento").Value = 0
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ExentoUSD").Value = 0

                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentos").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PorcImpuesto").Value / 100)
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuestoUSD").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("TotalDespDescuentosUsd").Value * (Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Porcimpuesto").Value / 100)
                Else
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Exento").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Precio").Value
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("ExentoUSD").Value = Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("Cantidad").Value * Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("PrecioUsd").Value
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuesto").Value = 0
                    Frm_NotaDebito.grd_articulos.Rows(Fila).Cells("MontoImpuestoUSD").Value = 0
                End If

                ' The debit note totals are recomputed after the row is final, and then the
                ' barcode box gets focus back.
                Frm_NotaDebito.SumaNotaDebito()
                Frm_NotaDebito.txt_barra.Text = ""
                Frm_NotaDebito.txt_barra.Focus()
                Me.Close()
        End Select
    End Sub


    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Cancel never touches the grid. It only clears and focuses the owning form's barcode box,
        ' chosen by Caso, and then closes.
        Select Case Caso
            Case "PRECIO_FACTURA"
                Frm_Main.txt_barra.Text = ""
                Frm_Main.txt_barra.Focus()
            Case "PRECIO_COTIZACION"
                Frm_Cotizacion.txt_barra.Text = ""
                Frm_Cotizacion.txt_barra.Focus()
            Case "PRECIO_NOTA_DE_ENTREGA"
                Frm_NotaDeEntrega.txt_barra.Text = ""
                Frm_NotaDeEntrega.txt_barra.Focus()
            Case "PRECIO_NOTA_CREDITO"
                Frm_NotaCredito.txt_barra.Text = ""
                Frm_NotaCredito.txt_barra.Focus()
            Case "PRECIO_NOTA_DEBITO"
                Frm_NotaDebito.txt_barra.Text = ""
                Frm_NotaDebito.txt_barra.Focus()
        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows Mensaje in red for 10 seconds when Tipo is 1, or in green for 5 seconds when it is 2.
    ''' Any other Tipo shows nothing. Timer1_Tick hides the panel, so a new message restarts the
    ''' countdown.
    ''' </summary>
    Friend Sub MensajeLocal(Mensaje As String, Tipo As Integer)
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                'tiempo de advertencia 10 s
                Timer1.Interval = 10000
                Timer1.Start()
            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Hides the message panel and stops Timer1, so each message is hidden once.
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Stopped first so this runs only once. Selecting all the text lets the first keystroke
        ' replace the price shown.
        Timer2.Stop()
        Me.Select()
        Txt_Precio.SelectAll()
        Txt_Precio.Focus()
    End Sub

    Private Sub Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' F2 accepts the change and Escape cancels it, through the same click handlers as the
        ' buttons.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_nombre_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Precio.KeyDown, Txt_PrecioUSD.KeyDown, Txt_PMVP.KeyDown, Txt_PMVP_USD.KeyDown
        ' SoloNum handles every key in the four price boxes first. Enter is then marked handled
        ' and triggers Accept.
        Call SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub txt_filtro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Precio.KeyPress, Txt_PrecioUSD.KeyPress, Txt_PMVP.KeyPress, Txt_PMVP_USD.KeyPress
        ' A typed period becomes a comma. IsNumeric and CDec parse with the current culture, so
        ' this matches only when that culture uses a comma as its decimal separator.
        If e.KeyChar.ToString() = "." Then e.KeyChar = ","c
    End Sub

    Private Sub Txt_Precio_TextChanged(sender As Object, e As EventArgs) Handles Txt_Precio.TextChanged
        ' The ContainsFocus guard stops recursion. Writing the other boxes raises their
        ' TextChanged events, but they lack focus and do nothing. Example: 100 at 16 % tax and
        ' rate 36.5 gives PrecioUsd 2.74, PMVP 116.00 and PMVP_USD 3.18.
        If Txt_Precio.ContainsFocus Then
            If IsNumeric(Txt_Precio.Text) Then
                Precio = CDec(Txt_Precio.Text)
                PrecioUsd = Precio / TasaCambioUsd
                PMVP = Precio + Precio * (PorcImpuesto / 100)
                PMVP_USD = (Precio + Precio * (PorcImpuesto / 100)) / TasaCambioUsd

                Txt_PrecioUSD.Text = FormatNumber(PrecioUsd)
                Txt_PMVP.Text = FormatNumber(PMVP)
                Txt_PMVP_USD.Text = FormatNumber(PMVP_USD)
            Else
                ' Non-numeric or empty text resets all four fields to 0, and the other boxes show
                ' zero. The box being typed in is never rewritten.
                Precio = 0
                PrecioUsd = 0
                PMVP = 0
                PMVP_USD = 0

                Txt_PrecioUSD.Text = FormatNumber(PrecioUsd)
                Txt_PMVP.Text = FormatNumber(PMVP)
                Txt_PMVP_USD.Text = FormatNumber(PMVP_USD)
            End If
        End If
    End Sub

    Private Sub Txt_PrecioUSD_TextChanged(sender As Object, e As EventArgs) Handles Txt_PrecioUSD.TextChanged
        ' Example: PrecioUsd 10 at 16 % and rate 36.5 gives Precio 365.00, PMVP 423.40 and
        ' PMVP_USD 11.60. The fields keep full precision, while the boxes show two decimals.
        If Txt_PrecioUSD.ContainsFocus Then
            If IsNumeric(Txt_PrecioUSD.Text) Then
                PrecioUsd = CDec(Txt_PrecioUSD.Text)
                Precio = PrecioUsd * TasaCambioUsd
                PMVP = (PrecioUsd + PrecioUsd * (PorcImpuesto / 100)) * TasaCambioUsd
                PMVP_USD = PrecioUsd + PrecioUsd * (PorcImpuesto / 100)

                Txt_Precio.Text = FormatNumber(Precio)
                Txt_PMVP.Text = FormatNumber(PMVP)
                Txt_PMVP_USD.Text = FormatNumber(PMVP_USD)
            Else
                ' As with the local price box, text that cannot be parsed zeroes every price
                ' field.
                Precio = 0
                PrecioUsd = 0
                PMVP = 0
                PMVP_USD = 0

                Txt_Precio.Text = FormatNumber(Precio)
                Txt_PMVP.Text = FormatNumber(PMVP)
                Txt_PMVP_USD.Text = FormatNumber(PMVP_USD)
            End If
        End If
    End Sub

    Private Sub Txt_PMVP_TextChanged(sender As Object, e As EventArgs) Handles Txt_PMVP.TextChanged
        ' Works backwards from the tax-inclusive price by dividing by 1 + rate/100. Example: PMVP
        ' 116 at 16 % gives Precio 100, and at 36.5 gives PrecioUsd 2.74 and PMVP_USD 3.18.
        If Txt_PMVP.ContainsFocus Then
            If IsNumeric(Txt_PMVP.Text) Then
                PMVP = CDec(Txt_PMVP.Text)
                PMVP_USD = PMVP / TasaCambioUsd
                Precio = PMVP / (1 + (PorcImpuesto / 100))
                PrecioUsd = Precio / TasaCambioUsd

                Txt_Precio.Text = FormatNumber(Precio)
                Txt_PrecioUSD.Text = FormatNumber(PrecioUsd)
                Txt_PMVP_USD.Text = FormatNumber(PMVP_USD)
            Else
                ' Unparseable text zeroes every price field, and the other three boxes show zero.
                Precio = 0
                PrecioUsd = 0
                PMVP = 0
                PMVP_USD = 0

                Txt_Precio.Text = FormatNumber(Precio)
                Txt_PrecioUSD.Text = FormatNumber(PrecioUsd)
                Txt_PMVP_USD.Text = FormatNumber(PMVP_USD)
            End If
        End If
    End Sub

    Private Sub Txt_PMVP_USD_TextChanged(sender As Object, e As EventArgs) Handles Txt_PMVP_USD.TextChanged
        ' Example: PMVP_USD 11.60 at 16 % gives PrecioUsd 10, and at rate 36.5 gives Precio 365.00
        ' and PMVP 423.40.
        If Txt_PMVP_USD.ContainsFocus Then
            If IsNumeric(Txt_PMVP_USD.Text) Then
                PMVP_USD = CDec(Txt_PMVP_USD.Text)
                PMVP = PMVP_USD * TasaCambioUsd
                PrecioUsd = PMVP_USD / (1 + (PorcImpuesto / 100))
                Precio = PrecioUsd * TasaCambioUsd

                Txt_Precio.Text = FormatNumber(Precio)
                Txt_PrecioUSD.Text = FormatNumber(PrecioUsd)
                Txt_PMVP.Text = FormatNumber(PMVP)
            Else
                ' Unparseable text again zeroes every price field, so Accept would write zeros
                ' into the row.
                Precio = 0
                PrecioUsd = 0
                PMVP = 0
                PMVP_USD = 0

                Txt_Precio.Text = FormatNumber(Precio)
                Txt_PrecioUSD.Text = FormatNumber(PrecioUsd)
                Txt_PMVP.Text = FormatNumber(PMVP)
            End If
        End If
    End Sub
End Class
