' Wires the hover, click and double-click behaviour of the cash count form: per-label tooltips, a
' layout switch that hides the theoretical columns, and entry points that open helper dialogs for
' cash denominations and bank card transactions. Cash currencies go through CargarDenominaciones,
' which filters the shared DataArqueo "DENOMINACIONES" table to one currency and shows
' Frm_DenominacionesArqueo modally. It then reruns that row's Enter-key handler and
' UpdateArqueoItem. ActualizarRegistrosDenominaciones writes counted quantities and totals back
' into that same table, matching rows by currency code and face value. Card labels and their text
' boxes call CargarTransaccionesBancaria with a transaction type, the label caption and the target
' text box.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Management
Partial Public Class Frm_ArqueoCaja_X
    Inherits Form

#Region "Tooltip por cada Item"
    ''' <summary>
    ''' One handler serves every amount label. It picks the tooltip text by the hovered label's name
    ''' and sets the tooltip title from that label's caption.
    ''' </summary>
    Private Sub Label48_MouseHover(sender As Object, e As EventArgs) Handles Lbl_TransferenciaOM.MouseHover, Lbl_TarjCred.MouseHover, Lbl_TarjDeb.MouseHover, Lbl_TarjOM.MouseHover,
        Lbl_Efectivo.MouseHover, Lbl_Cierre.MouseHover, Lbl_MontoApertura.MouseHover, Lbl_Transferencia.MouseHover, Lbl_NotaCredito.MouseHover, Lbl_Retenciones.MouseHover,
        Lbl_FacturaCredito.MouseHover, Lbl_Dolares.MouseHover, Lbl_SubTotal.MouseHover, Lbl_CantFactCont.MouseHover, Lbl_CantNC.MouseHover, Lbl_Egresos.MouseHover,
        Lbl_PagoNC.MouseHover, Lbl_ReintDifPagoNC.MouseHover, Lbl_OM.MouseHover, Lbl_VueltoEfectivo.MouseHover, Lbl_Sobrantes.MouseHover, Lbl_Euros.MouseHover,
        Lbl_Pesos.MouseHover, Lbl_VueltoDolares.MouseHover, Lbl_VueltoPesos.MouseHover, Lbl_VueltoEuros.MouseHover, Lbl_PaseABoveda.MouseHover, Lbl_IGTF.MouseHover,
        Lbl_PagoMovil.MouseHover, Lbl_TransferanciaMerchant.MouseHover, Lbl_Merchant.MouseHover, Lbl_Anticipos.MouseHover, Lbl_VueltoPagoMovil.MouseHover,
        Lbl_VueltoTransfOM.MouseHover, Lbl_VueltoTransf.MouseHover, Lbl_Total.MouseHover, Lbl_Reintegros.MouseHover, Lbl_CantFactCred.MouseHover,
        Lbl_FacturaContado.MouseHover, Lbl_TotalImpresora.MouseHover, Lbl_VueltoMerchant.MouseHover, Lbl_GiftCard.MouseHover, Lbl_Cashea.MouseHover,
        Lbl_OtrasRetenciones.MouseHover, Lbl_Wallet.MouseHover, Lbl_OtrasFormasPago.MouseHover, Lbl_BeneficioCorporativo.MouseHover, Lbl_Cupon.MouseHover,
        Lbl_PagosEcommerce.MouseHover, Lbl_BioPago.MouseHover, Lbl_PagoPtosFidelidad.MouseHover

        ' sender is typed as Object, so Text and Name are resolved late at run time. The trailing
        ' space separates the caption from any "(Informativo)" suffix added below, e.g.
        ' "Retenciones " becomes "Retenciones (Informativo)".
        Dim Titulo As String = String.Format("{0} ", sender.text)

        ' The cases compare control names as strings. A label whose name matches no case keeps
        ' whatever tooltip it had before, but its title is still reset below.
        Select Case sender.name
            Case Lbl_CantFactCont.Name
                ToolTip1.SetToolTip(sender, "Cantidad de Factura de contado emitidas")
            Case Lbl_CantFactCred.Name
                ToolTip1.SetToolTip(sender, "Cantidad de Factura a créditos emitidas")
            Case Lbl_CantNC.Name
                ToolTip1.SetToolTip(sender, "Cantidad de Notas de créditos emitidas")
            Case Lbl_ReintDifPagoNC.Name
                ' An empty string gives the label no tooltip text, so for these labels only the
                ' title changes.
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_OM.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_MontoApertura.Name
                ' The currency is read from cmb_Moneda on each hover, so the text follows the
                ' currently selected currency.
                ToolTip1.SetToolTip(sender, String.Format("Fondo de caja expresado en {0}", cmb_Moneda.Text))
            Case Lbl_FacturaContado.Name
                ToolTip1.SetToolTip(sender, "Monto de factura de contado incluyendo retención e IGTF")
            Case Lbl_FacturaCredito.Name
                ToolTip1.SetToolTip(sender, "Monto de facturas a crédito incluyendo retención")
            Case Lbl_NotaCredito.Name
                ToolTip1.SetToolTip(sender, "Monto de Notas de crédito incluyendo retención")
            Case Lbl_Retenciones.Name
                ' Labels tagged "(Informativo)" show amounts that, per their tooltip text, are not
                ' added into the theoretical total.
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, String.Format("Monto de retenciones generadas.{0} No tiene insidencia en totalización del total Teórico", vbNewLine))
            Case Lbl_TotalImpresora.Name
                ToolTip1.SetToolTip(sender, String.Format("Monto teórico (Impresora): {0}'Facturas a contado' + 'Facturas a crédito' - 'Notas de crédito'", vbNewLine))
            Case Lbl_SubTotal.Name
                ' {0} is a line break and {1} adds the Colombian pesos term only when VisibleCOP
                ' is on. With it on, the first line ends "'Efectivo' + 'Dolares' + 'Euros' +
                ' 'Pesos Colombianos' + ". With it off, that term is left out.
                ToolTip1.SetToolTip(sender, String.Format("SubTotal del arqueo (Cobros): {0}'Efectivo' + 'Dolares' + 'Euros'{1} + " & vbNewLine & "'Tarj.Débito' + 'Tarj.Crédito' + 'Tarj.OM' + 'Transferencias' + 'Transferencias USD' + 'Merchant' + 'Transferencias Merchant' + 'Pago Móvil' + 'Cashea' - " & vbNewLine & "'Egresos' - 'Reintegros' + 'IGTF' - 'Otras Retencion'",
                  vbNewLine, If(ConfigPOS.Interfaces.VisibleCOP, " + 'Pesos Colombianos'", "")))
            Case Lbl_Total.Name
                ToolTip1.SetToolTip(sender, String.Format("Total del arqueo (Cobros): {0}'SubTotal Arqueo' - 'Monto de apertura'", vbNewLine))
            Case Lbl_Cierre.Name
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
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_Wallet.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_Cupon.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_PagoPtosFidelidad.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_BeneficioCorporativo.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_PagosEcommerce.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_OtrasFormasPago.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_PagoNC.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "Monto informativo, no tiene insidencia en totalización")
            Case Lbl_Anticipos.Name
                Titulo &= "(Informativo)"
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_Egresos.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_Reintegros.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_PaseABoveda.Name
                Titulo &= "(Informativo)"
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
            Case Lbl_VueltoMerchant.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_VueltoPagoMovil.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_VueltoMerchant.Name
                ToolTip1.SetToolTip(sender, "")
            Case Lbl_Sobrantes.Name
                ToolTip1.SetToolTip(sender, "")
        End Select

        ' ToolTipTitle is one property of the ToolTip component, shared by every control it
        ' serves, so it has to be rewritten on each hover. Otherwise the last label's title would
        ' show.
        ToolTip1.ToolTipTitle = Titulo
    End Sub
