' Sets up the cash-in-foreign-currency payment form and cleans up when it is cancelled. On load,
' Caso decides whether amounts are read from Frm_Pago or Frm_PagoCred, and the IGTF settings and
' the user's answer decide the dollar amount to collect. The results go into the shared fields
' montousc, montousc1, montoOMreal, PagoTotalIGTF and DecimalesOM. Load then binds a denomination
' table from Ws to the grid and fills the totals. Cancel clears those shared fields and unchecks
' the opening button on both payment forms, so the next open starts from zero.
Partial Public Class Frm_EfectivoOM
    Inherits System.Windows.Forms.Form

#Region "Btn_cerrar"
    ''' <summary>
    ''' Both payment forms are unchecked because this handler does not check which one opened the
    ''' form.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Frm_Pago.Btn_EfectivoOM.Checked = False
        Frm_PagoCred.Btn_EfectivoOM.Checked = False
        MontoDom = 0
        totalD = 0
        DecimalesOM = 0
        PagoTotalIGTF = False
        Me.Close()
        Me.Dispose()
    End Sub
#End Region

#Region "Carga"
    Private Sub Frm_Efectivo2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Me.TopMost = False
        Me.Timer1.Start()
        Me.ComboBox1.Items.Clear()
        Me.ComboBox1.Items.Add("DOLARES")
        Me.ComboBox1.Items.Add("EUROS")
        Me.ComboBox1.Items.Add("PESOS")
        Me.ComboBox1.SelectedIndex = 0
        Me.Btn_DolarM.Checked = True
        Me.Btn_EuroM.Checked = False
        Me.Btn_PesoM.Checked = False
        Me.Btn_DolarM.Enabled = True
        Me.Btn_EuroM.Enabled = True
        ' When VisibleCOP is off, the peso button is hidden as well as disabled, so only dollars
        ' and euros can be picked.
        If ConfigPOS.Interfaces.VisibleCOP = True Then
            Me.Btn_PesoM.Enabled = True
        Else
            Me.Btn_PesoM.Visible = False
            Me.Btn_PesoM.Enabled = False
        End If

        AsignarTag()
        FormatoPantalla()

        HabilitarDenomiacion("D", False)
        ' Any exception here, such as CDec failing on non-numeric text, is swallowed. The amount
        ' fields then keep whatever values they held before.
        Try
            PagoTotalIGTF = False
            ' Caso "1" reads from Frm_Pago and any other value reads from Frm_PagoCred. The two
            ' branches are otherwise the same.
            If Caso = "1" Then
                ' With IGTF off for the company or for this till, the plain Txt_Usd amount is used
                ' and no surcharge is added.
                If ConfigEmpresa.IGTF = False OrElse ConfigCaja.IGTFCaja = False Then
                    montousc = Frm_Pago.Txt_Usd.Text
                    ' montoOMreal converts the remaining local amount to dollars. For example,
                    ' 3650 remaining at a rate of 36.5 gives 100.
                    montoOMreal = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    montousc1 = Frm_Pago.Txt_Usd.Text
                    PagoTotalIGTF = False

                Else
                    ' If the paid amount already covers the total and IGTF was charged, the
                    ' Txt_Usd1 amount is used without asking. Because this uses And rather than
                    ' AndAlso, all three conversions always run.
                    If CDec(Frm_Pago.Txt_Pagado.Text) >= CDec(Frm_Pago.Txt_aPagar.Text) And CDec(Frm_Pago.Txt_IGTF.Text) > 0 Then
                        montousc = Frm_Pago.Txt_Usd1.Text
                        montoOMreal = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        montousc1 = Frm_Pago.Txt_Usd1.Text
                        PagoTotalIGTF = False
                    Else
                        If Frm_Pago.GeneraIgft = True Then

                            If FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?", _
                                                               "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                ' Example: Txt_Usd 100, Txt_Usd1 100 and PorcIGTF 3 give 100 +
                                ' 100*3/100 = 103. montousc1 keeps the base of 100.
                                montousc = CDec(Frm_Pago.Txt_Usd.Text) + (CDec(Frm_Pago.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100
                                montoOMreal = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                montousc1 = Frm_Pago.Txt_Usd1.Text
                                PagoTotalIGTF = True
                            Else
                                montousc = Frm_Pago.Txt_Usd1.Text
                                montoOMreal = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                montousc1 = Frm_Pago.Txt_Usd1.Text
                                PagoTotalIGTF = False
                            End If
                        Else
                            montousc = Frm_Pago.Txt_Usd.Text
                            montoOMreal = CDec(Frm_Pago.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                            montousc1 = Frm_Pago.Txt_Usd.Text
                            PagoTotalIGTF = False
                        End If
                    End If
                End If
            Else

                If ConfigEmpresa.IGTF = False OrElse ConfigCaja.IGTFCaja = False Then
                    montousc = Frm_PagoCred.Txt_Usd.Text
                    montoOMreal = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                    montousc1 = Frm_PagoCred.Txt_Usd.Text
                    PagoTotalIGTF = False

                Else
                    If CDec(Frm_PagoCred.Txt_Pagado.Text) >= CDec(Frm_PagoCred.Txt_aPagar.Text) And CDec(Frm_PagoCred.Txt_IGTF.Text) > 0 Then
                        montousc = Frm_PagoCred.Txt_Usd1.Text
                        montoOMreal = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        montousc1 = Frm_PagoCred.Txt_Usd1.Text
                        PagoTotalIGTF = False
                    Else
                        If Frm_PagoCred.GeneraIgft = True Then
                            If FrmMensaje_AceptarCancelar.Show("¿DESEA COBRAR EL MONTO TOTAL MAS EL IGTF A GENERAR?", _
                                                               "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                                montousc = CDec(Frm_PagoCred.Txt_Usd.Text) + (CDec(Frm_PagoCred.Txt_Usd1.Text) * ConfigPOS.IGTF.PorcIGTF) / 100
                                montoOMreal = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                montousc1 = Frm_PagoCred.Txt_Usd1.Text
                                PagoTotalIGTF = True
                            Else
                                montousc = Frm_PagoCred.Txt_Usd1.Text
                                montoOMreal = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                                montousc1 = Frm_PagoCred.Txt_Usd1.Text
                                PagoTotalIGTF = False
                            End If
                        Else
                            montousc = Frm_PagoCred.Txt_Usd.Text
                            montoOMreal = CDec(Frm_PagoCred.Txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                            montousc1 = Frm_PagoCred.Txt_Usd.Text
                            PagoTotalIGTF = False
                        End If
                    End If
                End If
            End If
            montousc = Picardecimales(montousc, 2)
            Me.Txt_Montous.Text = FormatNumber(montousc, 2)
        Catch ex As Exception
        End Try


        ' This is the full value minus the value formatted to two decimals. For 12.3412 it is
        ' 12.3412 - 12.34 = 0.0012 and is kept as is. For 12.3456 the formatting rounds up to
        ' 12.35, so the result is negative and is rebuilt below.
        DecimalesOM = Convert.ToDouble(montoOMreal) - FormatNumber(montoOMreal, 2)
        If DecimalesOM < 0 Then
            Dim parte1, parte2, Entero, decimal1 As String
            ' The invariant string form is split on ".", whatever the machine's culture. The
            ' amount must also have a fractional part for W(1) to exist. For "12.3456", parte2 is
            ' "3456" and DecimalesOM becomes "0.00" & "56".
            Dim total2 As String = Convert.ToString(montoOMreal, Globalization.CultureInfo.InvariantCulture)
            total2 = Replace(total2, ",", "")
            total2 = Trim(total2)
            Dim W() As String
            W = total2.Split(".")
            Entero = W(0)
            decimal1 = W(1)
            parte1 = W(0)
            parte2 = W(1)
            DecimalesOM = Decimal.Parse("0.00" & parte2.Substring(2), Globalization.CultureInfo.InvariantCulture)
        End If
        Me.Txt_serial.Text = ""
        ' The grid is bound to the "LINE" table of the set returned for an empty code.
        EfectivoOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        EfectivoOM.GetChanges()
        Grd_Pagos2.DataSource = EfectivoOM.Tables("LINE")
        FormatearGrid(Grd_Pagos2)
        DarFormato()
        ' suma comes back from the formatted textbox. Since nothing has been paid yet, both the
        ' amount to pay and the remaining amount start equal to it. FormatNumber with -1 uses the
        ' regional default for the number of decimals.
        Dim suma As Decimal = Txt_Montous.Text
        Me.txt_aPagar.Text = FormatNumber(suma, -1)
        Me.txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text), -1)
        Me.Txt_Montous.Text = FormatNumber(suma, -1)
        Me.Txt_Montous.Focus()
        Me.Txt_Montous.SelectAll()

        Me.txt_Pagado.Text = FormatNumber(0, 2)
        ' This field shows the base amount without the IGTF surcharge, while Txt_Montous may
        ' include it when the user accepted the total plus IGTF.
        Me.txt_aPagarIGTF.Text = Picardecimales(montousc1, 2)
        ' MontoApagarUSD holds the amount that may include the surcharge, and
        ' MontoApagarUSDsinigtf holds the base amount.
        MontoApagarUSD = montousc
        MontoApagarUSDsinigtf = montousc1
        ' The button bar is disabled first, and then only the amount box and the payment-method
        ' controls are turned back on.
        DeshabilitarBotonera()
        Me.Txt_Montous.Enabled = True
        HabilitarFormaPago()
    End Sub
#End Region


End Class
