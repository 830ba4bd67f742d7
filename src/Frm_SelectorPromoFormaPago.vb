' Lets the cashier pick a payment-method promotion from a caller-supplied table and applies it to
' the open invoice held by Frm_Main. Typing in the filter box narrows the grid through a DataView,
' and accepting a row (F2, Enter, double-click or the button) runs pasar. pasar writes the
' promotion code and its payment-method list to globals and updates the discount columns of every
' invoice line. Type "08" applies a fixed percentage, while type "09" first shows an amount dialog
' and derives the percentage from it. The main form's totals are then recomputed and the promotion
' amounts are stored in globals.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_SelectorPromoFormaPago

    ''' <summary>
    ''' Must be filled before the form loads and must hold the columns Codigo, Descripcion,
    ''' PagosDescripcion, PorcDescuento1, CodTipoPromo and ListaFormasDePago, because DarFormato and
    ''' pasar look them up by name.
    ''' </summary>
    Public DatosBusqueda As New DataTable

    Public MontoAplicado As Decimal = 0
    ''' <summary>
    ''' pasar sets this to zero before the "09" amount dialog opens. A zero value after the dialog
    ''' is read as cancellation, and any other value drives the discount calculation.
    ''' </summary>
    Public MontoAplicadoUsd As Decimal = 0

    Private Sub Frm_SelectorPromoFormaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 and Enter both accept the current row. Escape closes the form without applying
        ' anything.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.F4
                ResetearFiltros()
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                Btn_Aceptar.PerformClick()
        End Select

        ' This check sits outside the Select Case, so Ctrl+Alt with any key moves focus to the
        ' grid.
        If e.Control And e.Alt Then
            Grd_Busqueda.Focus()
            Grd_Busqueda.Select()
        End If

    End Sub

    Dim loaded As Boolean = False

    Private Sub Frm_SelectorPromoFormaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        ' The timer is one-shot; see Timer1_Tick.
        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()

        FormatearGrid(Me.Grd_Busqueda)

        loaded = True

        ' DarFormato runs after binding because it needs the generated columns. It hides every
        ' column first, so extra columns in DatosBusqueda stay hidden.
        Grd_Busqueda.DataSource = DatosBusqueda
        DarFormato()
        Grd_Busqueda.ClearSelection()
    End Sub

    Private Sub DarFormato()
        For I As Integer = 0 To Grd_Busqueda.Columns.Count - 1
            Grd_Busqueda.Columns(I).Visible = False
        Next

        Grd_Busqueda.Columns("Codigo").Visible = True
        Grd_Busqueda.Columns("Descripcion").Visible = True
        Grd_Busqueda.Columns("PagosDescripcion").Visible = True
        Grd_Busqueda.Columns("PorcDescuento1").Visible = True

        Grd_Busqueda.Columns("Codigo").DisplayIndex = 0
        Grd_Busqueda.Columns("Descripcion").DisplayIndex = 1
        Grd_Busqueda.Columns("PagosDescripcion").DisplayIndex = 2
        Grd_Busqueda.Columns("PorcDescuento1").DisplayIndex = 3

        Grd_Busqueda.Columns("Codigo").HeaderText = "Cod.Promocion"
        Grd_Busqueda.Columns("Descripcion").HeaderText = "Nombre"
        Grd_Busqueda.Columns("PagosDescripcion").HeaderText = "Formas de Pago"
        Grd_Busqueda.Columns("PorcDescuento1").HeaderText = "Porc. Descuento"

        Grd_Busqueda.Columns("PorcDescuento1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grd_Busqueda.Columns("PorcDescuento1").DefaultCellStyle.Format = "N2"

        Grd_Busqueda.Columns("Descripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Busqueda.Columns("PagosDescripcion").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    ''' <summary>
    ''' Builds a new DataView over DatosBusqueda on each call and rebinds the grid to it. The table
    ''' itself is never filtered, so an empty text shows every row with a non-null value in one of
    ''' the three columns again.
    ''' </summary>
    Private Sub Buscar()
        Try
            Dim DvBusqueda As New DataView

            Dim filt As String = String.Empty

            DvBusqueda.Table = DatosBusqueda

            Dim texto As String = txt_filtro.Text

            ' LIKE wildcard, bracket and quote characters are escaped so that they match literally.
            If texto.Contains("*") Or texto.Contains("%") Or texto.Contains("[") Or texto.Contains("]") Or texto.Contains("'") Then
                texto = EscapeLikeValueWildcards(texto)

            End If

            ' Prefix match on code, name or payment-method list, with the escaped text.
            filt = "Codigo LIKE '" + texto & "%' or " &
                    "Descripcion LIKE '" + texto & "%' or " &
                    "ListaFormasDePago LIKE '" + texto & "%'"
            ' A malformed filter expression throws here, and the Catch shows the message instead
            ' of crashing.
            DvBusqueda.RowFilter = filt
            Grd_Busqueda.DataSource = DvBusqueda
            Grd_Busqueda.Update()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, msg_app_error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the selected promotion to the invoice lines, recomputes the main form's totals,
    ''' stores the promotion amounts in globals and closes the form. With an empty grid it does
    ''' nothing.
    ''' </summary>
    Private Sub pasar()
        If Grd_Busqueda.RowCount = 0 Then Exit Sub
        Dim NumFil As Integer = 0
        Try
            ' CurrentCell can be Nothing when no cell is current. The resulting exception is
            ' turned into a "select a record" message.
            NumFil = Grd_Busqueda.CurrentCell.RowIndex
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Debe seleccionar un registro", "Información del Sistema")
            Exit Sub
        End Try

        Dim dt_local As New DataSet
        dt_local = Frm_Main.DatosFactura
        Dim TipoPromocion As String = Grd_Busqueda.Rows(NumFil).Cells("CodTipoPromo").Value
        CodPromocionFormaPago = Grd_Busqueda.Rows(NumFil).Cells("Codigo").Value
        ' ListaFormasDePago is semicolon-separated, so "X;Y" becomes a two-item list.
        Globales.GListaFormaPagoPromocion = Split(Grd_Busqueda.Rows(NumFil).Cells("ListaFormasDePago").Value,
                                                  ";").ToList

        ' Type "08" writes the same percentage to every invoice line and keeps it in the global
        ' percentage.
        If TipoPromocion = "08" Then
            G_PorcDescPromocionFormaPago = Grd_Busqueda.Rows(NumFil).Cells("PorcDescuento1").Value

            ' These are the LINE rows of the DataSet read from Frm_Main.DatosFactura, so the edits
            ' go to that DataSet.
            For Each row As DataRow In dt_local.Tables("LINE").Rows
                row("PorcDescFormPago") = Grd_Busqueda.Rows(NumFil).Cells("PorcDescuento1").Value
            Next

        ElseIf TipoPromocion = "09" Then
            'Aplicamos y mostramos la pantalla para aplicar el monto
            MontoAplicadoUsd = 0
            Frm_MontoAplicarPromoFormaPago.PorcDescPromo = Grd_Busqueda.Rows(NumFil).Cells("PorcDescuento1").Value

            Frm_MontoAplicarPromoFormaPago.Txt_TotalOriginal.Text = Globales.RemCurSymbol(Frm_Main.txt_total.Text)
            Frm_MontoAplicarPromoFormaPago.Txt_TotalOriginalUsd.Text = Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)

            ' This is the local-currency total minus the promotion percentage. For example, a
            ' total of 1000 at 10% gives 900.00. The USD field below uses the same formula.
            Frm_MontoAplicarPromoFormaPago.Txt_Total_Posible.Text =
                FormatNumber((Globales.RemCurSymbol(Frm_Main.txt_total.Text) -
                (Globales.RemCurSymbol(Frm_Main.txt_total.Text) *
                (Grd_Busqueda.Rows(NumFil).Cells("PorcDescuento1").Value / 100))), 2)

            Frm_MontoAplicarPromoFormaPago.Txt_Total_Posible_Usd.Text =
                FormatNumber((Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text) -
                (Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text) *
                (Grd_Busqueda.Rows(NumFil).Cells("PorcDescuento1").Value / 100))), 2)

            ' The amount to apply and the applied total are prefilled with the fully discounted
            ' totals.
            Frm_MontoAplicarPromoFormaPago.Txt_MontoAplicar.Text = Frm_MontoAplicarPromoFormaPago.Txt_Total_Posible.Text
            Frm_MontoAplicarPromoFormaPago.Txt_MontoAplicarUsd.Text = Frm_MontoAplicarPromoFormaPago.Txt_Total_Posible_Usd.Text

            Frm_MontoAplicarPromoFormaPago.Txt_TotalAplicado.Text = Frm_MontoAplicarPromoFormaPago.Txt_Total_Posible.Text
            Frm_MontoAplicarPromoFormaPago.Txt_TotalAplicadoUsd.Text = Frm_MontoAplicarPromoFormaPago.Txt_Total_Posible_Usd.Text

            Frm_MontoAplicarPromoFormaPago.ShowDialog()

            ' Clearing the code and list leaves no promotion pending. Exit Sub skips Me.Close, so
            ' the selector stays open.
            If MontoAplicadoUsd = 0 Then
                CodPromocionFormaPago = ""
                GListaFormaPagoPromocion.Clear()
                Exit Sub
            End If

            'El monto aplicado se utiliza para saber el porc_desc, luego el porc_desc_monto para saber el monto a descontar del pago

            'Monto a aplicar
            Dim Porc_Dto As Decimal = 1 - (Grd_Busqueda.Rows(NumFil).Cells("PorcDescuento1").Value / 100)

            'Monto Original = Monto aplicado / descuento
            Dim Monto_Original As Decimal = (MontoAplicadoUsd / Porc_Dto)

            Dim Monto_Dcto As Decimal = Monto_Original - MontoAplicadoUsd

            ' The applied USD amount is turned into an equivalent percentage of the whole invoice.
            ' For example, promo 10% and 90 applied gives Porc_Dto 0.9, Monto_Original 100 and
            ' Monto_Dcto 10. With a USD total of 200 the rate is 0.05, stored globally as 5. The
            ' USD total must be non-zero.
            Dim Nuevo_Porc_Dcto As Decimal = Monto_Dcto / CDec(Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text))
            'Porc Original en Globales.G_PorcDescPromocionFormaPago del Descuento

            Globales.G_PorcDescPromocionFormaPago = Nuevo_Porc_Dcto * 100

            Dim ListItemsFactura = dt_local.Tables("LINE").Rows

            Dim CantidadFilas = ListItemsFactura.Count
            Dim NumFila As Integer = 0

            Dim SumaMontoDctoUsd As Decimal = 0

            ' Each line gets its after-user-discount USD total times the rate, rounded to 2
            ' decimals, plus the matching percentage. Continuing the example, a line of 50 gets
            ' 2.50 and 5.00. A line whose total is not positive gets percentage 0.
            For Each rowFactura As DataRow In ListItemsFactura

                NumFila = NumFila + 1
                Dim Monto_Dcto_Aplic_Item As Decimal = 0.0
                Dim Porc_Dcto_Aplic_Item As Decimal = 0.0

                Dim TotalLineaDespDescUsuario As Decimal = rowFactura("TotalLineaDespDescUsd")

                Monto_Dcto_Aplic_Item = Decimal.Round(TotalLineaDespDescUsuario * Nuevo_Porc_Dcto, 2)

                SumaMontoDctoUsd = SumaMontoDctoUsd + Monto_Dcto_Aplic_Item

                If TotalLineaDespDescUsuario > 0 Then
                    Porc_Dcto_Aplic_Item = Decimal.Round((Monto_Dcto_Aplic_Item / TotalLineaDespDescUsuario) * 100, 2)
                End If

                rowFactura("PorcDescFormPago") = Porc_Dcto_Aplic_Item
                rowFactura("MontoDescuentoFormPagoUsd") = Monto_Dcto_Aplic_Item

            Next

        End If


        ' AcceptChanges commits the edits. The DataSet is handed back, and SumaFactura recomputes
        ' the totals that the branch below reads for type "08" and for other types.
        dt_local.AcceptChanges()
        Frm_Main.DatosFactura = dt_local
        Frm_Main.SumaFactura()

        ' Type "08" and unknown types take the recomputed invoice totals. Type "09" uses the
        ' applied USD amount, converted to local currency at the configured rate; for example, 90
        ' at a rate of 40 gives 3600.
        If TipoPromocion = "08" Then
            G_MontoBsFormaPagoPromocion = Globales.RemCurSymbol(Frm_Main.txt_total.Text)
            G_MontoUsdFormaPagoPromocion = Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)
        ElseIf TipoPromocion = "09" Then
            G_MontoBsFormaPagoPromocion = MontoAplicadoUsd * Globales.ConfigPOS.TasaCambio.TasaUsd
            G_MontoUsdFormaPagoPromocion = MontoAplicadoUsd
        Else
            G_MontoBsFormaPagoPromocion = Globales.RemCurSymbol(Frm_Main.txt_total.Text)
            G_MontoUsdFormaPagoPromocion = Globales.RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)
        End If

        Me.Close()
    End Sub

    Private Sub Grd_Busqueda_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grd_Busqueda.CellDoubleClick
        pasar()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        pasar()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ResetearFiltros()
    End Sub

    ''' <summary>
    ''' Filtering is skipped when the table has no rows.
    ''' </summary>
    Private Sub Txt_filtro_TextChanged(sender As Object, e As EventArgs) Handles txt_filtro.TextChanged
        If DatosBusqueda.Rows.Count > 0 Then
            Buscar()
        End If
    End Sub

    ''' <summary>
    ''' Stopping on the first tick makes this run once, about 100 ms after load. Focus then goes to
    ''' the filter box after the form has been displayed.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Me.Select()
        txt_filtro.Focus()
    End Sub

    ''' <summary>
    ''' Clearing the text raises TextChanged, which reruns Buscar with an empty prefix.
    ''' </summary>
    Private Sub ResetearFiltros()
        txt_filtro.Text = ""
        txt_filtro.Focus()
    End Sub

    ''' <summary>
    ''' The instance is disposed on close, so it cannot be shown again afterwards.
    ''' </summary>
    Private Sub Frm_SelectorPromoFormaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

End Class
