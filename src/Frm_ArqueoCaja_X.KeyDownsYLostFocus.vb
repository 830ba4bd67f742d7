' Drives keyboard navigation and per-field recalculation on the cash count (arqueo) screen. Enter
' in each numeric box is swallowed and focus moves to the next box in a fixed chain. A few jumps
' in that chain depend on whether a box is enabled or on ConfigPOS switches. Leaving a box raises
' LostFocus, which goes through UpdateArqueoItem: it subtracts the theoretical amount from the
' declared one, writes both into the CIERRE table of DataArqueo for the currency chosen in
' cmb_Moneda, converts them into the other three currency rows, reformats the boxes and calls
' SumaArqueo. The link labels open Frm_ListaMov modally with a movement category and, for foreign
' currencies, a currency name.
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Partial Public Class Frm_ArqueoCaja_X


#Region "KEYDOWNS"
    ''' <summary>
    ''' Every KeyDown handler below follows this pattern: SoloNum sees the key first, then Enter is
    ''' marked handled and focus is moved. Moving focus is what fires the LostFocus handlers further
    ''' down, so walking the chain with Enter also recalculates each field as it is left.
    ''' </summary>
    Private Sub Txt_Dolares1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Dolares1.KeyDown
        SoloNum(sender, e)

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' A disabled euro box cannot take focus, so the chain skips it and goes straight to
            ' the debit card box.
            If Txt_Euros1.Enabled = False Then
                Txt_TarjDebito1.Focus()
            Else
                Txt_Euros1.Focus()
            End If
        End If
    End Sub

    Private Sub Txt_Euros1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Euros1.KeyDown
        SoloNum(sender, e)

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The pesos box is only a candidate when the COP interface is switched on in
            ' ConfigPOS. If it is switched off, or the box is disabled, focus goes to the debit
            ' card box as it does from dollars.
            If ConfigPOS.Interfaces.VisibleCOP Then
                If Txt_Pesos1.Enabled = False Then
                    Txt_TarjDebito1.Focus()
                Else
                    Txt_Pesos1.Focus()
                End If
            Else
                Txt_TarjDebito1.Focus()
            End If
        End If
    End Sub

    Private Sub Txt_Pesos1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Pesos1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_TarjDebito1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' From debit cards the chain runs through credit, USD card, transfer, USD transfer, Merchant,
    ''' Megasoft, mobile payment, BioPago, Cashea and gift card, one box per handler.
    ''' </summary>
    Private Sub Txt_TarjDebito1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TarjDebito1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_TarjCredito1.Focus()
        End If
    End Sub

    Private Sub Txt_TarjCredito1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TarjCredito1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_TarjetaUSD1.Focus()
        End If
    End Sub

    Private Sub Txt_TarjetaUSD1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TarjetaUSD1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Transferencia1.Focus()
        End If
    End Sub


    Private Sub Txt_Transferencia1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Transferencia1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_TransferenciaUSD1.Focus()
        End If
    End Sub

    Private Sub Txt_TransferenciaUSD1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TransferenciaUSD1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Merchant1.Focus()
        End If
    End Sub

    Private Sub Txt_Merchant1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Merchant1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Megasoft1.Focus()
        End If
    End Sub

    Private Sub Txt_Megasoft1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Megasoft1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_PagoMovil1.Focus()
        End If
    End Sub

    Private Sub Txt_PagoMovil1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagoMovil1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_BioPago1.Focus()
        End If
    End Sub


    Private Sub Txt_BioPago1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_BioPago1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Cashea1.Focus()
        End If
    End Sub


    Private Sub Txt_Cashea1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Cashea1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_GiftCard1.Focus()
        End If
    End Sub

    Private Sub Txt_GiftCard1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_GiftCard1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_PagoNotaCred1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Wallet leads on to coupon, loyalty points, corporate benefit, e-commerce and other payment
    ''' forms. The chain then rejoins the credit-note payment box.
    ''' </summary>
    Private Sub Txt_Wallet1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Wallet1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Cupon1.Focus()
        End If
    End Sub

    Private Sub Txt_Cupon1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Cupon1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_PagoPtosFidelidad1.Focus()
        End If
    End Sub

    Private Sub Txt_PagoPtosFidelidad1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagoPtosFidelidad1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_BeneficioCorporativo1.Focus()
        End If
    End Sub

    Private Sub Txt_BeneficioCorporativo1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_BeneficioCorporativo1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_PagosEcommerce1.Focus()
        End If
    End Sub

    Private Sub Txt_PagosEcommerce1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagosEcommerce1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_OtrasFormasPago1.Focus()
        End If
    End Sub

    Private Sub Txt_OtrasFormasPago1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_OtrasFormasPago1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_PagoNotaCred1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The euro and peso transfer boxes form a short chain of their own, which also ends at the
    ''' credit-note payment box.
    ''' </summary>
    Private Sub Txt_transEUROS1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_transEUROS1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_transPESOS1.Focus()
        End If
    End Sub

    Private Sub Txt_transPESOS1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_transPESOS1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_PagoNotaCred1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The handler name differs from the control it serves. The Handles clause is what binds it to
    ''' Txt_PagoNotaCred1.
    ''' </summary>
    Private Sub txt_Pagocnc1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_PagoNotaCred1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txt_nc1.Focus()
        End If
    End Sub

    Private Sub txt_nc1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_nc1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The advance box is visited only when the balance-in-favour module is enabled in
            ' ConfigPOS. Otherwise focus goes directly to the credit invoice box, which the
            ' advance box also leads to.
            If ConfigPOS.Modulos.ManejaSaldoAfavor Then
                Txt_Anticipo1.Focus()
            Else
                txt_fc1.Focus()
            End If
        End If
    End Sub

    Private Sub Txt_Anticipo1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Anticipo1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txt_fc1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Expenses are the last amount in the main chain. From there focus leaves the numeric boxes
    ''' for the comments box.
    ''' </summary>
    Private Sub txt_egresos1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Egresos1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Comentarios.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Credit invoices lead to retentions, and retentions lead to expenses, so the tail of the
    ''' chain is credit invoices, retentions, expenses and then comments.
    ''' </summary>
    Private Sub txt_fc1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_fc1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            txt_ret1.Focus()
        End If
    End Sub

    Private Sub txt_ret1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_ret1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Egresos1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Other retentions also hand focus to the comments box, so it ends the chain the same way
    ''' expenses do.
    ''' </summary>
    Private Sub Txt_OtrasRetenciones1_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_OtrasRetenciones1.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Comentarios.Focus()
        End If
    End Sub
#End Region

#Region "LOSTFOCUS"
    ''' <summary>
    ''' Actualiza la tabla CIERRE (columnas itemKey &amp; "1" e itemKey &amp; "2") y muestra la diferencia.
    ''' </summary>
    ''' <param name="txtInput">TextBox que contiene el valor declarado por el usuario.</param>
    ''' <param name="txtTeorico">TextBox que contiene el valor teórico global del sistema para el cálculo de diferencia.</param>
    ''' <param name="txtOutput">TextBox donde se mostrará la diferencia (Declarado - Teórico).</param>
    ''' <param name="itemKey">Prefijo de las columnas en la tabla (Ej: "Efectivo", "Dolares", "Euros").</param>
    Private Sub UpdateArqueoItem(txtInput As TextBox, txtTeorico As TextBox, txtOutput As TextBox, itemKey As String)
        ' Any exception raised inside the body goes to the Catch below. That covers CDec failing
        ' on non-numeric text in either box, a missing column or row in CIERRE, and a Decimal
        ' division by a zero exchange rate. The Catch zeroes the difference box and still
        ' recalculates the totals.
        Try
            ' 1. Extraer valores
            If String.IsNullOrWhiteSpace(txtInput.Text) Then txtInput.Text = FormatNumber(0, 2)

            ' An empty box has just been rewritten as 0.00, so CDec receives a number here. CDec
            ' and FormatNumber both follow the current culture, so text this method wrote earlier
            ' parses back on the next pass.
            Dim _Declarado As Decimal = CDec(txtInput.Text)
            Dim _Teorico As Decimal = CDec(txtTeorico.Text)
            ' For example, declared 100 and theoretical 80 give a difference of 20. Declared 50
            ' against the same 80 gives -30, so a shortage shows as a negative difference.
            Dim _Diferencia As Decimal = _Declarado - _Teorico

            ' 2. PRELLENADO PARA PARCIALIDAD 1 (Multimoneda)
            ' Se logra buscando la fila correcta y actualizando sus columnas (itemKey & "1" e itemKey & "2")

            Dim rowIndex As Integer = -1

            ' Determinar qué moneda maneja este control y encontrar su índice en la tabla
            If DataArqueo IsNot Nothing AndAlso DataArqueo.Tables.Contains("CIERRE") AndAlso _Declarado >= 0 Then
                ' CIERRE is touched only when the data set holds it and the declared amount is not
                ' negative. A negative amount leaves every row unchanged but still reaches the
                ' display and totals steps.
                Dim dtArqueo As DataTable = DataArqueo.Tables("CIERRE")

                ' Mapeo Moneda -> Índice de fila
                ' Bs=0, USD=1, EUR=2, COP=3

                'Efe -> Dolares (1), euros (2 ) pesos (3)
                'Dolares -> efectivo (0), euros (2), peso (3)
                'Euros -> efectivo (0), dolares (1), peso (3)
                'Pesos -> efectivo (0), dolares (1), euros (2)

                Select Case cmb_Moneda.Text
                    ' Any other text in cmb_Moneda leaves rowIndex at -1. In that case no row is
                    ' written, but the boxes are still reformatted and SumaArqueo still runs.
                    Case "Bs" : rowIndex = 0
                    Case "USD" : rowIndex = 1
                    Case "EUR" : rowIndex = 2
                    Case "COP" : rowIndex = 3
                End Select

                If rowIndex <> -1 Then
                    ' Actualizar Parcialidad 1 (Columnas itemKey & "1" e itemKey & "2")
                    dtArqueo.Rows(rowIndex)(itemKey & "1") = _Declarado
                    dtArqueo.Rows(rowIndex)(itemKey & "2") = _Diferencia

                    ' Lógica de Conversión Multimoneda para actualizar las OTRAS filas de la tabla
                    ' Esto mantiene la tabla interna sincronizada.

                    Select Case cmb_Moneda.Text
                        ' The code treats TasaUsd and TasaEuro as Bs per unit and TasaPesos as
                        ' pesos per dollar. With rates 40, 50 and 4000, declaring 100 Bs with a
                        ' difference of 20 writes 2.5 and 0.5 to the dollar row, 2 and 0.4 to the
                        ' euro row, and 10000 and 2000 to the pesos row.
                        Case "Bs" ', Caso del efectivo y todos esos..
                            'Efe -> Dolares (1), euros (2 ) pesos (3)
                            dtArqueo.Rows(1)(itemKey & "1") = _Declarado / ConfigPOS.TasaCambio.TasaUsd
                            dtArqueo.Rows(1)(itemKey & "2") = _Diferencia / ConfigPOS.TasaCambio.TasaUsd

                            dtArqueo.Rows(2)(itemKey & "1") = _Declarado / ConfigPOS.TasaCambio.TasaEuro
                            dtArqueo.Rows(2)(itemKey & "2") = _Diferencia / ConfigPOS.TasaCambio.TasaEuro

                            ' The pesos values are read back from the dollar row written just
                            ' above, so these lines must stay after it. Each cell comes back as
                            ' Object, so the multiplication relies on late binding.
                            dtArqueo.Rows(3)(itemKey & "1") = dtArqueo.Rows(1)(itemKey & "1") * ConfigPOS.TasaCambio.TasaPesos
                            dtArqueo.Rows(3)(itemKey & "2") = dtArqueo.Rows(1)(itemKey & "2") * ConfigPOS.TasaCambio.TasaPesos

                        ' With the same rates, 10 USD writes 400 to the Bs row, then 400 / 50 = 8
                        ' to the euro row, and 10 × 4000 = 40000 to the pesos row.
                        Case "USD"
                            'Dolares -> efectivo (0), euros (2), peso (3)
                            dtArqueo.Rows(0)(itemKey & "1") = _Declarado * ConfigPOS.TasaCambio.TasaUsd
                            dtArqueo.Rows(0)(itemKey & "2") = _Diferencia * ConfigPOS.TasaCambio.TasaUsd

                            ' The euro values are derived from the Bs cells just written, so this
                            ' step depends on the two lines above it.
                            dtArqueo.Rows(2)(itemKey & "1") = dtArqueo.Rows(0)(itemKey & "1") / ConfigPOS.TasaCambio.TasaEuro
                            dtArqueo.Rows(2)(itemKey & "2") = dtArqueo.Rows(0)(itemKey & "2") / ConfigPOS.TasaCambio.TasaEuro

                            dtArqueo.Rows(3)(itemKey & "1") = _Declarado * ConfigPOS.TasaCambio.TasaPesos
                            dtArqueo.Rows(3)(itemKey & "2") = _Diferencia * ConfigPOS.TasaCambio.TasaPesos

                        ' With the same rates, 10 EUR gives 500 Bs, then 500 / 40 = 12.5 USD, then
                        ' 12.5 × 4000 = 50000 pesos. Each step reads the row written before it.
                        Case "EUR"
                            'Euros -> efectivo (0), dolares (1), peso (3)
                            dtArqueo.Rows(0)(itemKey & "1") = _Declarado * ConfigPOS.TasaCambio.TasaEuro
                            dtArqueo.Rows(0)(itemKey & "2") = _Diferencia * ConfigPOS.TasaCambio.TasaEuro

                            dtArqueo.Rows(1)(itemKey & "1") = dtArqueo.Rows(0)(itemKey & "1") / ConfigPOS.TasaCambio.TasaUsd
                            dtArqueo.Rows(1)(itemKey & "2") = dtArqueo.Rows(0)(itemKey & "2") / ConfigPOS.TasaCambio.TasaUsd

                            dtArqueo.Rows(3)(itemKey & "1") = dtArqueo.Rows(1)(itemKey & "1") * ConfigPOS.TasaCambio.TasaPesos
                            dtArqueo.Rows(3)(itemKey & "2") = dtArqueo.Rows(1)(itemKey & "2") * ConfigPOS.TasaCambio.TasaPesos

                        ' With the same rates, 40000 COP gives 10 USD, then 400 Bs, then 8 EUR.
                        ' The order dollar row, then Bs row, then euro row must be kept because
                        ' each line reads the previous result.
                        Case "COP"
                            'Pesos -> efectivo (0), dolares (1), euros (2)
                            dtArqueo.Rows(1)(itemKey & "1") = _Declarado / ConfigPOS.TasaCambio.TasaPesos
                            dtArqueo.Rows(1)(itemKey & "2") = _Diferencia / ConfigPOS.TasaCambio.TasaPesos

                            dtArqueo.Rows(0)(itemKey & "1") = dtArqueo.Rows(1)(itemKey & "1") * ConfigPOS.TasaCambio.TasaUsd
                            dtArqueo.Rows(0)(itemKey & "2") = dtArqueo.Rows(1)(itemKey & "2") * ConfigPOS.TasaCambio.TasaUsd

                            dtArqueo.Rows(2)(itemKey & "1") = dtArqueo.Rows(0)(itemKey & "1") / ConfigPOS.TasaCambio.TasaEuro
                            dtArqueo.Rows(2)(itemKey & "2") = dtArqueo.Rows(0)(itemKey & "2") / ConfigPOS.TasaCambio.TasaEuro


                    End Select

                End If
            End If

            ' 3. Visualización de las cajas


            If _Declarado >= 0 Then
                ' The input box is rewritten with two decimals, so the value shown matches the
                ' value stored in the table. The difference box shows the signed result, for
                ' example -30.00 for a shortage.
                txtInput.Text = FormatNumber(_Declarado, 2)
                txtOutput.Text = FormatNumber(_Diferencia, 2)

            Else
                ' For a negative amount the input box keeps what was typed, and only the
                ' difference box is reset to 0.00.
                txtOutput.Text = FormatNumber(0, 2)
            End If


            ' 4. Recalcular Totales Generales
            SumaArqueo()

        Catch ex As Exception
            ' Evitar fallos si el texto no es un número válido
            txtOutput.Text = FormatNumber(0, 2)
            ' Rows already written before the failure keep their new values. The totals recomputed
            ' here therefore reflect whatever the table holds at that point.
            SumaArqueo() ' Recalcular para evitar descuadres
        End Try
    End Sub

