' Collects foreign-currency cash for a customer advance, one bill at a time, and passes the total
' to Frm_CargarAnticipo. Load makes dollars the default currency and binds the grid to the "LINE"
' table of EfectivoOM. Each Agregar click runs Calculamonto once, or once per serial when
' RequiereSerial is set, adding a bill row and updating txt_Pagado, MontoTemp, MontoDom and
' totalD. Aceptar checks that the bills cover the paid amount and works out the change. It then
' fills the caller's amount boxes, presses the caller's Agregar button and copies the rows into
' DenominacionEfectivoOM before closing.
Imports KLK_ComponentesVisuales.Buttons
Partial Public Class Frm_EfectivoOM_Anticipo
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancelar.Click
        ' Cancelling unchecks the caller's cash button and zeroes the shared accumulators so the
        ' next opening starts from zero. Rows already in EfectivoOM are not copied to
        ' DenominacionEfectivoOM on this path.
        Frm_CargarAnticipo.Btn_EfectivoOM.Checked = False
        MontoDom = 0
        totalD = 0
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Frm_Efectivo2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = False
        Timer1.Start()
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("DOLARES")
        ComboBox1.Items.Add("EUROS")
        ComboBox1.Items.Add("PESOS")
        ComboBox1.SelectedIndex = 0

        Btn_DolarM.Checked = True
        Btn_EuroM.Checked = False
        Btn_PesoM.Checked = False

        Btn_DolarM.Enabled = True
        Btn_EuroM.Enabled = True
        ' When configuration hides COP, the pesos button is hidden as well as disabled, so
        ' Calculamonto can only see dollars or euros checked.
        If ConfigPOS.Interfaces.VisibleCOP = True Then
            Btn_PesoM.Enabled = True
        Else
            Btn_PesoM.Visible = False
            Btn_PesoM.Enabled = False
        End If

        AsignarTag()
        Formatopantalla()
        HabilitarDenomiacion("D")
        ' The rate box starts with the USD rate; Calculamonto refuses to add a bill while this box
        ' is empty or shows a formatted zero.
        Txt_tasa.Text = ConfigPOS.TasaCambio.TasaUsd
        Try
            Txt_Montous.Text = FormatNumber(0, 2)
        Catch ex As Exception

        End Try
        Txt_serial.Text = ""
        EfectivoOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
        EfectivoOM.GetChanges()
        ' The grid is bound directly to the LINE table, so rows that Calculamonto adds to
        ' EfectivoOM show up without rebinding.
        Grd_Pagos2.DataSource = EfectivoOM.Tables("LINE")

        FormatearGrid(Grd_Pagos2)

        Call DarFormato()

        Txt_tasa.Focus()
        Dim monto As Decimal
        ' This re-parses the formatted zero and formats it again with default digits before the
        ' amount box takes focus.
        monto = CDec(Txt_Montous.Text)
        Txt_Montous.Text = FormatNumber(monto)

        Txt_Montous.Focus()
        Txt_Montous.SelectAll()

        txt_Pagado.Text = FormatNumber(0, 2)
        DeshabilitarBotonera()


        Txt_Montous.Enabled = True
        HabilitarFormaPago()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Dim Total As Decimal
        Try

            If EfectivoOM.Tables(0).Rows.Count > 0 Then

                ' Sums the full face value of every bill row. For example, bills of 20 and 20 give
                ' 40, which is rejected against a paid amount of 50.
                For i As Integer = 0 To EfectivoOM.Tables(0).Rows.Count - 1
                    Total = Total + EfectivoOM.Tables(0).Rows(i).Item("Denominacion")
                Next
            End If

            If Total < CDbl(txt_Pagado.Text) Then

                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")

                Exit Sub
            End If

            If Grd_Pagos2.Rows.Count = 0 Then
                FrmMensaje_SoloAceptar.Show("Falta por incluir denominación de billetes", "Información del Sistema")
                Exit Sub
            End If

            VueltoDolar = 0.0
            ValorVueltoDolar = 0.0
            ValorVueltoDolarTotal = 0.0
            Dim Ttot As Decimal

            ' VueltoDolar ends as the sum of grid denominations. ValorVueltoDolar is overwritten
            ' on each pass, so only its last value counts: bills 50+20 against 65 paid give 5.00
            ' change.
            For i As Integer = 0 To Grd_Pagos2.Rows.Count - 1
                VueltoDolar = VueltoDolar + Grd_Pagos2.Rows(i).Cells("Denominacion").Value
                ValorVueltoDolar = FormatNumber(VueltoDolar - CDbl(txt_Pagado.Text), 2)

            Next

            ' The text box is converted implicitly for the comparison; change is reported and
            ' converted only when the bills exceed the paid amount.
            If VueltoDolar > txt_Pagado.Text Then
                FrmMensaje_SoloAceptar.Show("La operación generará cambio a favor del cliente por un monto de : " & ValorVueltoDolar & " " & ComboBox1.Text & " ", "Información del Sistema")
                If Btn_DolarM.Checked = True Then
                    ValorVueltoDolarTotal = ValorVueltoDolarTotal + ValorVueltoDolar
                    ' Dollar change is expressed in local currency at TasaUsd, e.g. 5 × 36 = 180.
                    ValorVueltoDolar = ValorVueltoDolarTotal * ConfigPOS.TasaCambio.TasaUsd
                    Ttot = ValorVueltoDolarTotal * ConfigPOS.TasaCambio.TasaUsd

                ElseIf Btn_EuroM.Checked = True Then
                    ValorVueltoDolarTotal = ValorVueltoDolarTotal + ValorVueltoDolar
                    ValorVueltoDolar = ValorVueltoDolarTotal * ConfigPOS.TasaCambio.TasaEuro
                    Ttot = ValorVueltoDolarTotal * ConfigPOS.TasaCambio.TasaEuro
                Else
                    ValorVueltoDolarTotal = ValorVueltoDolarTotal + ValorVueltoDolar
                    ' Pesos change is first valued at the USD rate and then divided by the pesos
                    ' rate.
                    ValorVueltoDolar = (ValorVueltoDolarTotal * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos
                    Ttot = (ValorVueltoDolarTotal * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos

                End If
            End If


            ' Ttot stays zero when no change arose, so ValorVueltoDolar is reset to zero in that
            ' case.
            ValorVueltoDolar = Ttot
            VueltoDolar = 0.0
            If Btn_DolarM.Checked = True Then
                Frm_CargarAnticipo.Txt_MontoBs.Focus()
                ' For dollars, MontoBs is paid × TasaUsd (65 × 36 = 2340) and MontoUsd is the paid
                ' amount itself.
                Frm_CargarAnticipo.Txt_MontoBs.Text = CDec(txt_Pagado.Text) * ConfigPOS.TasaCambio.TasaUsd
                Frm_CargarAnticipo.Txt_MontoUsd.Text = CDec(txt_Pagado.Text)
                Frm_CargarAnticipo.Txt_MontoUsd.Focus()
                Frm_CargarAnticipo.Txt_MontoUsd.SelectAll()
                EfectivoOM.GetChanges()
                ' The caller's add button reads these text boxes, so they must be filled before
                ' PerformClick.
                Frm_CargarAnticipo.Btn_Agregar.PerformClick()

            ElseIf Btn_EuroM.Checked = True Then
                ' For euros, MontoBs is paid × TasaEuro and MontoUsd is that local amount divided
                ' by TasaUsd.
                Frm_CargarAnticipo.Txt_MontoBs.Text = CDec(txt_Pagado.Text) * ConfigPOS.TasaCambio.TasaEuro
                Dim d1 As Decimal = Frm_CargarAnticipo.Txt_MontoBs.Text / ConfigPOS.TasaCambio.TasaEuro
                Frm_CargarAnticipo.Txt_MontoUsd.Text = CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd
                Frm_CargarAnticipo.Txt_MontoUsd.Focus()
                Frm_CargarAnticipo.Txt_MontoUsd.SelectAll()
                EfectivoOM.GetChanges()
                Frm_CargarAnticipo.Btn_Agregar.PerformClick()

            Else
                ' For pesos, the paid amount is multiplied by TasaUsd and divided by TasaPesos.
                ' MontoUsd is then derived back from that value.
                Frm_CargarAnticipo.Txt_MontoBs.Text = (CDec(txt_Pagado.Text * ConfigPOS.TasaCambio.TasaUsd) / ConfigPOS.TasaCambio.TasaPesos)
                Dim d1 As Decimal = Frm_CargarAnticipo.Txt_MontoBs.Text * (ConfigPOS.TasaCambio.TasaPesos / ConfigPOS.TasaCambio.TasaUsd)
                Frm_CargarAnticipo.Txt_MontoUsd.Text = (CDec(Frm_CargarAnticipo.Txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd)
                Frm_CargarAnticipo.Txt_MontoBs.Focus()
                Frm_CargarAnticipo.Txt_MontoBs.SelectAll()
                EfectivoOM.GetChanges()
                Frm_CargarAnticipo.Btn_Agregar.PerformClick()
            End If

            Frm_CargarAnticipo.Btn_EfectivoOM.Checked = False
            ' Copying the rows into DenominacionEfectivoOM lets later Calculamonto calls find this
            ' currency and reuse its IDPagoOM.
            For linea = 0 To EfectivoOM.Tables("LINE").Rows.Count - 1

                DenominacionEfectivoOM.Tables("LINE").ImportRow(EfectivoOM.Tables("LINE").Rows(linea))
            Next

            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            ' Any exception only shows its message and leaves the form open with its rows intact.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' All columns are hidden first so that only Denominacion, Serial and MontoPago stay visible,
    ''' whatever the LINE table contains.
    ''' </summary>
    Private Sub DarFormato()
        'ocultando todas las columnas
        For Each columns As DataGridViewColumn In Grd_Pagos2.Columns
            columns.Visible = False
        Next
        'enseñando las columnas que deseo
        Grd_Pagos2.Columns("Denominacion").Visible = True
        Grd_Pagos2.Columns("Serial").Visible = True
        Grd_Pagos2.Columns("MontoPago").Visible = True
        'renombrando 
        Grd_Pagos2.Columns("Denominacion").HeaderText = "Denominación"
        Grd_Pagos2.Columns("Serial").HeaderText = "Serial"
        ' The MontoPago column is shown under the header "MontoCobro".
        Grd_Pagos2.Columns("MontoPago").HeaderText = "MontoCobro"

        Grd_Pagos2.Columns("Denominacion").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
        Grd_Pagos2.Columns("Serial").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

        Grd_Pagos2.Columns("Denominacion").Width = 150
        Grd_Pagos2.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Pagos2.Columns("Denominacion").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
    End Sub

    ''' <summary>
    ''' Only the checked currency button stays enabled, so bills of another currency cannot be mixed
    ''' in. With none checked, nothing is added.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Btn_DolarM.Checked = True Then
            Btn_DolarM.Enabled = True
            Btn_EuroM.Enabled = False
            Btn_PesoM.Enabled = False
        ElseIf Btn_EuroM.Checked = True Then
            Btn_DolarM.Enabled = False
            Btn_EuroM.Enabled = True
            Btn_PesoM.Enabled = False
        ElseIf Btn_PesoM.Checked = True Then
            Btn_DolarM.Enabled = False
            Btn_EuroM.Enabled = False
            Btn_PesoM.Enabled = True
        Else
            Exit Sub
        End If
        Try
            If RequiereSerial = False Then
                Calculamonto()
            Else
                ' Each serial gathered in Frm_EfectivoOMSeriales is placed in Txt_serial and added
                ' as its own bill. Calculamonto rejects serials already present through Existe.
                For i As Integer = 0 To Frm_EfectivoOMSeriales.SerialesOM.Tables(0).Rows.Count - 1
                    Txt_serial.Text = Frm_EfectivoOMSeriales.SerialesOM.Tables(0).Rows(i).Item("Serial")
                    Calculamonto()
                Next i
            End If

        Catch
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try
        ' After each add, the serial flag and CodMoneda are cleared, so the next bill must set
        ' them again.
        LimpiarControles()
        Txt_serial.Text = ""
        RequiereSerial = False
        CodMoneda = ""
    End Sub

    ''' <summary>
    ''' Validations run in order: rate, denomination, serial, amount, duplicate serial, positive
    ''' amount. The first failure shows a message and leaves without adding a row.
    ''' </summary>
    Private Sub Calculamonto()
        If Btn_DolarM.Checked = True Then
            Btn_EuroM.Enabled = False
        End If
        If Btn_EuroM.Checked = True Then
            Btn_DolarM.Enabled = False
        End If
        If Txt_tasa.Text = FormatNumber(0, 2) Or Txt_tasa.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una tasa", "Información del Sistema")
            Txt_tasa.Focus()
            Txt_tasa.SelectAll()
            Exit Sub
        End If
        If ValorUsd = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una demoninación", "Información del Sistema")
            Exit Sub
        End If
        If RequiereSerial = True Then
            If Txt_serial.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar un serial", "Información del Sistema")
                Txt_serial.Focus()
                Exit Sub
            End If

        End If
        If Txt_Montous.TextLength = 0 Then
            FrmMensaje_SoloAceptar.Show("¡Debe ingresar un monto!", "Información del Sistema")
            Txt_serial.Focus()
            Exit Sub
        End If
        If RequiereSerial = True Then
            If Existe(Txt_serial.Text) = True Then
                FrmMensaje_SoloAceptar.Show("Serial ya existe", "Información del Sistema")
                Txt_serial.Focus()
                Exit Sub
            End If
        End If
        If Txt_Montous.Text <= 0 Then
            FrmMensaje_SoloAceptar.Show("Debe agregar un monto", "Información del Sistema")
            Txt_serial.Focus()
            Exit Sub
        Else
            ' A row is added only while MontoTemp, the amount still to cover, is positive;
            ' otherwise the click has no effect.
            If MontoTemp > 0 Then
                Dim m As Decimal
                m = 0.0
                ' m is the part of the bill that is applied, the smaller of MontoTemp and
                ' ValorUsd. With MontoTemp 30 and a bill of 20, m = 20 and 10 remains; a second 20
                ' then gives m = 10 and 0 remains.
                Dim mtotal = MontoTemp - ValorUsd
                If mtotal < 0 Then
                    m = MontoTemp
                    MontoTemp = 0.0
                Else
                    m = MontoTemp - mtotal
                    MontoTemp = mtotal
                End If
                ' Each branch multiplies and divides by the same rate, so MontoDom comes out equal
                ' to m up to decimal rounding.
                If Btn_DolarM.Checked = True Then
                    Dim MDom As Decimal = m * ConfigPOS.TasaCambio.TasaUsd
                    MontoDom = MDom / ConfigPOS.TasaCambio.TasaUsd

                ElseIf Btn_EuroM.Checked = True Then
                    Dim MM As Decimal = m * ConfigPOS.TasaCambio.TasaEuro
                    MontoDom = MM / ConfigPOS.TasaCambio.TasaEuro

                ElseIf Btn_PesoM.Checked = True Then
                    Dim Mbs As Decimal = (ConfigPOS.TasaCambio.TasaUsd * m) / ConfigPOS.TasaCambio.TasaPesos
                    MontoDom = (Mbs * ConfigPOS.TasaCambio.TasaPesos) / ConfigPOS.TasaCambio.TasaUsd
                End If

                ' VERIFICACION PARA AGREGAR MISMA MONEDA AL MISMO COBRO
                'Aquí preguntamos si ya existe una moneda desde que se abre el turno y se imprime en el X cierre. 
                Dim IdPago As Integer = 0
                Dim numeroF As String = ""
                Dim IdCobro As String = ""
                ' If DenominacionEfectivoOM already has rows of this currency, the first one's
                ' IDPagoOM is reused; otherwise the caller's IDPagoOM is used.
                Dim MostrarMoneda As DataRow() = DenominacionEfectivoOM.Tables("LINE").Select(String.Format("TipoMoneda='{0}'", CodMoneda))
                If MostrarMoneda.Length > 0 Then
                    'Si la misma moneda se repite, le decimos que agregue el mismo id de pago
                    IdPago = MostrarMoneda.First()("IDPagoOM")
                Else
                    IdPago = Frm_CargarAnticipo.IDPagoOM
                End If

                ' The advance label text is used as both the charge number and the invoice number.
                numeroF = Frm_CargarAnticipo.Lbl_AnticipoCliente.Text
                IdCobro = Frm_CargarAnticipo.Lbl_AnticipoCliente.Text

                Dim row As DataRow = EfectivoOM.Tables("LINE").NewRow

                row("NCobro") = IdCobro
                row("NFactura") = numeroF
                row("Fecha") = Today.Date
                ' Denominacion stores the full bill value and MontoPago only the applied part.
                ' Aceptar compares the sum of Denominacion with the paid total to find the change.
                row("Denominacion") = ValorUsd
                row("Serial") = Txt_serial.Text
                row("CodCaja") = ConfigCaja.CodCaja
                row("Comentario") = ""
                row("MontoPago") = m
                row("TipoMoneda") = CodMoneda
                row("TipoTransaccion") = "ANTICIPO"
                row("IDPagoOM") = IdPago

                EfectivoOM.Tables("LINE").Rows.Add(row)

                ' totalD keeps the running applied total, and MontoDom is set to that total rather
                ' than to this bill alone.
                totalD = MontoDom + totalD
                MontoDom = totalD
                Dim TotalPagos As Decimal = 0.0
                ' Field(Of Decimal) requires the MontoPago column to hold Decimal values. The sum
                ' over all rows becomes the paid total shown.
                TotalPagos = (From dtv In EfectivoOM.Tables("LINE") Select dtv.Field(Of Decimal)("MontoPago")).Sum

                txt_Pagado.Text = FormatNumber(TotalPagos, 2)

                ' While an amount remains, the entry controls stay as they are. Once it is
                ' covered, the button panel is disabled, deletion is enabled and the amount box is
                ' reset to zero.
                If MontoTemp > 0 Then

                Else
                    DeshabilitarBotonera()
                    Btn_Eliminar.Enabled = True
                    Txt_Montous.Text = FormatNumber(0, 2)
                    Txt_Montous.Enabled = True
                End If

            Else

            End If
        End If
    End Sub

    ''' <summary>
    ''' This clears only the serial box; the other inputs keep their values.
    ''' </summary>
    Private Sub LimpiarControles()

        Txt_serial.Text = ""

    End Sub
End Class
