' Collects a dollar transfer payment for one of three calling forms chosen by Caso: "1" is
' Frm_Pago, "2" is Frm_PagoCred and "3" is Frm_CargarAnticipo. On load it lists the caller's
' payment methods of type TRANSFERENCIA OM. It converts the caller's bolivar amount to dollars at
' ConfigPOS.TasaCambio.TasaUsd and sets a ceiling, adding IGTF when both the company and the
' register enable it. Aceptar validates the entry and writes the dollar and bolivar amounts, the
' method and its row index back into the caller. It then clicks the caller's Btn_Agregar. The
' amount montousc is set in Load and reused in Aceptar, so Caso must be assigned before the form
' is shown.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_TransferenciaOM


    ''' <summary>
    ''' Selects the calling form and must be assigned before Load runs, because every Select Case in
    ''' this form branches on it; a value other than "1", "2" or "3" writes nothing back to any
    ''' caller.
    ''' </summary>
    Public Caso As String = ""
    ''' <summary>
    ''' Transfer methods offered in Cmb_bancos: Descripcion is displayed, and Index is the row
    ''' position in the caller's DatosFormaPago table, which Aceptar passes on as the caller's
    ''' Posicion.
    ''' </summary>
    Public DT_FormaPagoTransfOM As New DataTable("tabla")

    ''' <summary>
    ''' Dollar amount shown when Load finished; Aceptar compares the entry against it to tell
    ''' whether the cashier edited the proposed amount.
    ''' </summary>
    Dim MontoOriginal As Decimal
    ''' <summary>
    ''' Sub-cent remainder lost when the total-plus-IGTF amount is shown at two decimals; it is
    ''' added back in case 1 only when the amount is left unedited.
    ''' </summary>
    Dim Diferenciadecimal As Decimal = 0.00D

    '*** Variable para discriminar si el monto a distribuir es total (monto mas IGTF) para mejorar calculos en pagos mixtos
    Private PagoTotalIGTFTransf As Boolean = False
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ' Checks run in on-screen order and stop at the first failure, putting focus on the field
        ' to correct.
        If ComboBox1.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una moneda", "Información del Sistema")
            ComboBox1.Focus()
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(Txt_Montous.Text.Trim) Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar un monto", "Información del Sistema")
            Txt_Montous.Focus()
            Exit Sub
        End If
        If CDec(Txt_Montous.Text) = 0.00D Then
            FrmMensaje_SoloAceptar.Show("El monto ingresar debe ser mayor a cero", "Información del Sistema")
            Txt_Montous.Focus()
            Exit Sub
        End If

        If Cmb_bancos.SelectedIndex < 0 Then
            FrmMensaje_SoloAceptar.Show("Debe indicar el banco de la transferencia", "Información del Sistema")
            Cmb_bancos.Focus()
            Exit Sub
        End If

        If String.IsNullOrWhiteSpace(Txt_NtransaccionUSD.Text.Trim) Then
            FrmMensaje_SoloAceptar.Show("Debe indicar el número de operación", "Información del Sistema")
            Txt_NtransaccionUSD.Focus()
            Exit Sub
        End If
        ' txt_montoMax already carries a 0.01 tolerance from Load, so an amount up to one cent
        ' above the balance passes; a higher amount resets the field to 0.00.
        If CDec(Txt_Montous.Text) > CDec(txt_montoMax.Text) Then
            FrmMensaje_SoloAceptar.Show("El monto a pagar no puede ser mayor", "Información del Sistema")
            Txt_Montous.Text = FormatNumber(0, 2)
            Txt_Montous.Focus()
            Exit Sub
        End If


        Try

            Dim PagoSinIGTF As Decimal
            Try
                ' For callers 1 and 2, an entry that differs from the caller's pending dollars is
                ' a partial (mixed) payment, so the entered amount replaces the load-time
                ' conversion in montousc.
                Select Case Caso
                    Case "1"
                        Dim MontoUSD As Decimal = CDec(Frm_Pago.Txt_Usd.Text)

                        '*** Toma el monto en divisas con el cual realizará el cálculo
                        If CDec(Frm_Pago.Txt_Usd.Text) <> CDec(Txt_Montous.Text) Then
                            '**** Se estàn pagando solo montos en divisas a nivel de pagos mixtos
                            montousc = CDec(Txt_Montous.Text)
                        End If

                    Case "2"
                        Dim MontoUSD As Decimal = CDec(Frm_PagoCred.Txt_Usd.Text)
                        '*** Toma el monto en divisas con el cual realizará el cálculo
                        If CDec(Frm_PagoCred.Txt_Usd.Text) <> CDec(Txt_Montous.Text) Then
                            '**** Se estàn pagando solo montos en divisas a nivel de pagos mixtos
                            montousc = CDec(Txt_Montous.Text) 'Ajuste ocurrido entre cargar pagos y hacer click en el boton pago
                        End If
                    Case "3"

                End Select
                ' PagoSinIGTF is montousc at two decimals; if Picardecimales throws, the unrounded
                ' value is used instead.
                PagoSinIGTF = Picardecimales(montousc, 2)
            Catch ex As Exception
                PagoSinIGTF = montousc
            End Try
            '******

            Select Case Caso
                Case "1"

                    ' Partial payment: the entered amount is sent. If it is still the amount
                    ' proposed at load, Diferenciadecimal is restored: with 10.304 computed and
                    ' 10.30 shown, 0.004 is added back and 10.304 is recorded.
                    If CDec(Frm_Pago.Txt_Usd.Text) <> CDec(Txt_Montous.Text) Then


                        Dim MontoTotal As Decimal = CDec(Txt_Montous.Text)
                        If MontoOriginal = CDec(Txt_Montous.Text) Then
                            MontoTotal += Diferenciadecimal
                            montousc += Diferenciadecimal
                        End If
                        montousc1 = MontoTotal
                        ' The caller's bolivar field is the dollar amount times the current rate;
                        ' both fields receive the values through implicit conversion to text.
                        Frm_Pago.Txt_Monto.Text = montousc1 * ConfigPOS.TasaCambio.TasaUsd
                        Frm_Pago.Txt_Usd.Text = montousc1

                    Else
                        ' Full payment: the caller gets the two-decimal amount, and montousc1
                        ' keeps the difference between montousc and the entered amount.
                        Dim MontoTotal As Decimal = PagoSinIGTF
                        Frm_Pago.Txt_Monto.Text = MontoTotal * ConfigPOS.TasaCambio.TasaUsd
                        montousc1 = montousc - CDec(Txt_Montous.Text)
                        Frm_Pago.Txt_Usd.Text = PagoSinIGTF

                    End If

                    ' All caller fields, including Posicion from the selected row index, are set
                    ' before the caller's Btn_Agregar is clicked, and the toggle that opened this
                    ' dialog is unchecked afterwards.
                    Frm_Pago.PagoTotalIGTFTransf = PagoTotalIGTFTransf
                    Frm_Pago.Lbl_FormaPago.Text = Cmb_bancos.Text
                    Frm_Pago.Posicion = CInt(Cmb_bancos.SelectedValue)
                    Frm_Pago.Txt_Monto.Focus()
                    Frm_Pago.Txt_Monto.SelectAll()
                    Frm_Pago.Btn_Agregar.PerformClick()

                    Frm_Pago.Btn_TransferenciaOM.Checked = False

                Case "2"

                    ' Same flow as case 1, except that a partial payment is sent without the
                    ' Diferenciadecimal adjustment.
                    If CDec(Frm_PagoCred.Txt_Usd.Text) <> CDec(Txt_Montous.Text) Then
                        Dim MontoTotal As Decimal = CDec(Txt_Montous.Text)
                        montousc1 = MontoTotal
                        Frm_PagoCred.Txt_Monto.Text = montousc1 * ConfigPOS.TasaCambio.TasaUsd
                        Frm_PagoCred.Txt_Usd.Text = montousc1

                    Else
                        Dim MontoTotal As Decimal = PagoSinIGTF
                        Frm_PagoCred.Txt_Monto.Text = MontoTotal * ConfigPOS.TasaCambio.TasaUsd
                        montousc1 = montousc - CDec(Txt_Montous.Text)
                        Frm_PagoCred.Txt_Usd.Text = PagoSinIGTF.ToString
                    End If

                    Frm_PagoCred.PagoTotalIGTFTransf = PagoTotalIGTFTransf
                    Frm_PagoCred.Lbl_FormaPago.Text = Cmb_bancos.Text
                    Frm_PagoCred.Posicion = CInt(Cmb_bancos.SelectedValue)
                    Frm_PagoCred.Txt_Monto.Focus()
                    Frm_PagoCred.Txt_Monto.SelectAll()
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                    Frm_PagoCred.Btn_TransferenciaOM.Checked = False


                Case "3"
                    ' Advance load: the dollar amount, its bolivar equivalent, the method, its row
                    ' index and the operation number go into Frm_CargarAnticipo before its Agregar
                    ' is clicked.
                    Frm_CargarAnticipo.Txt_MontoBs.Text = CDec(Txt_Montous.Text) * ConfigPOS.TasaCambio.TasaUsd
                    Frm_CargarAnticipo.Txt_MontoUsd.Text = CDec(Txt_Montous.Text)
                    Frm_CargarAnticipo.Lbl_Banco.Text = Cmb_bancos.Text
                    Frm_CargarAnticipo.Lbl_FormaPago.Text = Cmb_bancos.Text
                    Frm_CargarAnticipo.Posicion = CInt(Cmb_bancos.SelectedValue)

                    Frm_CargarAnticipo.Txt_NroTransaccion.Text = Txt_NtransaccionUSD.Text

                    'Hace el click y cerrar el formulario
                    Frm_CargarAnticipo.Txt_MontoUsd.Focus()
                    Frm_CargarAnticipo.Txt_MontoUsd.SelectAll()
                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
            End Select


            ' Close and Dispose run only when every step above completed; an exception is absorbed
            ' by the empty Catch and leaves the dialog open.
            Me.Close()
            Me.Dispose()

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Cancel unchecks the caller's transfer toggle and clears its IGTF-total flag, so the caller
    ''' does not keep a total-plus-IGTF choice made in this dialog; case 3 only closes.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click

        Select Case Caso
            Case "1"
                Frm_Pago.Btn_TransferenciaOM.Checked = False
                Frm_Pago.PagoTotalIGTFTransf = False
            Case "2"
                Frm_PagoCred.Btn_TransferenciaOM.Checked = False
                Frm_PagoCred.PagoTotalIGTFTransf = False
        End Select
        Me.Close()
    End Sub
    ''' <summary>
    ''' TopMost keeps the dialog above the calling form; ComboBox1 offers only DOLARES and is
    ''' preselected further down.
    ''' </summary>
    Private Sub Frm_Transferencia2_Load(sender As Object, e As EventArgs) Handles Me.Load
        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Me.TopMost = True

        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("DOLARES")

        ' Rows and columns are cleared and rebuilt on every load, so a second Load on the same
        ' instance does not fail by adding a column name that already exists.
        DT_FormaPagoTransfOM.Clear()
        DT_FormaPagoTransfOM.Columns.Clear()
        DT_FormaPagoTransfOM.Columns.Add("Descripcion", GetType(String))
        DT_FormaPagoTransfOM.Columns.Add("Index", GetType(Integer))

        Select Case Caso
            Case "1"

                ' Keeps rows whose TipoFPago is TRANSFERENCIA OM regardless of case and stores i,
                ' so the selection maps back to the caller's row even though other rows are
                ' skipped; matches at rows 0, 3 and 5 become three entries with values 0, 3 and 5.
                For i = 0 To Frm_Pago.DatosFormaPago.Tables(0).Rows.Count - 1
                    If Frm_Pago.DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "TRANSFERENCIA OM" Then
                        DT_FormaPagoTransfOM.Rows.Add(Frm_Pago.DatosFormaPago.Tables(0).Rows(i)("Descripcion"), i)
                    End If
                Next

            Case "2"

                For i = 0 To Frm_PagoCred.DatosFormaPago.Tables(0).Rows.Count - 1
                    If Frm_PagoCred.DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "TRANSFERENCIA OM" Then
                        DT_FormaPagoTransfOM.Rows.Add(Frm_PagoCred.DatosFormaPago.Tables(0).Rows(i)("Descripcion"), i)
                    End If
                Next

            Case "3"

                For i = 0 To Frm_CargarAnticipo.DatosFormaPago.Tables(0).Rows.Count - 1
                    If Frm_CargarAnticipo.DatosFormaPago.Tables(0).Rows(i)("TipoFPago").ToString.ToUpper = "TRANSFERENCIA OM" Then
                        DT_FormaPagoTransfOM.Rows.Add(Frm_CargarAnticipo.DatosFormaPago.Tables(0).Rows(i)("Descripcion"), i)
                    End If
                Next

        End Select

        Cmb_bancos.DataSource = DT_FormaPagoTransfOM
        Cmb_bancos.DisplayMember = "Descripcion"
        Cmb_bancos.ValueMember = "Index"

        ComboBox1.SelectedIndex = 0
        Txt_tasa.Text = ConfigPOS.TasaCambio.TasaUsd
        Dim dCambios As Decimal = 0.00D

        ' montousc is the caller's pending bolivars divided by the rate; for example, 1000 at a
        ' rate of 40 gives 25.00. dCambios keeps the unrounded quotient for the IGTF remainder. If
        ' the conversion fails, the textbox shows whatever montousc already held.
        Try
            Select Case Caso
                Case "1"
                    Dim MontoBs As Decimal = CDec(Frm_Pago.Txt_Monto.Text)
                    montousc = Frm_Pago.Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd

                Case "2"
                    Dim MontoBs As Decimal = CDec(Frm_PagoCred.Txt_Monto.Text)
                    montousc = Frm_PagoCred.Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd
                Case "3"
                    Dim MontoBs As Decimal = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text)
                    montousc = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd
            End Select
            dCambios = montousc
            montousc = Picardecimales(montousc, 2)

            Txt_Montous.Text = montousc

        Catch ex As Exception
            Txt_Montous.Text = montousc
        End Try

        'Cargar Máximo a Pagar
        PagoTotalIGTFTransf = False
        ' txt_montoMax is the ceiling Aceptar enforces, the relevant dollar balance plus 0.01 in
        ' cases 1 and 2; without IGTF at both company and register the balance is the caller's
        ' Txt_Usd.
        Select Case Caso
            Case "1"
                If Not (ConfigEmpresa.IGTF And ConfigCaja.IGTFCaja) Then
                    txt_montoMax.Text = Convert.ToDouble(CDec(Frm_Pago.Txt_Usd.Text)) + 0.01

                Else
                    ' When the caller is already covered but IGTF is still owed, the amount and
                    ' the ceiling come from Txt_Usd1, and the amount stays editable.
                    If CDec(Frm_Pago.Txt_Pagado.Text) >= CDec(Frm_Pago.Txt_aPagar.Text) And CDec(Frm_Pago.Txt_IGTF.Text) > 0 Then
                        txt_montoMax.Text = Convert.ToDouble(CDec(Frm_Pago.Txt_Usd1.Text)) + 0.01
                        Txt_Montous.Text = Picardecimales(CDec(Frm_Pago.Txt_Usd1.Text), 2)
                        Txt_Montous.Enabled = True
                    Else
                        ' If the caller generates IGTF and the POS allows charging it through this
                        ' method, the cashier decides whether this transfer covers the total plus
                        ' IGTF; a result of 1 means accept.
                        If Frm_Pago.GeneraIgft = True And ConfigPOS.IGTF.CobrarIGTFEnTransfOM = True Then
                            Dim RError As Integer = FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?", "Información del Sistema", "Aceptar", "Cancelar")
                            If RError = 1 Then
                                ' The ceiling adds IGTF on Txt_Usd1 at two decimals. Example:
                                ' dCambios 10.004, Txt_Usd1 10, PorcIGTF 3: IGTF 0.30, amount
                                ' 10.00 + 0.30 = 10.30, Montomax 10.304, Diferenciadecimal 0.004.
                                ' The flag then tells Aceptar and the caller that the amount
                                ' includes IGTF.
                                txt_montoMax.Text = Convert.ToDouble(CDec(Frm_Pago.Txt_Usd.Text)) + Convert.ToDouble(FormatNumber(((CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100), 2)) + 0.01
                                Dim Montomax As Decimal = dCambios + ((CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100)
                                Txt_Montous.Text = Convert.ToDouble(CDec(Txt_Montous.Text)) + Convert.ToDouble(FormatNumber(((CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100), 2))
                                Diferenciadecimal = 0.00D
                                If Montomax > CDec(Txt_Montous.Text) Then Diferenciadecimal = Montomax - CDec(Txt_Montous.Text)
                                PagoTotalIGTFTransf = True
                            Else
                                ' Declined: only Txt_Usd1 is proposed, without IGTF, and the
                                ' cashier may edit it.
                                txt_montoMax.Text = Convert.ToDouble(CDec(Frm_Pago.Txt_Usd1.Text)) + 0.01
                                Txt_Montous.Text = Picardecimales(CDec(Frm_Pago.Txt_Usd1.Text), 2)
                                Txt_Montous.Enabled = True
                            End If
                        Else
                            txt_montoMax.Text = Convert.ToDouble(CDec(Frm_Pago.Txt_Usd.Text)) + 0.01

                        End If
                    End If
                End If
                ' txt_tpagar shows the dollars to collect: the amount itself when it already
                ' includes IGTF or IGTF is off, otherwise the amount plus IGTF on Txt_Usd1 at two
                ' decimals.
                txt_tpagar.Text = If(PagoTotalIGTFTransf OrElse Not (ConfigEmpresa.IGTF And ConfigCaja.IGTFCaja), Convert.ToDouble(CDec(Txt_Montous.Text)), Convert.ToDouble(CDec(Txt_Montous.Text)) + Convert.ToDouble(FormatNumber(((CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100), 2)))


            ' Mirrors case 1 against Frm_PagoCred, with the same prompt and the same remainder
            ' calculation.
            Case "2"
                If Not (ConfigEmpresa.IGTF And ConfigCaja.IGTFCaja) Then
                    txt_montoMax.Text = Convert.ToDouble(CDec(Frm_PagoCred.Txt_Usd.Text)) + 0.01

                Else
                    If CDec(Frm_PagoCred.Txt_Pagado.Text) >= CDec(Frm_PagoCred.Txt_aPagar.Text) And CDec(Frm_PagoCred.Txt_IGTF.Text) > 0 Then
                        txt_montoMax.Text = Convert.ToDouble(CDec(Frm_PagoCred.Txt_Usd1.Text)) + 0.01
                        Txt_Montous.Text = Picardecimales(CDec(Frm_PagoCred.Txt_Usd1.Text), 2)
                        Txt_Montous.Enabled = True
                    Else
                        If Frm_PagoCred.GeneraIgft = True And ConfigPOS.IGTF.CobrarIGTFEnTransfOM = True Then
                            Dim RError As Integer = FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?", "Información del Sistema", "Aceptar", "Cancelar")
                            If RError = 1 Then
                                txt_montoMax.Text = Convert.ToDouble(CDec(Frm_PagoCred.Txt_Usd.Text)) + Convert.ToDouble(FormatNumber(((CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100), 2)) + 0.01
                                Dim Montomax As Decimal = dCambios + ((CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100)
                                Txt_Montous.Text = Convert.ToDouble(CDec(Txt_Montous.Text)) + Convert.ToDouble(FormatNumber(((CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100), 2))
                                Diferenciadecimal = 0.00D
                                If Montomax > CDec(Txt_Montous.Text) Then Diferenciadecimal = Montomax - CDec(Txt_Montous.Text)
                                PagoTotalIGTFTransf = True
                            Else
                                txt_montoMax.Text = Convert.ToDouble(CDec(Frm_PagoCred.Txt_Usd1.Text)) + 0.01
                                Txt_Montous.Text = Picardecimales(CDec(Frm_PagoCred.Txt_Usd1.Text), 2)
                                Txt_Montous.Enabled = True
                            End If
                        Else
                            txt_montoMax.Text = Convert.ToDouble(CDec(Frm_PagoCred.Txt_Usd.Text)) + 0.01

                        End If
                    End If
                End If
                txt_tpagar.Text = If(PagoTotalIGTFTransf OrElse Not (ConfigEmpresa.IGTF And ConfigCaja.IGTFCaja), Convert.ToDouble(CDec(Txt_Montous.Text)), Convert.ToDouble(CDec(Txt_Montous.Text)) + Convert.ToDouble(FormatNumber(((CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100), 2)))

            Case "3"
                ' Advance loads get a ceiling no entry reaches, and the total to collect equals
                ' the amount.
                txt_montoMax.Text = 9999999999.99999D
                txt_tpagar.Text = CDec(Txt_Montous.Text)

        End Select


        ' Captured after any IGTF was added, so it holds exactly the text Aceptar compares the
        ' entry against.
        MontoOriginal = CDec(Txt_Montous.Text)

        Txt_comentario.Text = ""
        ' No method is preselected, so the SelectedIndex check in Aceptar forces an explicit
        ' choice.
        Cmb_bancos.SelectedIndex = -1
        Txt_NtransaccionUSD.Text = ""

    End Sub
    ''' <summary>
    ''' Enter moves to the method list and opens it, following the keyboard order currency, amount,
    ''' method, operation number, accept.
    ''' </summary>
    Private Sub Txt_Montous_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Montous.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Cmb_bancos.Focus()
            Cmb_bancos.DroppedDown = True
        End If
    End Sub
    Private Sub Frm_Transferencia2_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Me.Close()
    End Sub
    ''' <summary>
    ''' Enter on the operation number submits through the same Aceptar validation.
    ''' </summary>
    Private Sub Txt_NtransaccionUSD_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NtransaccionUSD.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Enter here only moves focus to Aceptar and does not submit.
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
    ''' F2 and Escape go through PerformClick, so the same validation and cleanup run as with the
    ''' buttons.
    ''' </summary>
    Private Sub Frm_Transferencia2_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub
    Private Sub Txt_Montous_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Montous.KeyPress
        DecimalPointComa(sender, e)
    End Sub
End Class