#Region "Efectivo y Divisas"

    ''' <summary>
    ''' Each LostFocus handler passes the entry box (suffix 1), the theoretical box (no suffix), the
    ''' difference box (suffix 2) and the CIERRE column prefix, which UpdateArqueoItem extends with
    ''' "1" and "2".
    ''' </summary>
    Private Sub txt_efectivo1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Efectivo1.LostFocus
        UpdateArqueoItem(Txt_Efectivo1, Txt_Efectivo, Txt_Efectivo2, "Efectivo")
    End Sub

    Private Sub txt_Dolares1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Dolares1.LostFocus
        UpdateArqueoItem(Txt_Dolares1, Txt_Dolares, Txt_Dolares2, "Dolares")
    End Sub

    Private Sub txt_euro1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Euros1.LostFocus
        UpdateArqueoItem(Txt_Euros1, Txt_Euros, Txt_Euros2, "Euros")
    End Sub

    Private Sub Txt_Pesos1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Pesos1.LostFocus
        UpdateArqueoItem(Txt_Pesos1, Txt_Pesos, Txt_Pesos2, "Pesos")
    End Sub
#End Region

#Region "Puntos de Venta (Tarjetas)"

    ''' <summary>
    ''' The card and electronic payment handlers use column prefixes that differ from the control
    ''' names, such as "Debito", "Credito" or "TotalMerchant". Renaming a column therefore means
    ''' changing the string here, not the control.
    ''' </summary>
    Private Sub txt_tdeb1_LostFocus(sender As Object, e As EventArgs) Handles Txt_TarjDebito1.LostFocus
        UpdateArqueoItem(Txt_TarjDebito1, Txt_TarjDebito, Txt_TarjDebito2, "Debito")
    End Sub

    Private Sub txt_tcred1_LostFocus(sender As Object, e As EventArgs) Handles Txt_TarjCredito1.LostFocus
        UpdateArqueoItem(Txt_TarjCredito1, Txt_TarjCredito, Txt_TarjCredito2, "Credito")
    End Sub

    Private Sub Txt_TarjetaUSD1_LostFocus(sender As Object, e As EventArgs) Handles Txt_TarjetaUSD1.LostFocus
        UpdateArqueoItem(Txt_TarjetaUSD1, Txt_TarjetaUSD, Txt_TarjetaUSD2, "TarjetaUSD")
    End Sub

    Private Sub txt_transf1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Transferencia1.LostFocus
        UpdateArqueoItem(Txt_Transferencia1, Txt_Transferencia, Txt_Transferencia2, "Transferencia")
    End Sub

    Private Sub txt_transUSD1_LostFocus(sender As Object, e As EventArgs) Handles Txt_TransferenciaUSD1.LostFocus
        UpdateArqueoItem(Txt_TransferenciaUSD1, Txt_TransferenciaUSD, Txt_TransferenciaUSD2, "TransferenciaUSD")
    End Sub

    Private Sub Txt_Merchant1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Merchant1.LostFocus
        ' The prefixes from here on carry a "Total" prefix in the column name even though the
        ' boxes do not. The pairing is kept only by these literal strings.
        UpdateArqueoItem(Txt_Merchant1, Txt_Merchant, Txt_Merchant2, "TotalMerchant")
    End Sub

    Private Sub Txt_Megasoft1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Megasoft1.LostFocus
        UpdateArqueoItem(Txt_Megasoft1, Txt_Megasoft, Txt_Megasoft2, "TotalMegaSoft")
    End Sub


    Private Sub Txt_PagoMovil1_LostFocus(sender As Object, e As EventArgs) Handles Txt_PagoMovil1.LostFocus
        UpdateArqueoItem(Txt_PagoMovil1, Txt_PagoMovil, Txt_PagoMovil2, "TotalPagoMovil")
    End Sub

    Private Sub Txt_BioPago1_LostFocus(sender As Object, e As EventArgs) Handles Txt_BioPago1.LostFocus
        UpdateArqueoItem(Txt_BioPago1, Txt_BioPago, Txt_BioPago2, "TotalBioPago")
    End Sub

    Private Sub Txt_Cashea1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Cashea1.LostFocus
        UpdateArqueoItem(Txt_Cashea1, Txt_Cashea, Txt_Cashea2, "TotalCashea")
    End Sub

    Private Sub Txt_GiftCard1_LostFocus(sender As Object, e As EventArgs) Handles Txt_GiftCard1.LostFocus
        UpdateArqueoItem(Txt_GiftCard1, Txt_GiftCard, Txt_GiftCard2, "TotalGiftCard")
    End Sub

    Private Sub Txt_Wallet1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Wallet1.LostFocus
        UpdateArqueoItem(Txt_Wallet1, Txt_Wallet, Txt_Wallet2, "TotalWallet")
    End Sub

    Private Sub Txt_Cupon1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Cupon1.LostFocus
        UpdateArqueoItem(Txt_Cupon1, Txt_Cupon, Txt_Cupon2, "TotalCupon")
    End Sub

    Private Sub Txt_PagoPtosFidelidad1_LostFocus(sender As Object, e As EventArgs) Handles Txt_PagoPtosFidelidad1.LostFocus
        UpdateArqueoItem(Txt_PagoPtosFidelidad1, Txt_PagoPtosFidelidad, Txt_PagoPtosFidelidad2, "TotalPagoPtosFidelidad")
    End Sub

    Private Sub Txt_BeneficioCorporativo1_LostFocus(sender As Object, e As EventArgs) Handles Txt_BeneficioCorporativo1.LostFocus
        UpdateArqueoItem(Txt_BeneficioCorporativo1, Txt_BeneficioCorporativo, Txt_BeneficioCorporativo2, "TotalBeneficioCorp")
    End Sub

    Private Sub Txt_PagosEcommerce1_LostFocus(sender As Object, e As EventArgs) Handles Txt_PagosEcommerce1.LostFocus
        UpdateArqueoItem(Txt_PagosEcommerce1, Txt_PagosEcommerce, Txt_PagosEcommerce2, "TotalPagoEcommerce")
    End Sub

    Private Sub Txt_OtrasFormasPago1_LostFocus(sender As Object, e As EventArgs) Handles Txt_OtrasFormasPago1.LostFocus
        UpdateArqueoItem(Txt_OtrasFormasPago1, Txt_OtrasFormasPago, Txt_OtrasFormasPago2, "TotalOtrasFormasPago")
    End Sub

