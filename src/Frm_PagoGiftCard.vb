''' <summary>
''' Collects gift card payments toward an amount owed on a calling form and hands them back as that
''' form's payment lines. A card code arrives by typing or from a scanner routed through a serial
''' port manager while this form is active. BuscaTarjeta checks the code against the web service and
''' shows the balance net of amounts already applied. Btn_Agregar_Click adds or merges a row in
''' CobrosGiftCard and moves the paid, remaining and balance boxes, and Btn_Eliminar_Click takes a
''' row back out. Btn_guardar_Click replays every row into the caller's own add button before
''' closing, and the public field Caso picks the caller: "1" Frm_Pago, "2" Frm_PagoCred, "3"
''' Frm_CargarAnticipo.
''' </summary>
Public Class Frm_PagoGiftCard

    ''' <summary>
    ''' Port manager picked on activation and kept, so Deactivate can release the same instance;
    ''' Deactivate looks it up again if activation found none.
    ''' </summary>
    Dim _currentSerialPortManager As ISerialPortManager

    Private Sub Frm_PagoGiftCard_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        ' Each activation claims the scanner again. Received text goes into the card code box and
        ' is handed to ProcessReceivedMessageFrm_PagoGiftCard, so a scan behaves like typing the
        ' code and pressing Enter.
        Me._currentSerialPortManager = GetCurrentPortManager()

        If Me._currentSerialPortManager IsNot Nothing Then
            Me._currentSerialPortManager.ActiveReceiveControl = Me.Txt_Codigo_Tarjeta
            Me._currentSerialPortManager.ActiveProcessFunction = AddressOf Me.ProcessReceivedMessageFrm_PagoGiftCard
        End If

        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1"

            Case "2"

                Exit Sub

            Case "3"

                Exit Sub

            Case "4"

            Case "5", "6" 'Tecniscale y Digi TM-50

            Case Else

        End Select
    End Sub

    Private Sub Frm_PagoGiftCard_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        If Me._currentSerialPortManager Is Nothing Then Me._currentSerialPortManager = GetCurrentPortManager()

        If Me._currentSerialPortManager IsNot Nothing Then
            ' The receive control is cleared only while it still points at this form's box, so a
            ' control another form has since claimed is left alone; the process function is
            ' cleared either way.
            If Me._currentSerialPortManager.ActiveReceiveControl Is Me.Txt_Codigo_Tarjeta Then Me._currentSerialPortManager.ActiveReceiveControl = Nothing
            Me._currentSerialPortManager.ActiveProcessFunction = Nothing
        End If

        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1"

            Case "2"

                Exit Sub

            Case "3"

                Exit Sub

            Case "4"

            Case "5", "6" 'Tecniscale y Digi TM-50

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Maps the configured scale model code to a manager singleton: "1", "4", and "5" or "6" each
    ''' return their own class's GetInstance. Codes "2", "3" and any other give Nothing, and then
    ''' activation wires no scanner to this form.
    ''' </summary>
    Private Function GetCurrentPortManager() As ISerialPortManager
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1"
                Return SerialPortManagerDataLogic.GetInstance
            Case "4"
                Return SerialPortManagerAclas.GetInstance
            Case "5", "6"
                Return SerialPortManagerTecniscale.GetInstance
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Puts the trimmed text in the code box and calls the Enter key handler directly, so a scanned
    ''' card takes the same lookup and focus path as a typed one. Example: "ABC123 " is looked up as
    ''' "ABC123".
    ''' </summary>
    Public Sub ProcessReceivedMessageFrm_PagoGiftCard(ByVal message As String)
        Dim _sku = message.Trim()
        Me.Txt_Codigo_Tarjeta.Text = _sku
        Me.Txt_Codigo_Tarjeta_KeyDown(Me.Txt_Codigo_Tarjeta, New KeyEventArgs(Keys.Enter))
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Any value other than "1", "2" or "3" matches none of the caller-specific branches.
    ''' Btn_Agregar_Click then keeps MontoReal from its last run and uses "0000" for the invoice and
    ''' collection numbers.
    ''' </summary>
    Public Caso As String = "1"
    Dim Resultado As String
    ''' <summary>
    ''' Result of the last card lookup; BuscaTarjeta reads only its first row.
    ''' </summary>
    Dim DatosGiftCard As New DataSet
    ''' <summary>
    ''' Payment rows bound to the grid. They start with what the web service returns at load and
    ''' grow through Btn_Agregar_Click, and every row here is sent to the caller on save.
    ''' </summary>
    Dim CobrosGiftCard As New DataSet
    ''' <summary>
    ''' Payment method rows for this till; Btn_guardar_Click uses the third column of the first row
    ''' as the caller's payment method label.
    ''' </summary>
    Dim FormaPago As New DataSet
    Dim ValorCambio As Decimal = 0
    ''' <summary>
    ''' Amount of the current card already applied, as last computed by ValidarSaldo and subtracted
    ''' from the shown balance in BuscaTarjeta.
    ''' </summary>
    Dim saldousado As Decimal

    Private Sub Frm_PagoGiftCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Try

            ' If either lookup throws, the empty catch leaves the grid unbound and skips the focus
            ' on the code box.
            FormaPago = Ws.GetCaja_FormaPagoGiftCard(ConfigCaja.CodCaja)
            CobrosGiftCard = Ws.GetCobroByGiftCard()
            Grd_GiftCard.DataSource = CobrosGiftCard.Tables(0)
            Globales.FormatearGrid(Grd_GiftCard)
            ' Layout runs after binding because DarFormato works on the columns the data source
            ' created.
            DarFormato()

            Me.Txt_Codigo_Tarjeta.Focus()
            Me.Txt_Codigo_Tarjeta.SelectAll()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shortcuts run the same code as clicking: F2 saves, F5 adds, F6 deletes and Escape cancels;
    ''' F3 and F4 do nothing.
    ''' </summary>
    Private Sub Frm_PagoGiftCard_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 'Teclas de Acceso Directo
                Me.Btn_guardar.PerformClick()
            Case Keys.F6 'Teclas de Acceso Directo
                Me.Btn_Eliminar.PerformClick()
            Case Keys.F5 'Teclas de Acceso Directo
                Me.Btn_Agregar.PerformClick()
            Case Keys.Escape 'Teclas de Acceso Directo
                Me.Btn_Cancelar.PerformClick()
            Case Keys.F3

            Case Keys.F4


        End Select
    End Sub

    ''' <summary>
    ''' Shows a banner for five seconds, red for Tipo 1 and green for Tipo 2; any other Tipo shows
    ''' nothing. A second call while a banner is up replaces its text, and setting Interval restarts
    ''' the count.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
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

    ''' <summary>
    ''' Fires once per banner: it hides the banner and stops, so the next MensajeLocal call must
    ''' start it again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Me.Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Hides every bound column, then shows only the three amount columns with two-decimal format.
    ''' If Monto, MontoUSD or Tasa is missing, the empty catch stops the layout part way.
    ''' </summary>
    Public Sub DarFormato()
        Try
            Dim X As Integer = 0
            For X = 0 To Grd_GiftCard.ColumnCount - 1 Step 1
                Grd_GiftCard.Columns(X).Visible = False
                Grd_GiftCard.Columns(X).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Next
            Grd_GiftCard.Columns("Monto").Visible = True
            Grd_GiftCard.Columns("MontoUSD").Visible = True
            Grd_GiftCard.Columns("Tasa").Visible = True
            Grd_GiftCard.Columns("Monto").HeaderText = "Monto Bs"
            Grd_GiftCard.Columns("MontoUSD").HeaderText = "Total OM"
            Grd_GiftCard.Columns("Tasa").HeaderText = "Tasa Cambio"
            Grd_GiftCard.Columns("Monto").DefaultCellStyle.Format = "N2"
            Grd_GiftCard.Columns("MontoUSD").DefaultCellStyle.Format = "N2"
            Grd_GiftCard.Columns("Tasa").DefaultCellStyle.Format = "N2"
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rejects the card if its activation day is after the server day, its end day is before it, or
    ''' it is assigned to a client other than the one on Frm_Main. Each rejection shows a red
    ''' banner, clears the code and returns, leaving the Id and balance boxes as they were.
    ''' </summary>
    Public Sub BuscaTarjeta(ByVal Codigo_Tarjeta As String)
        DatosGiftCard = Ws.GetGitfCardSelect(Codigo_Tarjeta)
        If DatosGiftCard.Tables(0).Rows.Count > 0 Then
            If DatosGiftCard.Tables(0).Rows.Count > 0 Then
                Dim FechaSistema As DateTime = Globales.GetServerTimeOrDefault()
                Dim FechaInicio As DateTime = DatosGiftCard.Tables(0).Rows(0)("FechaActivacion")
                Dim FechaFin As DateTime = DatosGiftCard.Tables(0).Rows(0)("FechaAnulacion")

                ''-Validar que el GiftCars se encuentra Vigente-''

                If FechaInicio.Date > FechaSistema.Date Then
                    MensajeLocal("La Giftcard seleccionada no se encuentra vigente", 1)
                    Me.Txt_Codigo_Tarjeta.Text = ""
                    Me.Txt_Codigo_Tarjeta.Focus()
                    Exit Sub
                End If

                ' Only the date part is compared. Example: with server day 10, FechaAnulacion day
                ' 10 passes and day 9 is rejected.
                If FechaFin.Date < FechaSistema.Date Then
                    MensajeLocal("La Giftcard seleccionada a expirado", 1)
                    Me.Txt_Codigo_Tarjeta.Text = ""
                    Me.Txt_Codigo_Tarjeta.Focus()
                    Exit Sub
                End If

                ''-Validar que el GiftCard se encuentra asignado al cliente-''
                If DatosGiftCard.Tables(0).Rows(0)("Asignada") = True Then
                    ' Cards with Asignada false skip this check and pass for any client.
                    If DatosGiftCard.Tables(0).Rows(0)("CodCliente") <> Frm_Main.lbl_idcliente.Text Then
                        MensajeLocal("Tarjeta NO Asignada al Cliente", 1)
                        Me.Txt_Codigo_Tarjeta.Text = ""
                        Me.Txt_Codigo_Tarjeta.Focus()
                        Exit Sub
                    End If
                End If

            End If

            ' A row with a null ID clears the code but leaves Txt_Id and Txt_Saldo untouched.
            If IsDBNull(DatosGiftCard.Tables(0).Rows(0)("ID")) Then
                Me.Txt_Codigo_Tarjeta.Text = ""
            Else

                Me.Txt_Id.Text = DatosGiftCard.Tables(0).Rows(0)("ID")


                ' The raw balance is shown first. It stays as is when nothing has been used or
                ' when ValidarSaldo fails and returns 0.
                Me.Txt_Saldo.Text = FormatNumber(CDec(DatosGiftCard.Tables(0).Rows(0)("SaldoActual")), -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                If ValidarSaldo() > 0 Then

                    ' The shown balance is SaldoActual minus what ValidarSaldo counts as used.
                    ' That is the caller's rows for this card plus this card's rows already in
                    ' this form's grid. Example: SaldoActual 100, 30 in the caller and 20 in the
                    ' grid gives 50.
                    Me.Txt_Saldo.Text = FormatNumber(CDec(DatosGiftCard.Tables(0).Rows(0)("SaldoActual")), -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault) - CDbl(saldousado)
                End If
                ' Remembering the accepted code lets Txt_Codigo_Tarjeta_Leave skip a second lookup
                ' when focus moves on after Enter or a scan.
                lastCodeValidated = DatosGiftCard.Tables(0).Rows(0)("CodTarjeta")

            End If
        Else
            ' No row for the code at all gives this banner.
            MensajeLocal("Tarjeta No Asignada", 1)
            Me.Txt_Codigo_Tarjeta.Text = ""
            Me.Txt_Codigo_Tarjeta.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The caller's lines match on NTransaccion in table 1 of Cobros, or on NroTransaccion in the
    ''' LINE table of DatosAnticipo for Caso "3". Any error, such as a missing table, resets the
    ''' total to 0 and returns 0. A Caso outside "1" to "3" returns the previous total unchanged.
    ''' </summary>
    Public Function ValidarSaldo() As Decimal
        Try

            If Caso = "1" Then
                saldousado = Frm_Pago.Cobros.Tables(1).AsEnumerable().Where(Function(c) c.Field(Of String)("NTransaccion") = Txt_Codigo_Tarjeta.Text).Sum(Function(c) c.Field(Of Decimal)("MontoUSD"))
                ' Convert.ToString makes a null CodTarjeta compare as an empty string instead of
                ' throwing.
                saldousado += CobrosGiftCard.Tables(0).AsEnumerable().Where(Function(c) Convert.ToString(c("CodTarjeta")) = Txt_Codigo_Tarjeta.Text).Sum(Function(c) c.Field(Of Decimal)("MontoUSD"))

            ElseIf Caso = "2" Then
                saldousado = Frm_PagoCred.Cobros.Tables(1).AsEnumerable().Where(Function(c) c.Field(Of String)("NTransaccion") = Txt_Codigo_Tarjeta.Text).Sum(Function(c) c.Field(Of Decimal)("MontoUSD"))
                saldousado += CobrosGiftCard.Tables(0).AsEnumerable().Where(Function(c) Convert.ToString(c("CodTarjeta")) = Txt_Codigo_Tarjeta.Text).Sum(Function(c) c.Field(Of Decimal)("MontoUSD"))

            ElseIf Caso = "3" Then
                saldousado = Frm_CargarAnticipo.DatosAnticipo.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of String)("NroTransaccion") = Txt_Codigo_Tarjeta.Text).Sum(Function(c) c.Field(Of Decimal)("MontoUSD"))
                saldousado += CobrosGiftCard.Tables(0).AsEnumerable().Where(Function(c) Convert.ToString(c("CodTarjeta")) = Txt_Codigo_Tarjeta.Text).Sum(Function(c) c.Field(Of Decimal)("MontoUSD"))

            End If

            Return saldousado

        Catch ex As Exception
            saldousado = 0
            Return 0


        End Try
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, with a dialog and focus on the
    ''' box to correct. Code, amount and balance must be non-blank, and the amount must be non-zero,
    ''' numeric and no more than the balance. Something must also remain to pay. Any exception, such
    ''' as a box that cannot convert to a decimal, returns False with no dialog.
    ''' </summary>
    Public Function ValidarAgregar() As Boolean
        Try

            If Len(Trim(Txt_Codigo_Tarjeta.Text)) = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una Gift Card", "Información del Sistema")
                Txt_Codigo_Tarjeta.Focus()
                Return False
            End If

            If Len(Trim(Txt_Monto.Text)) = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el Monto a descontar", "Información del SistemNa")
                Txt_Monto.Focus()
                Return False
            End If

            If Len(Trim(Txt_Saldo.Text)) = 0 Then
                FrmMensaje_SoloAceptar.Show("La tarjeta no posee saldo", "Información del SistemNa")
                Txt_Monto.Focus()
                Return False
            End If

            If CDec(Txt_Monto.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("El monto a aplicar debe se mayor a cero", "Información del Sistema")
                Txt_Monto.Focus()
                Return False
            End If

            If Not IsNumeric(Txt_Monto.Text) Then
                FrmMensaje_SoloAceptar.Show("Debe colocar un monto válido", "Información del Sistema")
                Txt_Monto.Text = FormatNumber(txt_Restan.Text, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Txt_Monto.Focus()
                Return False
            End If

            ' Example: balance 40 and amount 55 fails here and sets the amount to 40, so pressing
            ' Enter again applies the whole balance.
            If CDec(Txt_Saldo.Text) < CDec(Txt_Monto.Text) Then
                FrmMensaje_SoloAceptar.Show("Saldo insuficiente", "Información del Sistema")
                Txt_Monto.Text = Txt_Saldo.Text
                Txt_Monto.Focus()
                Return False
            End If

            ' A zero remaining amount blocks adding. An amount above a non-zero remaining amount
            ' passes here and is capped in Btn_Agregar_Click.
            If CDec(txt_Restan.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("El monto a aplicar es mayor al monto restante", "Información del Sistema")
                Txt_Monto.Text = ""
                Txt_Monto.Focus()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub Txt_Monto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Monto.KeyDown
        ' The key first goes to Globales.SoloNum; Enter then adds the payment without a click.
        Globales.SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Card balance consumed by the last add. It is subtracted from Txt_Saldo, while MontoDolares
    ''' moves the paid and remaining totals.
    ''' </summary>
    Public MontoReal As Decimal
    ''' <summary>
    ''' An existing row for the same Id and card code absorbs the new amounts, so this path never
    ''' gives one card two rows. On error a dialog shows the message and the input boxes are not
    ''' reset.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        Dim MontoBolivares As Decimal = 0
        Dim MontoDolares As Decimal = 0
        If ValidarAgregar() Then

            'Si se decide cambiar el monto a Borrar esta condicional
            If Val(CDec(Txt_Monto.Text)) > Val(CDec(txt_Restan.Text)) Then
                ' The amount is capped at what remains. Example: remaining 30.00 and 45.00 typed
                ' gives MontoDolares 30.00.
                MontoDolares = CDec(txt_Restan.Text)
            Else
                MontoDolares = CDec(Txt_Monto.Text)
            End If

            Try
                If Caso = "1" Then
                    If MontoDolares > 0 Then
                        ' When the amount equals the caller's USD figure, the card is charged the
                        ' caller's remaining amount divided by the rate. Example: Txt_Usd 50.00,
                        ' caller remaining 1800.00 and rate 36 give MontoReal 50. Otherwise
                        ' MontoReal is the typed or capped amount.
                        If CDbl(MontoDolares) = CDbl(Frm_Pago.Txt_Usd.Text) Then
                            MontoReal = CDec(Frm_Pago.txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        Else
                            MontoReal = MontoDolares
                        End If
                    End If
                ElseIf Caso = "2" Then

                    If MontoDolares > 0 Then
                        If CDbl(MontoDolares) = CDbl(Frm_PagoCred.Txt_Usd.Text) Then
                            MontoReal = CDec(Frm_PagoCred.txt_Restan.Text) / ConfigPOS.TasaCambio.TasaUsd
                        Else
                            MontoReal = MontoDolares
                        End If
                    End If

                ElseIf Caso = "3" Then
                    If MontoDolares > 0 Then
                        If CDbl(MontoDolares) = CDbl(Frm_CargarAnticipo.Txt_MontoUsd.Text) Then
                            MontoReal = CDec(Frm_CargarAnticipo.txt_MontoBs.Text) / ConfigPOS.TasaCambio.TasaUsd
                        Else
                            MontoReal = MontoDolares
                        End If
                    End If
                End If

                ' Monto follows MontoReal, not MontoDolares; MontoReal 50 at rate 36 gives 1800.
                MontoBolivares = MontoReal * ConfigPOS.TasaCambio.TasaUsd
                ' Single quotes are doubled so a code containing one cannot break the DataTable
                ' filter expression.
                Dim ar As DataRow() = CobrosGiftCard.Tables(0).[Select](String.Format("Id='{0}' and CodTarjeta='{1}'", Txt_Id.Text.Replace("'", "''"), Txt_Codigo_Tarjeta.Text.Replace("'", "''")))

                If ar.Length > 0 Then

                    Dim rowActualizar As DataRow = ar.[First]()
                    rowActualizar("Monto") += MontoBolivares
                    rowActualizar("MontoUSD") += MontoDolares
                Else
                    ' Invoice and collection numbers come from the caller chosen by Caso; for an
                    ' advance both take the advance label text.
                    Dim NFactura As String = "0000"
                    Dim NroCobro As String = "0000"
                    If Caso = "1" Then
                        NFactura = Frm_Main.Lbl_NroFactura.Text
                        NroCobro = Frm_Pago.NroCobro
                    ElseIf Caso = "2" Then
                        NFactura = NFacturaCredito
                        NroCobro = Frm_PagoCred.NroCobro
                    ElseIf Caso = "3" Then
                        NFactura = Frm_CargarAnticipo.Lbl_AnticipoCliente.Text
                        NroCobro = Frm_CargarAnticipo.Lbl_AnticipoCliente.Text
                    Else

                    End If

                    Dim Cob As DataRow = CobrosGiftCard.Tables(0).NewRow()
                    Cob("NroCobro") = NroCobro
                    Cob("NFactura") = NFactura
                    Cob("CodApertura") = CodApertura
                    Cob("CodCaja") = ConfigCaja.CodCaja
                    Cob("Fecha") = Today.Date
                    Cob("Monto") = MontoBolivares
                    Cob("MontoUSD") = MontoDolares
                    Cob("Tasa") = ConfigPOS.TasaCambio.TasaUsd
                    Cob("Id") = Txt_Id.Text
                    Cob("CodTarjeta") = Txt_Codigo_Tarjeta.Text
                    ' Row count plus one stays unique because Btn_Eliminar_Click leaves line
                    ' numbers running from 1 to the count.
                    Cob("NroLinea") = CobrosGiftCard.Tables(0).Rows.Count + 1


                    CobrosGiftCard.Tables(0).Rows.Add(Cob)
                End If

                ' Paid and remaining move by the USD amount and the card balance by MontoReal. A
                ' remaining total at or below zero is shown as 0.00.
                txt_Pagado.Text = FormatNumber(CDec(txt_Pagado.Text) + MontoDolares, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                txt_Restan.Text = FormatNumber(CDec(txt_Restan.Text) - MontoDolares, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Txt_Saldo.Text = FormatNumber(CDec(Txt_Saldo.Text) - MontoReal, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                If CDbl(txt_Restan.Text) > 0 Then

                Else
                    txt_Restan.Text = FormatNumber(0, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Txt_Monto.Text = FormatNumber(0D, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                End If

                Txt_Monto.Text = FormatNumber(0D, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Txt_Id.Text = ""
                Txt_Codigo_Tarjeta.Text = ""
                ' Clearing the last accepted code makes a repeat entry of the same card query
                ' again, so ValidarSaldo counts the amount just added.
                lastCodeValidated = ""
                Txt_Codigo_Tarjeta.Focus()
            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Gives back the selected payment: paid drops by its MontoUsd and remaining becomes to-pay
    ''' minus paid. Only the first row with that line number is removed. Line numbers are then
    ''' rewritten from the last row up, so removing the middle of three rows leaves 2 and 1 in table
    ''' order. With no current row, the catch ends silently.
    ''' </summary>
    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            Dim ValorCodigo As Integer = 0
            ValorCodigo = CInt(Grd_GiftCard.CurrentRow.Cells("NroLinea").Value)
            ' NroLinea is compared as text against the integer read from the grid.
            Dim ar As DataRow() = CobrosGiftCard.Tables(0).[Select](String.Format("CONVERT([NroLinea],System.String)='{0}'", ValorCodigo))

            For Each AEliminar As DataRow In ar
                txt_Pagado.Text = CDec(txt_Pagado.Text) - AEliminar("MontoUsd")
                txt_Restan.Text = FormatNumber(CDec(txt_aPagar.Text) - CDec(txt_Pagado.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                Me.CobrosGiftCard.Tables(0).Rows.Remove(AEliminar)
                Exit For
            Next
            CobrosGiftCard.AcceptChanges()

            Dim Correlativo As Integer = 0
            For X As Integer = (CobrosGiftCard.Tables(0).Rows.Count - 1) To 0 Step -1
                If CobrosGiftCard.Tables(0).Rows(X).RowState <> DataRowState.Deleted Then
                    Correlativo += 1
                    CobrosGiftCard.Tables(0).Rows(X)("NroLinea") = Correlativo
                End If
            Next
            CobrosGiftCard.AcceptChanges()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Each row becomes one caller line: this form fills the caller's payment method, transaction
    ''' number, Bs and USD boxes and clicks its Add button. The card code is the transaction number
    ''' that ValidarSaldo later matches. The form closes only if every replay succeeds; on error,
    ''' rows already replayed stay on the caller and this form stays open.
    ''' </summary>
    Private Sub Btn_guardar_Click(sender As Object, e As EventArgs) Handles Btn_guardar.Click
        If Grd_GiftCard.RowCount = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe agregar una forma de pago", "Información del Sistema")
            Txt_Codigo_Tarjeta.Focus()
            Exit Sub
        End If

        Try

            If Caso = "1" Then
                For Each AEliminar As DataRow In CobrosGiftCard.Tables(0).Rows
                    ' For Caso "1" and "2" the caller's gift card option is checked before each
                    ' line; Caso "3" sets no option.
                    Frm_Pago.Btn_GiftCard.Checked = True
                    Frm_Pago.Lbl_FormaPago.Text = FormaPago.Tables(0).Rows(0)(2)
                    Frm_Pago.Txt_NroTransaccion.Text = AEliminar("CodTarjeta")
                    Frm_Pago.Txt_Monto.Text = FormatNumber(AEliminar("Monto"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Frm_Pago.Txt_Usd.Text = FormatNumber(AEliminar("MontoUSD"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Frm_Pago.Btn_Agregar.PerformClick()
                Next

            ElseIf Caso = "2" Then
                For Each AEliminar As DataRow In CobrosGiftCard.Tables(0).Rows
                    Frm_PagoCred.Btn_GiftCard.Checked = True
                    Frm_PagoCred.Lbl_FormaPago.Text = FormaPago.Tables(0).Rows(0)(2)
                    Frm_PagoCred.Txt_NroTransaccion.Text = AEliminar("CodTarjeta")
                    Frm_PagoCred.Txt_Monto.Text = FormatNumber(AEliminar("Monto"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Frm_PagoCred.Txt_Usd.Text = FormatNumber(AEliminar("MontoUSD"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Frm_PagoCred.Btn_Agregar.PerformClick()

                Next

            ElseIf Caso = "3" Then
                For Each Anticipo As DataRow In CobrosGiftCard.Tables(0).Rows
                    Frm_CargarAnticipo.Lbl_FormaPago.Text = FormaPago.Tables(0).Rows(0)(2)
                    Frm_CargarAnticipo.Txt_NroTransaccion.Text = Anticipo("CodTarjeta")
                    Frm_CargarAnticipo.Txt_MontoBs.Text = FormatNumber(Anticipo("Monto"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(Anticipo("MontoUSD"), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                Next

            End If

            Me.Close()
            Me.Dispose()


        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Cancel discards every row added here, since rows reach the caller only on save.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Enter looks the card up, then focuses the amount box if a balance is shown, or the code box
    ''' if the balance is zero. A blank balance box makes the conversion throw, and the empty catch
    ''' leaves focus where it is.
    ''' </summary>
    Private Sub Txt_Codigo_Tarjeta_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Codigo_Tarjeta.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                BuscaTarjeta(Txt_Codigo_Tarjeta.Text)

                If CDec(Txt_Saldo.Text) = 0 Then
                    Txt_Codigo_Tarjeta.Focus()
                Else
                    Txt_Monto.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Code of the last card BuscaTarjeta accepted; emptied after each add.
    ''' </summary>
    Dim lastCodeValidated As String = ""
    Dim CodCliente As String = ""
    ''' <summary>
    ''' Looks the card up only when the text is non-blank and differs from the last accepted code,
    ''' so leaving after Enter or a scan does not query twice. A blank balance is tested before
    ''' conversion and sends focus back to the code box.
    ''' </summary>
    Private Sub Txt_Codigo_Tarjeta_Leave(sender As Object, e As EventArgs) Handles Txt_Codigo_Tarjeta.Leave
        If Len(Trim(Txt_Codigo_Tarjeta.Text)) > 0 Then
            If Txt_Codigo_Tarjeta.Text <> lastCodeValidated Then
                BuscaTarjeta(Txt_Codigo_Tarjeta.Text)

                If Len(Trim(Txt_Saldo.Text)) = 0 OrElse CDec(Txt_Saldo.Text) = 0 Then
                    Txt_Codigo_Tarjeta.Focus()
                Else
                    Txt_Monto.Focus()
                End If
            End If
        End If
    End Sub


    Private Sub Txt_Monto_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Monto.KeyPress
        DecimalPointComa(sender, e)
    End Sub

End Class
