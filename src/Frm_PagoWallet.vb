' Lets the cashier settle part or all of an outstanding amount from one or more customer wallets,
' then hands the resulting lines to whichever payment form opened it. A wallet code arrives by
' typing, by the search dialog or from a serial scanner, and BuscaWallet loads it and shows its
' available balance in Bs and USD. Pending charges accumulate in CobrosWallet, which is bound to
' the grid, while the Pagado/Restan and Saldo boxes are adjusted in step. Callers must set Caso
' and CodCliente before the form loads, and Btn_guardar requires a wallet token before replaying
' each pending row into the parent form selected by Caso.
Imports KLK_ComponentesVisuales.UI.UiUtils

Public Class Frm_PagoWallet

    ' Hay que poner esto para meterle los datos desde las ventanas anteriores a la del pago
    Private _currentSerialPortManager As ISerialPortManager
    ''' <summary>
    ''' Selects the partner form used for balances and on save: "1" is Frm_Pago, "2" is Frm_PagoCred
    ''' and "3" is Frm_CargarAnticipo; any other value skips both the already-used sums and the
    ''' hand-off.
    ''' </summary>
    Public Caso As String = "1"
    Dim DatosWallet As New DataSet
    Dim CobrosWallet As New DataSet
    Dim FormaPago As New DataSet
    Public DatosCliente As New DataSet ' Cliente del Pago
    ''' <summary>
    ''' Amounts already taken from the current wallet, filled by ValidarSaldo from the partner
    ''' form's lines plus this form's pending rows.
    ''' </summary>
    Dim SaldoUsado As Decimal
    Dim SaldoUsadoUsd As Decimal
    Public MontoReal As Decimal ' Monto del Pago que va a credito
    ''' <summary>
    ''' Code of the wallet that passed the customer check, or empty when none is selected; pending
    ''' rows and balance sums are keyed on it.
    ''' </summary>
    Dim CodigoWallet As String = ""
    ''' <summary>
    ''' Shared so every transaction number draws from one generator sequence instead of creating a
    ''' new generator per call.
    ''' </summary>
    Private Shared ReadOnly GeneradorTransaccion As New Random()
    ''' <summary>
    ''' Last code that was looked up successfully, letting the Leave handler skip a second lookup
    ''' right after Enter already ran one.
    ''' </summary>
    Private lastCodeValidated As String = ""
    Public CodCliente As String = ""

    Private Sub Frm_PagoWallet_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' While this form is active, scanner input is routed to the wallet box and to
        ' ProcessReceivedMessageFrm_PagoWallet.
        _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            _currentSerialPortManager.ActiveReceiveControl = Txt_Codigo_Wallet
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_PagoWallet
        End If
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "2"

            Case "3"

        End Select
    End Sub
    Private Sub Frm_PagoWallet_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Deactivate
        If _currentSerialPortManager Is Nothing Then _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            ' The receive control is released only if it still points at this box, so a form that
            ' has since claimed the scanner keeps its control.
            If _currentSerialPortManager.ActiveReceiveControl Is Txt_Codigo_Wallet Then
                _currentSerialPortManager.ActiveReceiveControl = Nothing
            End If
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "2"

            Case "3"

        End Select
    End Sub
    ''' <summary>
    ''' Maps the scale model code to a port manager singleton; "5" and "6" share one manager, and
    ''' any other model returns Nothing, which disables scanner routing.
    ''' </summary>
    Private Function GetCurrentPortManager() As ISerialPortManager
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1"
                Return SerialPortManagerDataLogic.GetInstance()
            Case "4"
                Return SerialPortManagerAclas.GetInstance()
            Case "5", "6"
                Return SerialPortManagerTecniscale.GetInstance()
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Treats a scanned code exactly like a typed one: the trimmed text goes into the box and a
    ''' synthetic Enter runs the same lookup path.
    ''' </summary>
    Public Sub ProcessReceivedMessageFrm_PagoWallet(ByVal message As String)
        Dim code As String = message.Trim()

        Txt_Codigo_Wallet.Text = code

        Txt_Codigo_Tarjeta_KeyDown(Txt_Codigo_Wallet, New KeyEventArgs(Keys.Enter))

    End Sub
    Private Sub Frm_PagoWallet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
        Try
            ' CodCliente must already be set, because it is used here and is also compared against
            ' the wallet owner in BuscaWallet.
            DatosCliente = Globales.Ws.GetClienteSelectRif(CodCliente) 'Buscamos los datos del cliente
            FormaPago = Globales.Ws.GetCaja_FormaPagoWallet(Globales.ConfigCaja.CodCaja)
            CobrosWallet = Globales.Ws.GetCobroByWallet()
            ' The grid shows the pending-charge table directly, so rows added or removed in
            ' CobrosWallet appear without rebinding.
            Me.Grd_Wallet.DataSource = CobrosWallet.Tables(0)
            Globales.FormatearGrid(Me.Grd_Wallet)
            DarFormato()
            Txt_Codigo_Wallet.Focus()
            Txt_Codigo_Wallet.SelectAll()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' F2 saves, F6 removes the selected line, F5 adds, and Escape cancels, each by clicking the
    ''' matching button.
    ''' </summary>
    Private Sub Frm_PagoWallet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_guardar.PerformClick()
            Case Keys.F6
                Btn_Eliminar.PerformClick()
            Case Keys.F5
                Btn_Agregar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
            Case Keys.F3

            Case Keys.F4

        End Select
    End Sub
    ''' <summary>
    ''' Type 1 shows a red error banner, and type 2 shows a green one. Any other type shows nothing.
    ''' Either banner is hidden five seconds later by Timer1_Tick.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 5000
                Me.Timer1.Start()
            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 5000
                Me.Timer1.Start()
        End Select
    End Sub
    ''' <summary>
    ''' Stopping the timer makes the banner a one-shot display until MensajeLocal starts it again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Mensaje.Visible = False
        Me.Timer1.Stop()
    End Sub
    Public Sub DarFormato()
        Try
            ' Every column is hidden first, so only the four named columns remain visible whatever
            ' else the service returns.
            For G = 0 To Me.Grd_Wallet.ColumnCount - 1
                Me.Grd_Wallet.Columns(G).Visible = False
                Me.Grd_Wallet.Columns(G).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Next

            Me.Grd_Wallet.Columns("CodWallet").Visible = True
            Me.Grd_Wallet.Columns("Monto").Visible = True
            Me.Grd_Wallet.Columns("Monto").Visible = True
            Me.Grd_Wallet.Columns("MontoUSD").Visible = True
            Me.Grd_Wallet.Columns("Tasa").Visible = True

            Me.Grd_Wallet.Columns("CodWallet").HeaderText = "Cod.Wallet"
            Me.Grd_Wallet.Columns("Monto").HeaderText = "Monto Bs"
            Me.Grd_Wallet.Columns("MontoUSD").HeaderText = "Total OM"
            Me.Grd_Wallet.Columns("Tasa").HeaderText = "Tasa Cambio"

            Me.Grd_Wallet.Columns("CodWallet").DisplayIndex = 0


            Me.Grd_Wallet.Columns("Monto").DefaultCellStyle.Format = "N2"
            Me.Grd_Wallet.Columns("MontoUSD").DefaultCellStyle.Format = "N2"
            Me.Grd_Wallet.Columns("Tasa").DefaultCellStyle.Format = "N2"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Looks up the wallet and accepts it only when its CodCliente equals this form's customer. On
    ''' success it shows the balance in both currencies, net of amounts already used.
    ''' </summary>
    Public Sub BuscaWallet(ByVal CodWallet As String)
        DatosWallet = Globales.Ws.GetWalletSelect(CodWallet)
        If DatosWallet.Tables(0).Rows.Count > 0 Then
            ' A wallet belonging to another customer is rejected and CodigoWallet is cleared, so
            ' ValidarAgregar will refuse to add until a valid code is entered.
            If DatosWallet.Tables(0).Rows(0)("CodCliente") <> CodCliente Then
                MensajeLocal("Wallet No Asignada al Cliente", 1)
                CodigoWallet = ""
                Txt_Codigo_Wallet.Text = ""
                Txt_Codigo_Wallet.Focus()
            Else
                CodigoWallet = DatosWallet.Tables(0).Rows(0)("CodWallet")
                If IsDBNull(DatosWallet.Tables(0).Rows(0)("CodWallet")) Then
                    Me.Txt_Codigo_Wallet.Text = ""
                Else
                    ' USD wallets convert SaldoUsd to Bs at the current rate, and others use Saldo
                    ' directly; e.g. SaldoUsd 100 at rate 36 shows 3,600.00 here and 100.00 in the
                    ' USD box.
                    Txt_Saldo.Text = FormatNumber(If(CStr(DatosWallet.Tables(0).Rows(0)("Moneda")).ToUpper = "USD", CDec(DatosWallet.Tables(0).Rows(0)("SaldoUsd")) * Globales.ConfigPOS.TasaCambio.TasaUsd, CDec(DatosWallet.Tables(0).Rows(0)("Saldo"))), 2)
                    Txt_SaldoUsd.Text = FormatNumber(If(CStr(DatosWallet.Tables(0).Rows(0)("Moneda")).ToUpper = "USD", CDec(DatosWallet.Tables(0).Rows(0)("SaldoUsd")), CDec(DatosWallet.Tables(0).Rows(0)("Saldo")) / Globales.ConfigPOS.TasaCambio.TasaUsd), 2)
                    ' The net balance is shown only when the Bs amount used is above zero. E.g.
                    ' with 720 Bs and 20 USD already used, the boxes above become 2,880.00 and
                    ' 80.00.
                    If ValidarSaldo() > 0 Then
                        Txt_Saldo.Text = FormatNumber(If(CStr(DatosWallet.Tables(0).Rows(0)("Moneda")).ToUpper = "USD", CDec(DatosWallet.Tables(0).Rows(0)("SaldoUsd")) * Globales.ConfigPOS.TasaCambio.TasaUsd, CDec(DatosWallet.Tables(0).Rows(0)("Saldo"))) - SaldoUsado, 2)
                        Txt_SaldoUsd.Text = FormatNumber(If(CStr(DatosWallet.Tables(0).Rows(0)("Moneda")).ToUpper = "USD", CDec(DatosWallet.Tables(0).Rows(0)("SaldoUsd")), CDec(DatosWallet.Tables(0).Rows(0)("Saldo")) / Globales.ConfigPOS.TasaCambio.TasaUsd) - SaldoUsadoUsd, 2)
                    End If
                    ' Recorded only after a full successful lookup, so a rejected or unknown code
                    ' is looked up again on the next Leave.
                    lastCodeValidated = DatosWallet.Tables(0).Rows(0)("CodWallet")
                End If
            End If
        Else
            MensajeLocal("Wallet No registrada", 1)
            CodigoWallet = ""
            Txt_Codigo_Wallet.Text = ""
            Txt_Codigo_Wallet.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Returns the Bs amount already drawn from CodigoWallet and stores both currency totals in the
    ''' SaldoUsado fields. It adds the partner form's existing lines, matched on TarjetaCredito or
    ''' NroLote, to this form's pending rows.
    ''' </summary>
    Public Function ValidarSaldo() As Decimal
        Try
            Select Case Caso
                Case "1"
                    ' Lines in Frm_Pago's second Cobros table whose TarjetaCredito equals the
                    ' wallet code count as already used.
                    SaldoUsadoUsd = (From c In Frm_Pago.Cobros.Tables(1)
                                Where c.Field(Of String)("TarjetaCredito") = CodigoWallet
                                Select c.Field(Of Decimal)("MontoUSD")).Sum

                    SaldoUsado = (From c In Frm_Pago.Cobros.Tables(1)
                                Where c.Field(Of String)("TarjetaCredito") = CodigoWallet
                                Select c.Field(Of Decimal)("Monto")).Sum

                    ' Pending rows in this form are added on top, so a wallet can't be charged
                    ' twice for the same balance before saving.
                    SaldoUsadoUsd += (From c In CobrosWallet.Tables(0)
                                Where c.Field(Of String)("CodWallet") = CodigoWallet
                                Select c.Field(Of Decimal)("MontoUSD")).Sum

                    SaldoUsado += (From c In CobrosWallet.Tables(0)
                                Where c.Field(Of String)("CodWallet") = CodigoWallet
                                Select c.Field(Of Decimal)("Monto")).Sum

                Case "2"

                    SaldoUsadoUsd = (From c In Frm_PagoCred.Cobros.Tables(1)
                                Where c.Field(Of String)("TarjetaCredito") = CodigoWallet
                                Select c.Field(Of Decimal)("MontoUSD")).Sum

                    SaldoUsado = (From c In Frm_PagoCred.Cobros.Tables(1)
                                Where c.Field(Of String)("TarjetaCredito") = CodigoWallet
                                Select c.Field(Of Decimal)("Monto")).Sum
                    SaldoUsadoUsd += (From c In CobrosWallet.Tables(0)
                                Where c.Field(Of String)("CodWallet") = CodigoWallet
                                Select c.Field(Of Decimal)("MontoUSD")).Sum

                    SaldoUsado += (From c In CobrosWallet.Tables(0)
                                Where c.Field(Of String)("CodWallet") = CodigoWallet
                                Select c.Field(Of Decimal)("Monto")).Sum

                Case "3"

                    ' For advances, the wallet code is matched against the NroLote column of the
                    ' LINE table.
                    SaldoUsadoUsd = (From c In Frm_CargarAnticipo.DatosAnticipo.Tables("LINE")
                                Where c.Field(Of String)("NroLote") = CodigoWallet
                                Select c.Field(Of Decimal)("MontoUSD")).Sum

                    SaldoUsado = (From c In Frm_CargarAnticipo.DatosAnticipo.Tables("LINE")
                                Where c.Field(Of String)("NroLote") = CodigoWallet
                                Select c.Field(Of Decimal)("Monto")).Sum
                    SaldoUsadoUsd += (From c In CobrosWallet.Tables(0)
                                Where c.Field(Of String)("CodWallet") = CodigoWallet
                                Select c.Field(Of Decimal)("MontoUSD")).Sum

                    SaldoUsado += (From c In CobrosWallet.Tables(0)
                                Where c.Field(Of String)("CodWallet") = CodigoWallet
                                Select c.Field(Of Decimal)("Monto")).Sum

            End Select
            Return SaldoUsado
        Catch ex As Exception
            ' Any query failure counts as nothing used, so the caller shows the full wallet
            ' balance.
            SaldoUsado = 0
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Checks run in a fixed order and the first failure shows its message, focuses a box and
    ''' returns False. A conversion exception anywhere returns False with no message.
    ''' </summary>
    Public Function ValidarAgregar() As Boolean
        Try
            If Len(Trim(CodigoWallet)) = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar una Wallet", "Información del Sistema")
                Txt_Codigo_Wallet.Focus()
                Return False
            End If
            If Len(Trim(Txt_Monto.Text)) = 0 Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar el Monto a descontar", "Información del SistemNa")
                Txt_Monto.Focus()
                Return False
            End If
            If Len(Trim(Txt_Saldo.Text)) = 0 Then
                FrmMensaje_SoloAceptar.Show("La Wallet no posee saldo", "Información del SistemNa")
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
                Txt_Monto.Text = FormatNumber(Txt_RestanUsd.Text, 2)
                Txt_Monto.Focus()
                Return False
            End If
            ' The balance is compared in the wallet's own currency. USD wallets compare the USD
            ' boxes, and others compare the Bs boxes, which avoids rounding drift from converting.
            If CStr(DatosWallet.Tables(0).Rows(0)("Moneda")).ToUpper = "USD" Then
                If CDec(Txt_SaldoUsd.Text) < CDec(Txt_MontoUsd.Text) Then
                    FrmMensaje_SoloAceptar.Show(String.Format("Saldo insuficiente.{0}Saldo disponible USD {1}", vbCrLf, FormatNumber(CDec(Txt_SaldoUsd.Text), 2)), "Información del Sistema")
                    ' On a shortfall both amount boxes are prefilled with the available balance,
                    ' so pressing Enter again applies the most the wallet allows.
                    Txt_Monto.Text = Txt_Saldo.Text
                    Txt_MontoUsd.Text = Txt_SaldoUsd.Text
                    Txt_Monto.Focus()
                    Return False
                End If
            Else
                If CDec(Txt_Saldo.Text) < CDec(Txt_Monto.Text) Then
                    FrmMensaje_SoloAceptar.Show(String.Format("Saldo insuficiente.{0}Saldo disponible Bs. {1}", vbCrLf, FormatNumber(CDec(Txt_Saldo.Text), 2)), "Información del Sistema")
                    Txt_Monto.Text = Txt_Saldo.Text
                    Txt_MontoUsd.Text = Txt_SaldoUsd.Text
                    Txt_Monto.Focus()
                    Return False
                End If
            End If
            ' The amount is rejected if it exceeds what remains in either currency, so a wallet
            ' charge can't overpay the outstanding total.
            If CDec(Txt_Monto.Text) > CDec(Txt_Restan.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a aplicar es mayor al monto restante", "Información del Sistema")
                Txt_Monto.Text = ""
                Txt_Monto.Focus()
                Return False
            End If

            If CDec(Txt_MontoUsd.Text) > CDec(Txt_RestanUsd.Text) Then
                FrmMensaje_SoloAceptar.Show("El monto a aplicar es mayor al monto restante", "Información del Sistema")
                Txt_Monto.Text = ""
                Txt_Monto.Focus()
                Return False
            End If
            ' When nothing remains to be paid, any further wallet line is refused.
            If CDec(Txt_RestanUsd.Text) = 0 Then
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

    ''' <summary>
    ''' Shared by both amount boxes. The keystroke is filtered by SoloNum first, and Enter then adds
    ''' the line through the Add button.
    ''' </summary>
    Private Sub Txt_Monto_KeyDown(ByVal sender As Object, ByVal e As Windows.Forms.KeyEventArgs) Handles Txt_Monto.KeyDown, Txt_MontoUsd.KeyDown
        SoloNum(sender, e)
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Adds the validated amount for the current wallet, merging it into an existing row when that
    ''' wallet already has one, then updates the paid, remaining and balance boxes.
    ''' </summary>
    Private Sub Btn_Agregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Agregar.Click
        Dim Monto As Decimal = 0
        Dim MontoUSD As Decimal = 0
        If ValidarAgregar() Then
            ' If the USD amount exceeds the remaining USD, the full remaining amounts in both
            ' currencies are used instead of the typed ones.
            If Val(CDec(Txt_MontoUsd.Text)) > Val(CDec(Txt_RestanUsd.Text)) Then
                Monto = CDec(Txt_Restan.Text)
                MontoUSD = CDec(Txt_RestanUsd.Text)
            Else
                Monto = CDec(Txt_Monto.Text)
                MontoUSD = CDec(Txt_MontoUsd.Text)
            End If
            Try
                Dim Row() As DataRow = CobrosWallet.Tables(0).Select(String.Format("CodWallet='{0}'", CodigoWallet))
                ' At most one pending row exists per wallet code, because a repeat add increases
                ' that row's Monto and MontoUSD instead of adding a line.
                If Row.Length > 0 Then

                    Dim Row_Obtenido As DataRow = (From datosRow In Row).First
                    Row_Obtenido("Monto") += Monto
                    Row_Obtenido("MontoUSD") += MontoUSD
                Else

                    Dim NFactura As String = "0000"
                    Dim NroCobro As String = "0000"

                    ' The invoice and charge numbers come from the partner form chosen by Caso.
                    ' For advances both take the advance label text, and for any other Caso both
                    ' stay "0000".
                    If Caso = "1" Then
                        NFactura = Frm_Main.Lbl_NroFactura.Text
                        NroCobro = Frm_Pago.NroCobro

                    ElseIf Caso = "2" Then
                        NFactura = NFacturaCredito
                        NroCobro = Frm_PagoCred.NroCobro

                    ElseIf Caso = "3" Then
                        NFactura = Frm_CargarAnticipo.Lbl_AnticipoCliente.Text
                        NroCobro = Frm_CargarAnticipo.Lbl_AnticipoCliente.Text
                    End If

                    Dim Row_Nuevo As DataRow = CobrosWallet.Tables(0).NewRow

                    Row_Nuevo("NroCobro") = NroCobro
                    Row_Nuevo("NFactura") = NFactura
                    Row_Nuevo("CodApertura") = Globales.CodApertura
                    Row_Nuevo("CodCaja") = Globales.ConfigCaja.CodCaja
                    Row_Nuevo("Fecha") = Today.Date
                    Row_Nuevo("Monto") = Monto
                    Row_Nuevo("MontoUSD") = MontoUSD
                    Row_Nuevo("Tasa") = Globales.ConfigPOS.TasaCambio.TasaUsd
                    Row_Nuevo("CodWallet") = CodigoWallet
                    ' Line numbers run from 1 to the row count, and Btn_Eliminar renumbers after
                    ' each removal so this Count + 1 doesn't collide with an existing line.
                    Row_Nuevo("NroLinea") = CobrosWallet.Tables(0).Rows.Count + 1
                    CobrosWallet.Tables(0).Rows.Add(Row_Nuevo)
                End If
                ' Paid and remaining move by the same amounts as the wallet balance. E.g. Restan
                ' 3,600.00 and Saldo 5,000.00 with a 1,000 add become 2,600.00 and 4,000.00.
                Txt_Pagado.Text = FormatNumber(CDec(Txt_Pagado.Text) + Monto, 2)
                Txt_Restan.Text = FormatNumber(CDec(Txt_Restan.Text) - Monto, 2)
                Txt_PagadoUsd.Text = FormatNumber(CDec(Txt_PagadoUsd.Text) + MontoUSD, 2)
                Txt_RestanUsd.Text = FormatNumber(CDec(Txt_RestanUsd.Text) - MontoUSD, 2)
                Txt_SaldoUsd.Text = FormatNumber(CDec(Txt_SaldoUsd.Text) - MontoUSD, 2)
                Txt_Saldo.Text = FormatNumber(CDec(Txt_Saldo.Text) - Monto, 2)

                ' Remaining amounts at or below zero in USD are shown as zero in both currencies,
                ' so rounding between them can't leave a negative remainder.
                If CDec(Txt_RestanUsd.Text) <= 0 Then
                    Txt_RestanUsd.Text = FormatNumber(0, 2)
                    Txt_Restan.Text = FormatNumber(0, 2)
                End If

                Txt_Monto.Text = FormatNumber(0D, 2)
                Txt_MontoUsd.Text = FormatNumber(0D, 2)
                Txt_Monto.Focus()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes the grid's selected line and gives its amounts back to paid, remaining and, when the
    ''' line belongs to the current wallet, the displayed balance.
    ''' </summary>
    Private Sub Btn_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Eliminar.Click
        Try
            Dim Linea As Integer = 0
            Linea = Me.Grd_Wallet.CurrentRow.Cells("NroLinea").Value
            ' NroLinea is compared as text through CONVERT, so the match doesn't depend on the
            ' column's numeric type.
            Dim Row() As DataRow = CobrosWallet.Tables(0).Select(String.Format("{0}='{1}'", "CONVERT([NroLinea],System.String)", Linea))
            For Each Fila As DataRow In Row
                Txt_Pagado.Text = CDec(Txt_Pagado.Text) - Fila.Item("Monto")
                ' Remaining is recomputed as APagar minus the new Pagado, not by adding back, so
                ' it reflects the full total after each removal.
                Txt_Restan.Text = FormatNumber(CDec(Txt_APagar.Text) - CDec(Txt_Pagado.Text), 2)

                Txt_PagadoUsd.Text = CDec(Txt_PagadoUsd.Text) - Fila.Item("MontoUsd")
                Txt_RestanUsd.Text = FormatNumber(CDec(Txt_APagarUsd.Text) - CDec(Txt_PagadoUsd.Text), 2)
                ' The balance boxes show only the current wallet, so amounts from another wallet's
                ' line aren't added to them.
                If CStr(Fila.Item("CodWallet")) = CodigoWallet Then
                    Txt_Saldo.Text = FormatNumber(CDec(Txt_Saldo.Text) + Fila.Item("Monto"), 2)
                    Txt_SaldoUsd.Text = FormatNumber(CDec(Txt_SaldoUsd.Text) + Fila.Item("MontoUsd"), 2)
                End If
                CobrosWallet.Tables(0).Rows.Remove(Fila)
                ' Only the first matching row is handled.
                Exit For
            Next
            CobrosWallet.AcceptChanges()
            Dim Contador = 0
            ' The loop walks from the last row to the first, so the bottom row becomes 1 and the
            ' top row becomes the row count, keeping numbers contiguous for the next add.
            For I = CobrosWallet.Tables(0).Rows.Count - 1 To 0 Step -1
                If CobrosWallet.Tables(0).Rows(I).RowState <> DataRowState.Deleted Then
                    Contador = Contador + 1
                    CobrosWallet.Tables(0).Rows(I).Item("NroLinea") = Contador
                End If
            Next
            CobrosWallet.AcceptChanges()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least one pending line and a successful wallet token, then replays each row into
    ''' the partner form chosen by Caso and closes.
    ''' </summary>
    Private Sub Btn_guardar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_guardar.Click

        If Grd_Wallet.RowCount = 0 Then
            FrmMensaje_SoloAceptar.Show("Debe agregar una forma de pago", "Información del Sistema")
            Txt_Codigo_Wallet.Focus()
            Exit Sub
        End If

        ' Cleared before and after the check, so an approval left over from an earlier
        ' authorization can't let this save through.
        Globales.Autorizado = False
        If Frm_Autorizacion.Created = False Then
            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_Autorizacion.Caso = "TOKEN WALLET"
            Frm_Autorizacion.lbl_Permiso.Text = "INGRESE TOKEN WALLET"
            ' Only this branch waits for the token form to close before Autorizado is checked. In
            ' the other branch the form is only brought forward.
            Frm_Autorizacion.ShowDialog()
            Frm_Autorizacion.TopMost = True
        Else
            Frm_Autorizacion.BringToFront()
            Frm_Autorizacion.Caso = "TOKEN WALLET"
            Frm_Autorizacion.lbl_Permiso.Text = "INGRESE TOKEN WALLET"
            Frm_Autorizacion.TopMost = True
        End If
        If Globales.Autorizado = False Then Exit Sub
        Globales.Autorizado = False

        Try
            If Caso = "1" Then
                ' Each pending row becomes one payment line in the partner form, using the first
                ' wallet payment method's description and a fresh transaction number, then that
                ' form's Add button is clicked.
                For Each CobroWallet As DataRow In CobrosWallet.Tables(0).Rows
                    Frm_Pago.Btn_Wallet.Checked = True
                    Frm_Pago.Lbl_FormaPago.Text = FormaPago.Tables(0).Rows(0)("Descripcion")
                    Frm_Pago.Txt_NroTransaccion.Text = GenerarNroTransaccion()
                    Frm_Pago.Txt_Lote.Text = CobroWallet("CodWallet")
                    Frm_Pago.Txt_Monto.Text = FormatNumber(CobroWallet("Monto"), 2)
                    Frm_Pago.Txt_Usd.Text = FormatNumber(CobroWallet("MontoUSD"), 2)
                    Frm_Pago.Btn_Agregar.PerformClick()
                Next
            ElseIf Caso = "2" Then
                For Each CobroWallet As DataRow In CobrosWallet.Tables(0).Rows
                    Frm_PagoCred.Btn_Wallet.Checked = True
                    Frm_PagoCred.Lbl_FormaPago.Text = FormaPago.Tables(0).Rows(0)("Descripcion")
                    Frm_PagoCred.Txt_NroTransaccion.Text = GenerarNroTransaccion()
                    Frm_PagoCred.Txt_Lote.Text = CobroWallet("CodWallet")
                    Frm_PagoCred.Txt_Monto.Text = FormatNumber(CobroWallet("Monto"), 2)
                    Frm_PagoCred.Txt_Usd.Text = FormatNumber(CobroWallet("MontoUSD"), 2)
                    Frm_PagoCred.Btn_Agregar.PerformClick()
                Next
            ElseIf Caso = "3" Then
                For Each CobroWallet As DataRow In CobrosWallet.Tables(0).Rows
                    Frm_CargarAnticipo.Lbl_FormaPago.Text = FormaPago.Tables(0).Rows(0)("Descripcion")
                    Frm_CargarAnticipo.Txt_NroTransaccion.Text = GenerarNroTransaccion()
                    Frm_CargarAnticipo.txt_lote.Text = CobroWallet("CodWallet")
                    Frm_CargarAnticipo.Txt_MontoBs.Text = FormatNumber(CobroWallet("Monto"), 2)
                    Frm_CargarAnticipo.Txt_MontoUsd.Text = FormatNumber(CobroWallet("MontoUSD"), 2)
                    Frm_CargarAnticipo.Btn_Agregar.PerformClick()
                Next
            End If
            ' The form is closed and disposed only after every row has been handed over. An
            ' exception shows its message and leaves the form open.
            Close()
            Me.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancelar.Click
        Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' On Enter the wallet is looked up, and focus moves to the amount box only when the resulting
    ''' balance is non-zero. A blank or invalid balance throws and is ignored.
    ''' </summary>
    Private Sub Txt_Codigo_Tarjeta_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Codigo_Wallet.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                e.Handled = True
                BuscaWallet(Txt_Codigo_Wallet.Text)
                If CDec(Txt_Saldo.Text) = 0 Then
                    Txt_Codigo_Wallet.Focus()
                Else
                    Txt_Monto.Focus()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the lookup when focus leaves a non-blank code box, unless the code is the one just
    ''' validated, which avoids a second service call after Enter.
    ''' </summary>
    Private Sub Txt_Codigo_Tarjeta_Leave(sender As Object, e As System.EventArgs) Handles Txt_Codigo_Wallet.Leave
        Try
            If Len(Trim(Txt_Codigo_Wallet.Text)) > 0 Then
                If Txt_Codigo_Wallet.Text <> lastCodeValidated Then
                    BuscaWallet(Txt_Codigo_Wallet.Text)
                    If CDec(Txt_Saldo.Text) = 0 Then
                        Txt_Codigo_Wallet.Focus()
                    Else
                        Txt_Monto.Focus()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the USD box in step with the Bs box, but only while the Bs box has focus, so the USD
    ''' handler's own writes here don't trigger a loop.
    ''' </summary>
    Private Sub Txt_Monto_TextChanged(sender As Object, e As System.EventArgs) Handles Txt_Monto.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' An amount equal to the full Bs total takes the exact USD total instead of
                    ' dividing, avoiding a rounding mismatch. E.g. 1,000 at rate 36 would give
                    ' 27.78, which may differ from APagarUsd.
                    If CDec(sender.text) = CDec(Txt_APagar.Text) Then
                        Txt_MontoUsd.Text = FormatNumber(CDec(Txt_APagarUsd.Text), 2)
                    Else
                        ' Any other amount is converted at the current rate, and non-numeric text
                        ' sets USD to 0.00.
                        Txt_MontoUsd.Text = FormatNumber(CDec(sender.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                Else
                    Txt_MontoUsd.Text = FormatNumber(0, 2)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Txt_MontoUsd_TextChanged(sender As Object, e As System.EventArgs) Handles Txt_MontoUsd.TextChanged
        Try
            If sender.ContainsFocus Then
                If IsNumeric(sender.Text) Then
                    ' Mirror of the Bs handler: a full USD total copies the exact Bs total, and
                    ' anything else is multiplied by the rate.
                    If CDec(sender.text) = CDec(Txt_APagarUsd.Text) Then
                        Txt_Monto.Text = FormatNumber(CDec(Txt_APagar.Text), 2)
                    Else
                        Txt_Monto.Text = FormatNumber(CDec(sender.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    End If
                Else
                    Txt_Monto.Text = FormatNumber(0, 2)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A blank amount becomes 0.00 on leaving, so the later CDec calls in validation and adding
    ''' don't fail on empty text.
    ''' </summary>
    Private Sub Txt_Monto_Leave(sender As Object, e As System.EventArgs) Handles Txt_Monto.Leave, Txt_MontoUsd.Leave
        If Trim(sender.text).Length = 0 Then
            sender.text = FormatNumber(0, 2)
        End If
    End Sub

    ''' <summary>
    ''' Builds a 20-character transaction number from the branch BPLId, the register code, a
    ''' yyMMddHHmm stamp from server time, and random digits to fill the remaining length. Any
    ''' failure returns an empty string.
    ''' </summary>
    Private Function GenerarNroTransaccion() As String
        Try
            Dim Transaccion As String = ""
            Dim fecha As DateTime = Globales.GetServerTimeOrDefault()
            Transaccion = Globales.ConfigPOS.Sucursal.BPLId
            Try
                ' A numeric register code loses its leading zeros ("03" gives "3"), and a
                ' non-numeric code is appended as it is.
                Transaccion &= CInt(Globales.ConfigCaja.CodCaja)
            Catch ex As Exception
                Transaccion += Globales.ConfigCaja.CodCaja
            End Try

            Transaccion += String.Format("{0}{1}{2}{3}{4}" _
                                             , fecha.ToString("yy") _
                                             , fecha.ToString("MM") _
                                             , fecha.ToString("dd") _
                                             , fecha.ToString("HH") _
                                             , fecha.ToString("mm"))
            Dim generador As Random = GeneradorTransaccion
            Dim disponible As New List(Of Integer)()
            ' The pool holds character codes 48 to 57, the digits "0" to "9", so the padding is
            ' purely numeric.
            Dim caracterGenerado = 48
            Do
                disponible.Add(caracterGenerado)
                caracterGenerado = caracterGenerado + 1
            Loop While caracterGenerado <= 57

            ' E.g. a two-character prefix plus the ten-character stamp gives 12 characters, so
            ' eight random digits are added. A prefix of 20 or more characters gets no padding.
            While Len(Transaccion) < 20
                Transaccion += Chr(disponible.Item(generador.Next(0, disponible.Count)))
            End While
            Return Transaccion
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The code box is cleared before the search dialog opens, so only text present after the
    ''' dialog closes triggers a lookup through the Enter path.
    ''' </summary>
    Private Sub Btn_Buscar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Buscar.Click
        Txt_Codigo_Wallet.Text = ""
        Dim Frm As New Frm_Busqueda
        Frm.StartPosition = FormStartPosition.CenterScreen
        Frm.Caso = "BUSCAR_WALLET"
        Frm.Text = "Buscar Wallet"
        Frm.Lbl_Buscar.Text = "Codigo"
        Frm.TopMost = True
        Frm.txt_filtro.Focus()
        Frm.ShowDialog()
        If Txt_Codigo_Wallet.Text.Trim.Length > 0 Then Txt_Codigo_Tarjeta_KeyDown(Txt_Codigo_Wallet, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>
    ''' Both amount boxes pass each key press to Globales.DecimalPointComa.
    ''' </summary>
    Private Sub Txt_MontoUsd_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Monto.KeyPress, Txt_MontoUsd.KeyPress
        Globales.DecimalPointComa(sender, e)
    End Sub
End Class