#End Region

#Region "Transferencias en Divisas"
    ''' <summary>
    ''' Euro and peso transfers go through the same routine. They are converted across the four
    ''' currency rows according to cmb_Moneda, like every other item.
    ''' </summary>
    Private Sub Txt_transEUROS1_LostFocus(sender As Object, e As EventArgs) Handles Txt_transEUROS1.LostFocus
        UpdateArqueoItem(Txt_transEUROS1, Txt_transEUROS, Txt_transEUROS2, "TransferenciaEuros")
    End Sub
    Private Sub Txt_transPESOS1_LostFocus(sender As Object, e As EventArgs) Handles Txt_transPESOS1.LostFocus
        UpdateArqueoItem(Txt_transPESOS1, Txt_transPESOS, Txt_transPESOS2, "TransferenciaPesos")
    End Sub

#End Region

#Region "Flujo y Crédito"
    Private Sub txt_pagocnc1_LostFocus(sender As Object, e As EventArgs) Handles Txt_PagoNotaCred1.LostFocus
        UpdateArqueoItem(Txt_PagoNotaCred1, Txt_PagoNotaCred, Txt_PagoNotaCred2, "TotalPagoNotaCredito")
    End Sub

    ''' <summary>
    ''' Here a lower-case entry box is paired with a differently named theoretical box, txt_nc1 with
    ''' Txt_NotaCredito. The same kind of pairing appears below for credit invoices and retentions.
    ''' </summary>
    Private Sub txt_nc1_LostFocus(sender As Object, e As EventArgs) Handles txt_nc1.LostFocus
        UpdateArqueoItem(txt_nc1, Txt_NotaCredito, txt_nc2, "NC")
    End Sub

    Private Sub Txt_Anticipo1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Anticipo1.LostFocus
        UpdateArqueoItem(Txt_Anticipo1, Txt_Anticipo, Txt_Anticipo2, "TotalAnticipos")
    End Sub

    Private Sub txt_egresos1_LostFocus(sender As Object, e As EventArgs) Handles Txt_Egresos1.LostFocus
        UpdateArqueoItem(Txt_Egresos1, Txt_Egresos, Txt_Egresos2, "Egresos")
    End Sub

    Private Sub txt_fc1_LostFocus(sender As Object, e As EventArgs) Handles txt_fc1.LostFocus
        UpdateArqueoItem(txt_fc1, Txt_FactCredito, txt_fc2, "TotalFacturaCredito")
    End Sub

    Private Sub txt_ret1_LostFocus(sender As Object, e As EventArgs) Handles txt_ret1.LostFocus
        UpdateArqueoItem(txt_ret1, Txt_Retenciones, txt_ret2, "Retenciones")
    End Sub

    ''' <summary>
    ''' Vault transfers use the column prefix "PaseaBoveda", which differs in spelling from the
    ''' control name.
    ''' </summary>
    Private Sub Txt_PaseBoveda1_LostFocus(sender As Object, e As EventArgs) Handles Txt_PaseBoveda1.LostFocus
        UpdateArqueoItem(Txt_PaseBoveda1, Txt_PaseBoveda, Txt_PaseBoveda2, "PaseaBoveda")
    End Sub

    Private Sub Txt_OtrasRetenciones1_LostFocus(sender As Object, e As EventArgs) Handles Txt_OtrasRetenciones1.LostFocus
        UpdateArqueoItem(Txt_OtrasRetenciones1, Txt_OtrasRetenciones, Txt_OtrasRetenciones2, "OtrasRetenciones")
    End Sub
