Imports KLK_ComponentesVisuales.Buttons

''' <summary>
''' Gives back the change of a payment, in one or more lines, through the till's payout methods
''' (Ws.GetFormaReintegroPorCaja). Caso "1" is Frm_Pago and "2" Frm_PagoCred: the change owed is the
''' caller's Txt_Restan, each line goes to Globales.Vueltos ("HDR"), and on closing the caller's
''' Txt_Restan gets what is still owed. The foreign-currency, transfer and mobile-payment dialogs
''' work on this form as their Caso "3" and post back through Txt_Monto and Btn_Agregar.
''' Frm_Reintegro inherits this screen for refunds, as their Caso "5".
''' </summary>
Public Class Frm_Vueltos
    Public Caso As String = "1"
    Public DatosCliente As New DataSet
    Public DatosFormaPago As New DataSet
    Public DatosBancos As New DataSet
    ''' <summary>
    ''' Row of DatosFormaPago for the line being entered; -1 while no method is chosen.
    ''' </summary>
    Public Posicion As Integer = -1
    ''' <summary>
    ''' Change still owed, in Bs.
    ''' </summary>
    Public MontoVuelto As Decimal = 0
    ''' <summary>
    ''' Id shared by a foreign-cash line and its notes in the denomination table.
    ''' </summary>
    Public IDPagoOM As Integer = 1
    Protected Confirmado As Boolean = False

#Region "Lo que cambia en Frm_Reintegro"
    Protected Overridable ReadOnly Property CasoDestino As String
        Get
            Return "3"
        End Get
    End Property
    Protected Overridable ReadOnly Property ColBs As String
        Get
            Return "MontoVuelto"
        End Get
    End Property
    Protected Overridable ReadOnly Property ColUsd As String
        Get
            Return "TotalUsd"
        End Get
    End Property
    Protected Overridable Function TasaUsd() As Decimal
        Return ConfigPOS.TasaCambio.TasaUsd
    End Function
    Protected Overridable Function TasaEur() As Decimal
        Return ConfigPOS.TasaCambio.TasaEuro
    End Function
    Protected Overridable Function TasaCop() As Decimal
        Return ConfigPOS.TasaCambio.TasaPesos
    End Function
    Protected Overridable Function Lineas() As DataTable
        Return Vueltos.Tables("HDR")
    End Function
    Protected Overridable Function Denominaciones() As DataSet
        Return DenominacionEfectivoVueltosOM
    End Function
    Protected Overridable Function NumDocumento() As String
        Return If(Caso = "2", NFacturaCreditoFiscal, Frm_Main.Lbl_NumFactFiscal.Text)
    End Function
    Protected Overridable Sub Restante(Monto As Decimal)
        MontoVuelto = Monto
    End Sub

    ''' <summary>
    ''' The change owed is the caller's remaining amount plus the change already given in an
    ''' earlier opening of this form. Frm_Pago may have dropped the tables, so they are fetched
    ''' again when missing.
    ''' </summary>
    Protected Overridable Sub Preparar()
        If Not Vueltos.Tables.Contains("HDR") Then
            Vueltos = Ws.GetTablaVueltosSelectRow("", "", "")
            Vueltos.Clear()
        End If
        If Not DenominacionEfectivoVueltosOM.Tables.Contains("LINE") Then
            DenominacionEfectivoVueltosOM = Ws.GetTablasCobrosDenominacionUsByCodigo("")
            DenominacionEfectivoVueltosOM.Clear()
        End If
        Dim Restan As String = If(Caso = "2", Frm_PagoCred.Txt_Restan.Text, Frm_Pago.Txt_Restan.Text)
        txt_aPagar.Text = FormatNumber(CDec(Restan) + SumaLineas(ColBs), 2)
        Txt_aPagarUSD.Text = FormatNumber(CDec(txt_aPagar.Text) / TasaUsd(), 2)
    End Sub

    Protected Overridable Sub Efectivo_OM()
        Frm_VueltoEfectivoOM.Dispose()
        Frm_VueltoEfectivoOM.StartPosition = FormStartPosition.CenterScreen
        Frm_VueltoEfectivoOM.ShowDialog()
    End Sub
    Protected Overridable Function MonedaEfectivoOM() As String
        Return If(Frm_VueltoEfectivoOM.Btn_EuroM.Checked, "EUR", If(Frm_VueltoEfectivoOM.Btn_PesoM.Checked, "COP", "USD"))
    End Function
    Protected Overridable Sub CompletarLinea(Linea As DataRow)
    End Sub

    ''' <summary>
    ''' Hands the remaining change back to the caller. A credit collection with all its change
    ''' given gets its change button disabled, which is how Frm_PagoCred tells change was
    ''' registered.
    ''' </summary>
    Protected Overridable Sub Terminar()
        If Caso = "2" Then
            Frm_PagoCred.Txt_Restan.Text = txt_Restan.Text
            If CDec(txt_Restan.Text) = 0 Then Frm_PagoCred.Btn_vuelto.Enabled = False
        Else
            Frm_Pago.Txt_Restan.Text = txt_Restan.Text
        End If
    End Sub
#End Region

    Private Sub Frm_Vueltos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        DatosFormaPago = Ws.GetFormaReintegroPorCaja(ConfigCaja.CodCaja)
        DatosBancos = Ws.GetBancoAll()
        Preparar()
        Grd_Lineas.DataSource = Lineas()
        FormatearGrid(Grd_Lineas)
        For Each Col As DataGridViewColumn In Grd_Lineas.Columns
            Col.Visible = {"NroLinea", "FormadePago", "NombreBanco", "NTransaccion", ColBs, ColUsd, "MontoOM", "CodMoneda"}.Contains(Col.Name)
        Next
        Grd_Lineas.Columns(ColBs).DefaultCellStyle.Format = "N2"
        Grd_Lineas.Columns(ColUsd).DefaultCellStyle.Format = "N2"
        Grd_Lineas.Columns("MontoOM").DefaultCellStyle.Format = "N2"

        ' Each method button keeps in its Tag the first row of its method, matched by caption, and
        ' a method the till does not have stays disabled.
        If DatosFormaPago.Tables.Count = 0 OrElse DatosFormaPago.Tables(0).Rows.Count = 0 Then
            FrmMensaje_SoloAceptar.Show("No se han asignado formas de pago a la caja", "Información de sistema")
        End If
        For Each Btn As RJButton In Panel_FormaPago.Controls.OfType(Of RJButton)()
            Btn.Tag = Nothing
            If DatosFormaPago.Tables.Count > 0 Then
                For v As Integer = 0 To DatosFormaPago.Tables(0).Rows.Count - 1
                    If DatosFormaPago.Tables(0).Rows(v)("TipoFPago").ToString.ToUpper = Btn.Text.ToUpper Then
                        Btn.Tag = v
                        Exit For
                    End If
                Next
            End If
            Btn.Enabled = Btn.Tag IsNot Nothing
        Next

        IDPagoOM = Lineas().AsEnumerable().Select(Function(r) CInt(r("IDPagoOM"))).DefaultIfEmpty(0).Max() + 1
        DeseleccionarBtnsFPago()
        Totalizar()
        Me.KeyPreview = True
    End Sub

    Private Function SumaLineas(Columna As String) As Decimal
        Return Lineas().AsEnumerable().Sum(Function(r) CDec(r(Columna)))
    End Function

    ''' <summary>
    ''' Recomputes what was given and what is still owed, and proposes the remainder for the next
    ''' line.
    ''' </summary>
    Protected Sub Totalizar()
        Txt_Pagado.Text = FormatNumber(SumaLineas(ColBs), 2)
        Txt_PagoUSD.Text = FormatNumber(SumaLineas(ColUsd), 2)
        txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text) - CDec(Txt_Pagado.Text), 2)
        Txt_RestanUSD.Text = FormatNumber(CDec(Txt_aPagarUSD.Text) - CDec(Txt_PagoUSD.Text), 2)
        Restante(CDec(txt_Restan.Text))
        Txt_Monto.Text = txt_Restan.Text
    End Sub

    ''' <summary>
    ''' Unchecks the method buttons and clears the method, bank and reference of the line.
    ''' </summary>
    Public Sub DeseleccionarBtnsFPago()
        For Each Btn As RJButton In Panel_FormaPago.Controls.OfType(Of RJButton)()
            Btn.Checked = False
        Next
        Posicion = -1
        Lbl_FormaPago.Text = "-"
        Lbl_Banco.Text = "-"
        Txt_NroTransaccion.Text = ""
        Txt_NroTransaccion.Enabled = False
        Btn_Banco.Enabled = False
    End Sub

    ''' <summary>
    ''' Efectivo takes the amount here (or through the note calculator), and the other methods open
    ''' their own dialog, which posts the line back through Btn_Agregar. Transfers and mobile
    ''' payments go through the Sitef or InstaPago gateway when the till has one, otherwise the
    ''' bank and reference are entered by hand.
    ''' </summary>
    Private Sub Btn_FormaPago_Click(sender As Object, e As EventArgs) Handles Btn_Efectivo.Click, Btn_EfectivoOM.Click, Btn_Transferencia.Click, Btn_TransferenciaOM.Click, Btn_PagoMovil.Click, Btn_AnticipoCliente.Click
        Dim Btn As RJButton = DirectCast(sender, RJButton)
        If CDec(txt_Restan.Text) <= 0 Then
            FrmMensaje_SoloAceptar.Show("No queda monto pendiente por registrar", "Información del Sistema")
            Exit Sub
        End If
        DeseleccionarBtnsFPago()
        Btn.Checked = True
        Posicion = CInt(Btn.Tag)
        Lbl_FormaPago.Text = Btn.Text
        Txt_Monto.Text = txt_Restan.Text
        Dim Pasarela As String = If(ConfigCaja.PasarelaPago AndAlso (stf.ManejaSitef OrElse InstPgo.ManejaInstaPagos), UCase(ConfigCaja.TipoPasarelaPago), "")
        Select Case Btn.Text
            Case "Efectivo"
                If ConfigPOS.Interfaces.CalculadorDenomEfectivo Then
                    Frm_DenominacionesEfectivo.Dispose()
                    Frm_DenominacionesEfectivo.StartPosition = FormStartPosition.CenterScreen
                    Frm_DenominacionesEfectivo.Caso = CasoDestino
                    Frm_DenominacionesEfectivo.ShowDialog()
                End If
            Case "Efectivo OM"
                Efectivo_OM()
            Case "Transferencia OM"
                Frm_VueltoTransferenciaOM.Dispose()
                Frm_VueltoTransferenciaOM.StartPosition = FormStartPosition.CenterScreen
                Frm_VueltoTransferenciaOM.Caso = CasoDestino
                Frm_VueltoTransferenciaOM.ShowDialog()
            Case "Transferencia", "Pago móvil"
                Txt_NroTransaccion.Enabled = True
                If Pasarela = "S" OrElse Pasarela = "I" Then
                    Dim Frm As Object
                    If Btn.Text = "Transferencia" Then
                        Frm = If(Pasarela = "S", CObj(Frm_VueltoTransferenciaSitef), Frm_VueltoTransferenciaInstaPago)
                    Else
                        Frm = If(Pasarela = "S", CObj(Frm_VueltoPagoMovilSitef), Frm_VueltoPagoMovilInstaPago)
                    End If
                    Frm.StartPosition = FormStartPosition.CenterScreen
                    Frm.Caso = CasoDestino
                    Frm.NumDocumento = ExtraerDigitosNumericos(NumDocumento())
                    Frm.DatosCliente = DatosCliente.Copy
                    Frm.ShowDialog()
                    Frm.Dispose()
                Else
                    Frm_FormasPago.Dispose()
                    Frm_FormasPago.StartPosition = FormStartPosition.CenterScreen
                    Frm_FormasPago.Caso = CInt(CasoDestino)
                    Frm_FormasPago.ShowDialog()
                End If
        End Select
        Txt_Monto.Focus()
        Txt_Monto.SelectAll()
    End Sub

    Private Sub Btn_Banco_Click(sender As Object, e As EventArgs) Handles Btn_Banco.Click
        Frm_Bancos.Dispose()
        Frm_Bancos.StartPosition = FormStartPosition.CenterScreen
        Frm_Bancos.TopMost = True
        Frm_Bancos.Caso = CasoDestino
        Frm_Bancos.ShowDialog()
    End Sub

    ''' <summary>
    ''' Adds the line for the chosen method with the Bs amount in Txt_Monto. A line never exceeds
    ''' what is still owed; a larger amount (foreign notes rounded up) is cut to it.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Posicion < 0 Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar una forma de pago", "Información del Sistema")
            Exit Sub
        End If
        If Not IsNumeric(Txt_Monto.Text) OrElse CDec(Txt_Monto.Text) <= 0 Then
            FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
            Txt_Monto.Focus()
            Exit Sub
        End If
        Dim FPago As DataRow = DatosFormaPago.Tables(0).Rows(Posicion)
        If Txt_NroTransaccion.Enabled AndAlso Txt_NroTransaccion.Text.Trim = "" Then
            FrmMensaje_SoloAceptar.Show("Debe colocar el número de transacción", "Información del Sistema")
            Txt_NroTransaccion.Focus()
            Exit Sub
        End If
        Dim Monto As Decimal = Math.Min(Math.Round(CDec(Txt_Monto.Text), 2), CDec(txt_Restan.Text))
        Dim Moneda As String = ""
        Dim MontoOM As Decimal = Monto / TasaUsd()
        Select Case UCase(FPago("TipoFPago"))
            Case "EFECTIVO OM"
                ' The foreign-cash row is the one of the currency picked in the notes dialog.
                Moneda = MonedaEfectivoOM()
                Dim Filas() As DataRow = DatosFormaPago.Tables(0).Select(String.Format("TipoFPago = 'Efectivo OM' and Moneda = '{0}'", Moneda))
                If Filas.Length > 0 Then FPago = Filas(0)
                ' EUR at its own rate, COP through the dollar (TasaPesos pesos per dollar).
                If Moneda = "EUR" Then MontoOM = Monto / TasaEur()
                If Moneda = "COP" Then MontoOM = Monto / TasaUsd() * TasaCop()
            Case "TRANSFERENCIA OM"
                Moneda = "USD"
                Txt_NroTransaccion.Text = Frm_VueltoTransferenciaOM.Txt_NtransaccionUSD.Text
        End Select
        Dim CodigoBanco As String = ""
        Dim Banco() As DataRow = DatosBancos.Tables(0).Select(String.Format("NombreBanco = '{0}'", Lbl_Banco.Text.Replace("'", "''")))
        If Banco.Length > 0 Then CodigoBanco = Banco(0)("CodigoBanco")

        Dim Linea As DataRow = Lineas().NewRow
        Linea("NroLinea") = Lineas().Rows.Count + 1
        Linea("Fecha") = Today
        Linea("TipoCobro") = FPago("TipoFPago")
        Linea("FormadePago") = Lbl_FormaPago.Text
        Linea("CodFPago") = FPago("CodFPago")
        Linea("CuentaSAP") = FPago("CodCtaSAP")
        Linea("CodigoBanco") = CodigoBanco
        Linea("NombreBanco") = If(Lbl_Banco.Text = "-", "", Lbl_Banco.Text)
        Linea("NTransaccion") = Txt_NroTransaccion.Text
        Linea(ColBs) = Monto
        Linea(ColUsd) = Math.Round(Monto / TasaUsd(), 2)
        Linea("MontoOM") = Math.Round(MontoOM, 2)
        Linea("CodMoneda") = Moneda
        Linea("Tasa") = TasaUsd()
        Linea("CodCaja") = ConfigCaja.CodCaja
        Linea("CodApertura") = CodApertura
        Linea("CodigoVendedorPOS") = CodigoVendedorPOS
        Linea("NroTurno") = NroTurno
        Linea("IDPagoOM") = IDPagoOM
        CompletarLinea(Linea)
        Lineas().Rows.Add(Linea)
        If UCase(FPago("TipoFPago")) = "EFECTIVO OM" Then IDPagoOM += 1

        DeseleccionarBtnsFPago()
        Totalizar()
    End Sub

    ''' <summary>
    ''' Removes the selected line, with the notes of a foreign-cash line, and renumbers the rest.
    ''' </summary>
    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        If Grd_Lineas.CurrentRow Is Nothing Then Exit Sub
        Dim Linea As DataRow = DirectCast(Grd_Lineas.CurrentRow.DataBoundItem, DataRowView).Row
        If UCase(Linea("TipoCobro")) = "EFECTIVO OM" AndAlso Denominaciones().Tables.Contains("LINE") Then
            For Each Billete As DataRow In Denominaciones().Tables("LINE").Select(String.Format("IDPagoOM = {0}", CInt(Linea("IDPagoOM"))))
                Denominaciones().Tables("LINE").Rows.Remove(Billete)
            Next
        End If
        Lineas().Rows.Remove(Linea)
        For i As Integer = 0 To Lineas().Rows.Count - 1
            Lineas().Rows(i)("NroLinea") = i + 1
        Next
        Totalizar()
    End Sub

    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        If CDec(txt_Restan.Text) > 0 Then
            FrmMensaje_SoloAceptar.Show(String.Format("Falta por registrar un monto de {0}", txt_Restan.Text), "Información del Sistema")
            Exit Sub
        End If
        Confirmado = True
        Me.Close()
    End Sub

    Private Sub Btn_Salir_Click(sender As Object, e As EventArgs) Handles Btn_Salir.Click
        Me.Close()
    End Sub

    Private Sub Frm_Vueltos_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Terminar()
        Me.Dispose()
    End Sub

    Private Sub Frm_Vueltos_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.F5
                Btn_Agregar.PerformClick()
            Case Keys.F6
                Btn_Eliminar.PerformClick()
            Case Keys.Escape
                Btn_Salir.PerformClick()
        End Select
    End Sub

    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Monto.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub

    Private Sub Txt_Monto_TextChanged(sender As Object, e As EventArgs) Handles Txt_Monto.TextChanged
        If IsNumeric(Txt_Monto.Text) AndAlso TasaUsd() <> 0 Then txt_usd.Text = FormatNumber(CDec(Txt_Monto.Text) / TasaUsd(), 2)
    End Sub

    ''' <summary>
    ''' Started by Frm_FormasPago and Frm_Bancos so the reference box gets the focus once they
    ''' have closed.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Txt_NroTransaccion.Focus()
    End Sub
End Class