#End Region

#Region "Buttons"

    ''' <summary>
    ''' Switches Panel1 to a view without the theoretical column. Controls are chosen by their Tag
    ''' value, and the remaining column is moved left into the space that frees up.
    ''' </summary>
    Private Sub OcultarTeorico()
        For Each t As TextBox In Panel1.Controls.OfType(Of TextBox)()
            ' Text boxes tagged "D" or "T" are hidden. Those tagged "A" keep their row but move to
            ' the X position of Txt_Efectivo, the first column.
            If t.Tag.ToString = "D" Or t.Tag.ToString = "T" Then
                t.Visible = False
            ElseIf t.Tag.ToString = "A" Then
                t.Location = New Point(Txt_Efectivo.Left, t.Top)
            End If
        Next
        For Each l As LinkLabel In Panel1.Controls.OfType(Of LinkLabel)()
            If l.Tag.ToString = "L" Then
                l.Visible = False
            End If
        Next
        Label29.Visible = False
        Label31.Visible = False
        ' Label30 takes Label29's horizontal position. Left still returns the stored position
        ' after Label29 is hidden.
        Label30.Location = New Point(Label29.Left, Label30.Top)


        Txt_SubTotalArqueoT.Visible = False
        Txt_SubTotalArqueo2.Visible = False
        ' The subtotal row follows the same pattern: hide the theoretical box and column 2, then
        ' put column 1 where the theoretical box was.
        Txt_SubTotalArqueo1.Location = New Point(Txt_SubTotalArqueoT.Left, Txt_SubTotalArqueo1.Top)


        Txt_TotalArqueoTeorico.Visible = False
        Txt_TotalArqueo2.Visible = False
        ' The total row is realigned the same way, so it lines up with the "A" column moved above.
        Txt_TotalArqueo1.Location = New Point(Txt_TotalArqueoTeorico.Left, Txt_TotalArqueo1.Top)

    End Sub
    ''' <summary>
    ''' Clicking a currency label or double-clicking its entry box opens the same denominations
    ''' dialog for that currency code.
    ''' </summary>
    Private Sub Lbl_Efectivo_Click(sender As Object, e As EventArgs) Handles Lbl_Efectivo.Click
        CargarDenominaciones("BS", "Bolivares", Txt_Efectivo1)
    End Sub
    Private Sub Txt_Efectivo1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_Efectivo1.MouseDoubleClick
        CargarDenominaciones("BS", "Bolivares", Txt_Efectivo1)
    End Sub

    Private Sub Lbl_Dolares_Click(sender As Object, e As EventArgs) Handles Lbl_Dolares.Click
        CargarDenominaciones("USD", "Dolares", Txt_Dolares1)
    End Sub
    Private Sub Txt_Dolares1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_Dolares1.MouseDoubleClick
        CargarDenominaciones("USD", "Dolares", Txt_Dolares1)
    End Sub

    Private Sub Lbl_Euros_Click(sender As Object, e As EventArgs) Handles Lbl_Euros.Click
        CargarDenominaciones("EUR", "Euros", Txt_Euros1)
    End Sub
    Private Sub Txt_Euros1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_Euros1.MouseDoubleClick
        CargarDenominaciones("EUR", "Euros", Txt_Euros1)
    End Sub

    Private Sub Lbl_Pesos_Click(sender As Object, e As EventArgs) Handles Lbl_Pesos.Click
        CargarDenominaciones("COP", "Pesos", Txt_Pesos1)
    End Sub
    Private Sub Txt_Pesos1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_Pesos1.MouseDoubleClick
        CargarDenominaciones("COP", "Pesos", Txt_Pesos1)
    End Sub
    Private Sub CargarDenominaciones(CodMoneda As String, EtiquetaMoneda As String, ControlFoco As Control)
        ' When the denomination calculator is turned off in the POS configuration, clicks and
        ' double-clicks on cash amounts do nothing.
        If Not ConfigPOS.Interfaces.CalculadorDenomEfectivo Then Exit Sub

        ' Created is false until the dialog's window exists. Only in that case is it filled with
        ' data and shown; otherwise the open dialog is just brought forward.
        If Not Frm_DenominacionesArqueo.Created Then
            Frm_DenominacionesArqueo.StartPosition = FormStartPosition.CenterScreen
            Frm_DenominacionesArqueo.Caso = CodMoneda
            Frm_DenominacionesArqueo.TopMost = True
            Frm_DenominacionesArqueo.Label1.Text = EtiquetaMoneda
            Dim rowSeleccionada() As DataRow
            Dim dtTemp As DataTable = New DataTable
            ' The clone copies the table schema with no rows. If the currency has no
            ' denominations, the dialog gets an empty table with the right columns.
            dtTemp = DataArqueo.Tables("DENOMINACIONES").Clone()
            rowSeleccionada = (From row In DataArqueo.Tables("DENOMINACIONES") Where row.Field(Of String)("CodMoneda") = CodMoneda).ToArray()
            ' CopyToDataTable throws on an empty sequence, so it is only called when at least one
            ' row matched.
            If rowSeleccionada.Length > 0 Then
                dtTemp = rowSeleccionada.CopyToDataTable()

            End If
            Frm_DenominacionesArqueo.Dt_Monedas = dtTemp
            ' ShowDialog blocks, so the steps below run only after the user closes the dialog.
            Frm_DenominacionesArqueo.ShowDialog()
            ' Focus goes back to the target box first, so the Enter-key handler runs as if the
            ' user had pressed Enter there.
            ControlFoco.Focus()
            If TypeOf ControlFoco Is TextBox Then
                Dim tb As TextBox = CType(ControlFoco, TextBox)
                Select Case CodMoneda
                    Case "BS"
                        ' Each currency calls its own KeyDown handler with a synthetic Enter key,
                        ' then UpdateArqueoItem with that row's three text boxes and item name.
                        ' This keeps the "1", base and "2" boxes of the row consistent after the
                        ' count.
                        Txt_Efectivo1_KeyDown(tb, New KeyEventArgs(Keys.Enter))
                        UpdateArqueoItem(Txt_Efectivo1, Txt_Efectivo, Txt_Efectivo2, "Efectivo")
                    Case "USD"
                        Txt_Dolares1_KeyDown(tb, New KeyEventArgs(Keys.Enter))
                        UpdateArqueoItem(Txt_Dolares1, Txt_Dolares, Txt_Dolares2, "Dolares")
                    Case "EUR"
                        Txt_Euros1_KeyDown(tb, New KeyEventArgs(Keys.Enter))
                        UpdateArqueoItem(Txt_Euros1, Txt_Euros, Txt_Euros2, "Euros")
                    Case "COP"
                        Txt_Pesos1_KeyDown(tb, New KeyEventArgs(Keys.Enter))
                        UpdateArqueoItem(Txt_Pesos1, Txt_Pesos, Txt_Pesos2, "Pesos")

                End Select
            End If
        Else
            ' In this branch the dialog's Dt_Monedas and caption are not reloaded and no totals
            ' are recalculated. Only Caso and TopMost change.
            Frm_DenominacionesArqueo.BringToFront()
            Frm_DenominacionesArqueo.Caso = CodMoneda
            Frm_DenominacionesArqueo.TopMost = True
        End If

    End Sub

    Public Sub ActualizarRegistrosDenominaciones(dtFiltrado As DataTable)
        ' If either table is missing, nothing is written.
        If DataArqueo.Tables("DENOMINACIONES") Is Nothing OrElse dtFiltrado Is Nothing Then
            Return
        End If
        ' For each incoming row, every DENOMINACIONES row with the same CodMoneda and ValorMoneda
        ' is updated. Duplicates are all changed, and incoming rows with no match are ignored.
        ' Field(Of Decimal) throws if ValorMoneda is DBNull, so both tables must hold a value
        ' there.
        For Each rowD As DataRow In dtFiltrado.AsEnumerable()
            Dim CodMoneda As String = rowD.Field(Of String)("CodMoneda")
            Dim ValorMoneda As Decimal = rowD.Field(Of Decimal)("ValorMoneda")
            ' Face values are compared as exact Decimals. For example, a 0.50 value matches 0.5,
            ' because Decimal equality ignores scale.
            Dim filas = From r In DataArqueo.Tables("DENOMINACIONES")
                        Where r.Field(Of String)("CodMoneda") = CodMoneda AndAlso r.Field(Of Decimal)("ValorMoneda") = ValorMoneda
                        Select r
            For Each fila In filas
                fila("Cantidad") = rowD("Cantidad")
                fila("Total") = rowD("Total")
            Next
        Next
        ' AcceptChanges marks the edited rows as Unchanged, so later code can't detect these edits
        ' through RowState.
        DataArqueo.Tables("DENOMINACIONES").AcceptChanges()
    End Sub

    ''' <summary>
    ''' Card labels and their "1" text boxes pass a fixed transaction type, the label's current
    ''' caption and the box the result belongs to.
    ''' </summary>
    Private Sub Lbl_TarjDeb_Click(sender As Object, e As EventArgs) Handles Lbl_TarjDeb.Click
        CargarTransaccionesBancaria("Tarjeta débito", Lbl_TarjDeb.Text, Txt_TarjDebito1)
    End Sub
    Private Sub Txt_TarjDebito1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_TarjDebito1.MouseDoubleClick
        CargarTransaccionesBancaria("Tarjeta débito", Lbl_TarjDeb.Text, Txt_TarjDebito1)
    End Sub

    Private Sub Lbl_TarjCred_Click(sender As Object, e As EventArgs) Handles Lbl_TarjCred.Click
        CargarTransaccionesBancaria("Tarjeta crédito", Lbl_TarjCred.Text, Txt_TarjCredito1)
    End Sub
    Private Sub Txt_TarjCredito1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_TarjCredito1.MouseDoubleClick
        CargarTransaccionesBancaria("Tarjeta crédito", Lbl_TarjCred.Text, Txt_TarjCredito1)
    End Sub

    Private Sub Lbl_TarjOM_Click(sender As Object, e As EventArgs) Handles Lbl_TarjOM.Click
        ' The "Tarjeta OM" type is tied to Txt_TarjetaUSD1, not to a box named after OM.
        CargarTransaccionesBancaria("Tarjeta OM", Lbl_TarjOM.Text, Txt_TarjetaUSD1)
    End Sub
    Private Sub Txt_TarjetaUSD1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles Txt_TarjetaUSD1.MouseDoubleClick
        CargarTransaccionesBancaria("Tarjeta OM", Lbl_TarjOM.Text, Txt_TarjetaUSD1)
    End Sub


#End Region

End Class