#End Region

#End Region
    'lnk detalle 

#Region "LINKS"

    '***********************DETALLES**************************************
    Private Sub lnk_efectivo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_efectivo.LinkClicked
        ' Frm_ListaMov is used through its default instance. The Created check stops a second
        ' dialog while one exists, and ShowDialog blocks this form until the list is closed.
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' All foreign-cash links share the "Efectivo OM" category and pick the currency through
    ''' TipoMoneda. Both properties are set before ShowDialog so they are in place when the dialog
    ''' opens.
    ''' </summary>
    Private Sub lnk_Dolares_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_Dolares.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo OM"
            Frm_ListaMov.TipoMoneda = "DOLARES"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_Euro_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_Euro.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo OM"
            Frm_ListaMov.TipoMoneda = "EUROS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_Pesos_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_Pesos.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Efectivo OM"
            Frm_ListaMov.TipoMoneda = "PESOS"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The category strings are passed verbatim, including accented letters, so they must be kept
    ''' character for character when edited.
    ''' </summary>
    Private Sub lnk_tdeb_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_tdeb.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Tarjeta débito"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    Private Sub lnk_tcred_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_tcred.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Tarjeta crédito"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' The USD card link reuses the "DOLARES" currency value with the "Tarjeta OM" category.
    ''' </summary>
    Private Sub lnk_tarjUSD_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_tarjUSD.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Tarjeta OM"
            Frm_ListaMov.TipoMoneda = "DOLARES"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Local-currency transfers pass only a category and no currency name.
    ''' </summary>
    Private Sub lnl_transf_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnl_transf.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' USD transfers use the "Transferencia OM" category together with "DOLARES".
    ''' </summary>
    Private Sub lnk_transUSD_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_transUSD.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Transferencia OM"
            Frm_ListaMov.TipoMoneda = "DOLARES"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Merchant movements are opened with the "Merchant" category alone, the same way the debit,
    ''' credit and local transfer links are.
    ''' </summary>
    Private Sub lnk_Merchant_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnk_merchant.LinkClicked
        If Not Frm_ListaMov.Created Then
            Frm_ListaMov.StartPosition = FormStartPosition.CenterScreen
            Frm_ListaMov.Caso = "Merchant"
            Frm_ListaMov.ShowDialog()
        End If
    End Sub

#End Region


End Class
