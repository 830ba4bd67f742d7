' Charges a card payment through the InstaPago point-of-sale client and hands the result back to
' whichever payment form opened this dialog. The caller sets Caso, NumDocumento and DatosCliente
' before showing it. On load, the amount and the client's digits-only RIF are copied from
' Frm_Pago, Frm_PagoCred or Frm_CargarAnticipo, chosen by Caso. Processing validates the inputs,
' sends a "COMPRA" transaction and parses the JSON reply. It then writes the reference, lot and
' bank into that same form and clicks its Btn_Agregar. Caso is read both on load and after the
' transaction, so it must stay unchanged in between.
Imports System.Text.RegularExpressions
Imports KLK_ComponentesVisuales.UI
Imports EVSAZA.InstaPago.InstaPagos
Imports Newtonsoft.Json.Linq


Public Class Frm_TarjetaInstaPago
    ''' <summary>
    ''' Only "1", "2" and "3" are handled; any other value leaves the amount box empty, so
    ''' processing stops at the amount check.
    ''' </summary>
    Public Caso As String = ""
    Public NumDocumento As String = ""
    ''' <summary>
    ''' When Caso is 1, 2 or 3, Load reads RifCliente from the first row of the first table, so the
    ''' caller must fill it beforehand.
    ''' </summary>
    Public DatosCliente As New DataSet
    ''' <summary>
    ''' Upper limit for the charge, taken from the caller's amount at load; the user may lower the
    ''' amount but not raise it above this.
    ''' </summary>
    Dim MontoRestante As Decimal = 0
    Dim NumReferencia As String = ""
    Public BancoAdquiriente As String = ""
    ''' <summary>
    ''' Starts as "D" and is reset after each successful reply: "C" only when the reply's cardtype
    ''' is "3", otherwise "D".
    ''' </summary>
    Public TipoTarjetaMerchant As String = "D"

    Private Sub Frm_TarjetaInstaPago_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        ' The Value column is what gets sent to the API as the account type, while Display is what
        ' the user sees.
        Dim dt As New DataTable
        dt.TableName = "TipoTajeta"
        dt.Columns.Add("Value", GetType(String))
        dt.Columns.Add("Display", GetType(String))
        dt.Rows.Add("AHORROS", "Ahorro")
        dt.Rows.Add("CORRIENTE", "Corriente")
        dt.Rows.Add("CREDITO", "Crédito")
        Cbo_TipoCuenta.DataSource = dt
        Cbo_TipoCuenta.DisplayMember = Trim(dt.Columns("Display").ColumnName.ToString)
        Cbo_TipoCuenta.ValueMember = Trim(dt.Columns("Value").ColumnName.ToString)
        Cbo_TipoCuenta.SelectedIndex = 0

        Select Case Caso
            Case "1"
                MontoRestante = Frm_Pago.Txt_Monto.Text
                Txt_monto.Text = Frm_Pago.Txt_Monto.Text
                ' Keeps digits only, e.g. "J-12345678-9" becomes "123456789".
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
            Case "2"
                MontoRestante = Frm_PagoCred.Txt_Monto.Text
                Txt_monto.Text = Frm_PagoCred.Txt_Monto.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")
            Case "3"
                ' Anticipo payments use the bolívar amount box as both the limit and the starting
                ' amount.
                MontoRestante = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_monto.Text = Frm_CargarAnticipo.Txt_MontoBs.Text
                Txt_cedula.Text = Regex.Replace(DatosCliente.Tables(0).Rows(0).Item("RifCliente").ToString(), "[^0-9]", "")

        End Select

    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
    End Sub

    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles Btn_procesar.Click
        Try

            ' Each check shows a message and stops the handler; the amount checks come after the
            ' empty check so that CDec never sees blank text.
            If Cbo_TipoCuenta.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de cuenta", "Información del Sistema")
                Return
            End If

            If Cbo_TipoCuenta.SelectedIndex < 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar un tipo de tarjeta", "Información del Sistema")
                Return
            End If

            If String.IsNullOrWhiteSpace(Txt_cedula.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el número de cedula/rif", "Información del Sistema")
                Return
            End If

            If String.IsNullOrWhiteSpace(Txt_monto.Text.Trim) Then
                FrmMensaje_SoloAceptar.Show("Debe indicar el monto", "Información del Sistema")
                Return
            End If

            If CDec(Txt_monto.Text) <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe indicar un monto valido", "Información del Sistema")
                Return
            End If

            ' E.g. with MontoRestante 150,00, an entry of 200,00 is rejected while 100,00 is
            ' accepted as a partial charge.
            If CDec(Txt_monto.Text) > MontoRestante Then
                FrmMensaje_SoloAceptar.Show("El monto no puede ser mayor al restante", "Información del Sistema")
                Return
            End If

            Dim TipoCuenta As String = Cbo_TipoCuenta.SelectedValue

            ' The amount goes out as an integer in hundredths. FormatNumber rounds to two decimals
            ' with the culture's separators, then all dots and commas are removed. E.g. 1234,5
            ' gives "1.234,50", then 123450.
            Dim ResultadoVenta As ResultadoOperacion = InstPgo.PuntoVenta.EnviarTransaccion("COMPRA", CDec(FormatNumber(CDec(Txt_monto.Text), 2).Replace(".", "").Replace(",", "")), TipoCuenta, Txt_cedula.Text.Trim, NumDocumento, "")
            If ResultadoVenta.EjecucionCorrecta Then
                Dim RespuestaPago As JObject = JObject.Parse(ResultadoVenta.JsonRespuesta)
                ' A reply counts as successful only if it also carries "reference". Bank, cardtype
                ' and lote are then read directly, so a missing key raises an exception that the
                ' Catch below reports.
                If RespuestaPago.ContainsKey("reference") Then
                    BancoAdquiriente = RespuestaPago("Bank").ToString
                    If RespuestaPago("cardtype").ToString.ToUpper <> "3" Then
                        TipoTarjetaMerchant = "D"
                    Else
                        TipoTarjetaMerchant = "C"
                    End If
                    Select Case Caso
                        Case "1"
                            Frm_Pago.Txt_Monto.Text = Txt_monto.Text
                            Frm_Pago.Txt_NroTransaccion.Text = RespuestaPago("reference").ToString
                            Frm_Pago.Txt_Lote.Text = RespuestaPago("lote").ToString
                            Frm_Pago.Lbl_Banco.Text = BancoAdquiriente
                            ' The caller's Agregar button registers the payment from the fields
                            ' just set, so these must be filled before the click.
                            Frm_Pago.Btn_Agregar.PerformClick()
                        Case "2"
                            Frm_PagoCred.Txt_Monto.Text = Txt_monto.Text
                            Frm_PagoCred.Txt_NroTransaccion.Text = RespuestaPago("reference").ToString
                            Frm_PagoCred.Txt_Lote.Text = RespuestaPago("lote").ToString
                            Frm_PagoCred.Lbl_Banco.Text = BancoAdquiriente
                            Frm_PagoCred.Btn_Agregar.PerformClick()
                        Case "3"
                            Frm_CargarAnticipo.Txt_MontoBs.Text = Txt_monto.Text
                            ' The dollar amount is bolívares divided by the configured rate, e.g.
                            ' 3650 / 36,5 = 100,00.
                            Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CDec(Txt_monto.Text) / ConfigPOS.TasaCambio.TasaUsd, , , , )
                            Frm_CargarAnticipo.Txt_NroTransaccion.Text = RespuestaPago("reference").ToString
                            Frm_CargarAnticipo.txt_lote.Text = RespuestaPago("lote").ToString
                            Frm_CargarAnticipo.Lbl_Banco.Text = BancoAdquiriente
                            Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                    End Select

                    ' The dialog closes only after the caller form has been updated and its
                    ' Agregar click has run.
                    Me.Close()
                    Return
                Else
                    FrmMensaje_SoloAceptar.Show("No se ha obtenido una respuesta satisfactoria de la API de InstaPago.", "Información del Sistema")
                    Return
                End If
            Else
                Dim RespuestaServer As String = ResultadoVenta.Mensaje
                ' The failure message includes the client's own Mensaje text so the operator can
                ' see the server's reason.
                FrmMensaje_SoloAceptar.Show($"No se ha obtenido una respuesta satisfactoria de la API de InstaPago.{vbCrLf}Respuesta: {RespuestaServer}", "Información del Sistema")
                Return
            End If


        Catch ex As Exception
            ' Any exception in validation, conversion, the transaction or JSON reading ends here
            ' with a message, leaving the caller form unchanged unless the Agregar click had
            ' already run.
            FrmMensaje_SoloAceptar.Show($"Error obtenido una respuesta: {ex.Message}", "Información del Sistema")
            Return
        End Try
    End Sub

    ''' <summary>
    ''' F2 and Escape go through the buttons so the keyboard follows exactly the same paths as the
    ''' mouse.
    ''' </summary>
    Private Sub Frm_TarjetaInstaPago_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_procesar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub

    Private Sub Txt_monto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_monto.KeyDown
        SoloNum(sender, e)
    End Sub

    Private Sub Frm_TarjetaInstaPago_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Disposing on close means this instance cannot be shown again after it closes.
        MyBase.Dispose()
    End Sub

    Private Sub Txt_monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    Private Sub Txt_telefono_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

    Private Sub Txt_cedula_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_cedula.KeyDown
        SoloNumEntero(sender, e)
        ' Enter is consumed and moves the user straight from the cédula to the amount.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Txt_monto.Focus()
        End If
    End Sub

    Private Sub Txt_referencia_KeyDown(sender As Object, e As KeyEventArgs)
        SoloNumEntero(sender, e)
    End Sub

End Class
