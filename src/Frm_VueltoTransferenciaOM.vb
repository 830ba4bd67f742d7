''' <summary>
''' Captures a "TRANSFERENCIA OM" payment in dollars and posts it into one of three calling forms,
''' chosen by Caso: "3" for Frm_Vueltos, "5" for Frm_Reintegro and "6" for Frm_CashBackFidelizacion.
''' On load it copies that caller's TRANSFERENCIA OM rows into a local table for the bank combo,
''' keeping each row's position in the caller's table, and prefills the available dollar amount.
''' Accept validates the input, writes the amount, bank text and position into the caller and clicks
''' the caller's Btn_Agregar. Cancel or closing unchecks the caller's Btn_TransferenciaOM. Caso must
''' be set before the form loads, since Load and the Accept, Cancel and Closed handlers branch on
''' it.
''' </summary>
Public Class Frm_VueltoTransferenciaOM
    ''' <summary>
    ''' Rebuilt on every load and bound to Cmb_bancos, with one row per matching payment method: its
    ''' Descripcion and its row index in the caller's DatosFormaPago.Tables(0).
    ''' </summary>
    Public DT_FormaPagoTransfOM As New DataTable("tabla")
    ''' <summary>
    ''' Only "3", "5" and "6" are handled in Load and Accept, so any other value loads no banks and
    ''' posts nothing.
    ''' </summary>
    Public Caso As String = "3"


    Private Sub Frm_Transferencia2_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
            Me.TopMost = True
            ComboBox1.Items.Clear()
            ComboBox1.Items.Add("DOLARES")
            ComboBox1.SelectedIndex = 0
            ' Sets the exchange rate display and zeroes the amount before the per-case branch
            ' below overwrites the amount.
            LimpiarControles()
            ' Reset drops columns as well as rows, so adding the two columns again does not fail
            ' when the form is loaded more than once.
            DT_FormaPagoTransfOM.Reset()
            DT_FormaPagoTransfOM.Columns.Add("Descripcion", GetType(String))
            DT_FormaPagoTransfOM.Columns.Add("Index", GetType(Integer))

            Select Case Caso
                Case "3"
                    ' The comparison is case-insensitive through ToUpper. The stored index is what
                    ' Accept later hands back to the caller as Posicion.
                    For Each row As DataRow In Frm_Vueltos.DatosFormaPago.Tables(0).AsEnumerable.
                      Where(Function(r) r.Field(Of String)("TipoFPago").ToUpper = "TRANSFERENCIA OM").
                    Select(Function(r) r)
                        Dim val As Integer = Frm_Vueltos.DatosFormaPago.Tables(0).Rows.IndexOf(row)
                        DT_FormaPagoTransfOM.Rows.Add(row.Field(Of String)("Descripcion"), val)
                    Next
                    ' Change due in local currency converted to dollars, e.g. 365.00 / 36.5 =
                    ' 10.00.
                    montousc = Frm_Vueltos.MontoVuelto / ConfigPOS.TasaCambio.TasaUsd
                Case "5"
                    For Each row As DataRow In Frm_Reintegro.DatosFormaPago.Tables(0).AsEnumerable.
                   Where(Function(r) r.Field(Of String)("TipoFPago").ToUpper = "TRANSFERENCIA OM").
                 Select(Function(r) r)
                        Dim val As Integer = Frm_Reintegro.DatosFormaPago.Tables(0).Rows.IndexOf(row)
                        DT_FormaPagoTransfOM.Rows.Add(row.Field(Of String)("Descripcion"), val)
                    Next
                    ' Reintegro converts with its own rate instead of the global ConfigPOS rate.
                    montousc = Frm_Reintegro.MontoReintegro / Frm_Reintegro.TasaCambioUSD_ReInt
                Case "6"
                    For Each row As DataRow In Frm_CashBackFidelizacion.DatosFormaPago.Tables(0).AsEnumerable.
                    Where(Function(r) r.Field(Of String)("TipoFPago").ToUpper = "TRANSFERENCIA OM").
                    Select(Function(r) r)
                        Dim val As Integer = Frm_CashBackFidelizacion.DatosFormaPago.Tables(0).Rows.IndexOf(row)
                        DT_FormaPagoTransfOM.Rows.Add(row.Field(Of String)("Descripcion"), val)
                    Next
                    ' Cashback offers the remaining balance: available USD balance minus the USD
                    ' total already applied, e.g. 50 - 20 = 30.
                    montousc = CDec(Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(Frm_CashBackFidelizacion.Txt_TotalUsd.Text)
            End Select

            Txt_Montous.Text = Picardecimales(FormatNumber(montousc), 2)
            ' Binding happens after the rows are filled, and ValueMember "Index" makes
            ' SelectedValue the caller row position.
            Cmb_bancos.DataSource = DT_FormaPagoTransfOM
            Cmb_bancos.DisplayMember = "Descripcion"
            Cmb_bancos.ValueMember = "Index"
            ComboBox1.SelectedIndex = 0
            Txt_comentario.Text = ""
            Txt_NtransaccionUSD.Text = ""
        Catch ex As Exception
            ' Any load error is only shown, and the form remains open with whatever was filled so
            ' far.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in this order, and each failure focuses the offending control and stops
    ''' before anything is written to the caller.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If String.IsNullOrWhiteSpace(Me.ComboBox1.Text) Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una moneda", "Información del Sistema")
            ComboBox1.Focus()
            Exit Sub
        End If

        ' A zero amount is rejected just like an empty one.
        If String.IsNullOrWhiteSpace(Me.Txt_Montous.Text) OrElse (CDec(Me.Txt_Montous.Text) = 0) Then
            FrmMensaje_SoloAceptar.Show("Debe introducir un monto ", "Información del Sistema")
            Txt_Montous.Focus()
            Exit Sub
        End If


        If String.IsNullOrWhiteSpace(Me.Cmb_bancos.Text) Then
            FrmMensaje_SoloAceptar.Show("Debe indicar el banco de la transferencia", "Información del Sistema")
            Cmb_bancos.Focus()
            Cmb_bancos.DroppedDown = True
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(Me.Txt_NtransaccionUSD.Text) Then
            FrmMensaje_SoloAceptar.Show("Debe indicar el número de operación", "Información del Sistema")
            Txt_NtransaccionUSD.Focus()
            Exit Sub


        End If
        ' The amount may not exceed what the caller still owes in dollars, or for cashback the
        ' same remaining balance computed on load.
        Select Case Caso
            Case "3"
                If CDec(Me.Txt_Montous.Text) > CDec(Frm_Vueltos.Txt_aPagarUSD.Text) Then
                    FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor", "Información del Sistema")
                    Txt_Montous.Focus()
                    Exit Sub
                End If

            Case "5"
                If CDec(Me.Txt_Montous.Text) > CDec(Frm_Reintegro.Txt_aPagarUSD.Text) Then
                    FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor", "Información del Sistema")
                    Txt_Montous.Focus()
                    Exit Sub
                End If

            Case "6"
                If CDec(Me.Txt_Montous.Text) > CDec(Frm_CashBackFidelizacion.Txt_SaldoUSD.Text) - CDec(Frm_CashBackFidelizacion.Txt_TotalUsd.Text) Then
                    FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor al saldo disponible", "Información del Sistema")
                    Txt_Montous.Focus()
                    Exit Sub
                End If
        End Select


        Try
            Select Case Caso
                Case "3"
                    ' When the full dollar amount is paid, the caller's local total is copied
                    ' directly rather than reconverted, so rounding cannot leave a remainder. For
                    ' example, 2.74 * 36.5 = 100.01, which would not match a 100.00 due.
                    If CDec(Me.Txt_Montous.Text) = CDec(Frm_Vueltos.Txt_aPagarUSD.Text) Then
                        Frm_Vueltos.Txt_Monto.Text = CDec(Frm_Vueltos.txt_aPagar.Text)
                    Else
                        Frm_Vueltos.Txt_Monto.Text = FormatNumber(CDec(Me.Txt_Montous.Text) * ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                    ' The caller's Btn_Agregar reads these fields, so they must be set before the
                    ' PerformClick below.
                    Frm_Vueltos.Lbl_FormaPago.Text = Me.Cmb_bancos.Text
                    Frm_Vueltos.Posicion = CInt(Cmb_bancos.SelectedValue)
                    Frm_Vueltos.Txt_Monto.Focus()
                    Frm_Vueltos.Txt_Monto.SelectAll()
                    Frm_Vueltos.Btn_Agregar.PerformClick()
                    Frm_Vueltos.Btn_TransferenciaOM.Checked = False
                Case "5"
                    If CDec(Me.Txt_Montous.Text) = CDec(Frm_Reintegro.Txt_aPagarUSD.Text) Then
                        Frm_Reintegro.Txt_Monto.Text = CDec(Frm_Reintegro.txt_aPagar.Text)
                    Else
                        Frm_Reintegro.Txt_Monto.Text = FormatNumber(CDec(Me.Txt_Montous.Text) * Frm_Reintegro.TasaCambioUSD_ReInt, 2)
                    End If
                    Frm_Reintegro.Lbl_FormaPago.Text = Me.Cmb_bancos.Text
                    Frm_Reintegro.Posicion = CInt(Cmb_bancos.SelectedValue)
                    Frm_Reintegro.Txt_Monto.Focus()
                    Frm_Reintegro.Txt_Monto.SelectAll()
                    Frm_Reintegro.Btn_Agregar.PerformClick()
                    Frm_Reintegro.Btn_TransferenciaOM.Checked = False
                Case "6"
                    ' Cashback receives both the dollar and the local amounts, plus the
                    ' transaction number and the bank, before its Btn_Agregar is clicked.
                    Frm_CashBackFidelizacion.Txt_MontoUsd.Text = FormatNumber(CDec(Me.Txt_Montous.Text), 2)
                    Frm_CashBackFidelizacion.Txt_MontoBs.Text = FormatNumber(CDec(Me.Txt_Montous.Text) * ConfigPOS.TasaCambio.TasaUsd, 2)
                    Frm_CashBackFidelizacion.Txt_NroTransaccion.Text = Me.Txt_NtransaccionUSD.Text
                    Frm_CashBackFidelizacion.Lbl_Banco.Text = Me.Cmb_bancos.Text
                    Frm_CashBackFidelizacion.Lbl_FormaPago.Text = Me.Cmb_bancos.Text
                    Frm_CashBackFidelizacion.Posicion = CInt(Cmb_bancos.SelectedValue)
                    Frm_CashBackFidelizacion.Txt_MontoBs.Focus()
                    Frm_CashBackFidelizacion.Txt_MontoBs.SelectAll()
                    Frm_CashBackFidelizacion.Btn_Agregar.PerformClick()
                    Frm_CashBackFidelizacion.Btn_TransferenciaOM.Checked = False
            End Select

            ' Close raises the Closed handler, which unchecks the caller's toggle again.
            Me.Close()
            Me.Dispose()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Picks the rate shown in Txt_tasa: Reintegro's own rate for "5", the global USD rate
    ''' otherwise. It also resets the amount to 0 formatted with two decimals.
    ''' </summary>
    Private Sub LimpiarControles()
        Select Case Caso
            Case "5"
                Txt_tasa.Text = Frm_Reintegro.TasaCambioUSD_ReInt
            Case Else
                Txt_tasa.Text = ConfigPOS.TasaCambio.TasaUsd
        End Select

        Txt_Montous.Text = FormatNumber(0, 2)
    End Sub
    ''' <summary>
    ''' Unchecks the toggle on the caller that opened this dialog, then closes without posting
    ''' anything.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Select Case Caso
            Case "3"
                Frm_Vueltos.Btn_TransferenciaOM.Checked = False
            Case "5"
                Frm_Reintegro.Btn_TransferenciaOM.Checked = False
            Case "6"
                Frm_CashBackFidelizacion.Btn_TransferenciaOM.Checked = False
        End Select

        Me.Close()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' SoloNum filters the key first. Enter then jumps to the bank combo and opens its list.
    ''' </summary>
    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Cmb_bancos.Focus()
            Cmb_bancos.DroppedDown = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close path, including the window's close box, so the caller's toggle is
    ''' cleared even when neither button was used.
    ''' </summary>
    Private Sub Frm_Transferencia2_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Select Case Caso
            Case "3"
                Frm_Vueltos.Btn_TransferenciaOM.Checked = False
            Case "5"
                Frm_Reintegro.Btn_TransferenciaOM.Checked = False
            Case "6"
                Frm_CashBackFidelizacion.Btn_TransferenciaOM.Checked = False
        End Select
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enter in the transaction number field submits through the same validation as the Accept
    ''' button.
    ''' </summary>
    Private Sub Txt_NtransaccionUSD_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NtransaccionUSD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the comment field only moves focus to Accept and does not submit.
    ''' </summary>
    Private Sub Txt_comentario_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_comentario.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.Focus()
        End If
    End Sub

    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_Montous.Focus()
        End If
    End Sub

    ''' <summary>
    ''' F2 and Escape map to Accept and Cancel, so the keyboard shortcuts follow the same paths as
    ''' the buttons.
    ''' </summary>
    Private Sub Frm_Transferencia2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Decimal separator handling for the amount is delegated to DecimalPointComa on each key
    ''' press.
    ''' </summary>
    Private Sub Txt_Montous_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Montous.KeyPress
        DecimalPointComa(sender, e)

    End Sub
End Class
