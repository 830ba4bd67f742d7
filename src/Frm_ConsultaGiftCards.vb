''' <summary>
''' Lets a user look up a gift card by its code and shows the card's two balances. The code can be
''' typed, or it can arrive as text from a serial device. While the form is active, it registers its
''' code textbox and ProcessReceivedMessageFrm_PagoGiftCard with the port manager chosen by
''' ConfigBalanza.CodModeloBalanza, and it releases them on deactivation. Scanned text, the Enter
''' key and leaving the textbox all call BuscaTarjeta. BuscaTarjeta queries Ws.GetGitfCardSelect,
''' checks the activation and cancellation dates by calendar day, then fills or resets the fields.
''' Messages appear in a banner that Timer1 hides after five seconds.
''' </summary>
Public Class Frm_ConsultaGiftCards

    Private _currentSerialPortManager As ISerialPortManager
    ''' <summary>
    ''' Holds the code of the last card shown successfully. The Leave handler compares against it so
    ''' that it does not repeat a lookup Enter already did.
    ''' </summary>
    Dim lastCodeValidated As String = ""
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Replaced by each call to BuscaTarjeta.
    ''' </summary>
    Dim DatosGiftCard As New DataSet

    Private Sub Frm_PagoGiftCard_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        '----------------------------
        'Nuevo manejo de puerto Serial
        '-----------------------------
        _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            ' Incoming serial text reaches this form only while it is active. The Deactivate
            ' handler undoes this.
            _currentSerialPortManager.ActiveReceiveControl = Txt_Codigo_Tarjeta
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_PagoGiftCard
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"

            Case "3"
        End Select
    End Sub
    Private Sub Frm_PagoGiftCard_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        'Limpiar el flujo de datos ya que el formulario perdio el foco
        '-------------------------------------------------------------
        If _currentSerialPortManager Is Nothing Then _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            ' The receive control is released only if it still points at this textbox, so another
            ' form's control stays registered. The process function is cleared in either case.
            If _currentSerialPortManager.ActiveReceiveControl Is Txt_Codigo_Tarjeta Then _currentSerialPortManager.ActiveReceiveControl = Nothing
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If

        Select Case ConfigBalanza.CodModeloBalanza
            Case "2"

            Case "3"

        End Select


    End Sub
    ''' <summary>
    ''' Captura del puerto serial...
    ''' </summary>
    ''' <returns></returns>
    Private Function GetCurrentPortManager() As ISerialPortManager
        ' Models 1, 4, 5 and 6 map to singleton managers. Any other code, including 2 and 3,
        ' yields Nothing, and the form then works by keyboard only.
        Select Case ConfigBalanza.CodModeloBalanza
            Case "1" ' Datalogic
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
    ''' Procesa los mensajes entrantes sobre el formulario..
    ''' </summary>
    ''' <param name="message"></param>
    Public Sub ProcessReceivedMessageFrm_PagoGiftCard(message As String)
        ' Trimmed so that surrounding whitespace, such as a trailing newline, does not become part
        ' of the code.
        Dim codigoBarras As String = message.Trim
        Txt_Codigo_Tarjeta.Text = codigoBarras
        ' Scanned codes reuse the Enter path of the KeyDown handler, so any exception thrown by
        ' the lookup is reported there as well.
        Txt_Codigo_Tarjeta_KeyDown(Txt_Codigo_Tarjeta, New System.Windows.Forms.KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub Frm_ConsultaGiftCards_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Txt_Codigo_Tarjeta_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Codigo_Tarjeta.KeyDown
        ' Si presionan ENTER
        Try
            ' Other keys have no effect, so ordinary typing is untouched.
            If e.KeyCode = Keys.Enter Then

                e.Handled = True
                BuscaTarjeta(Txt_Codigo_Tarjeta.Text)

            End If

        Catch ex As Exception
            ' Covers any exception from the lookup, such as a service failure or a null date
            ' column that cannot convert to Date. The fields are then reset to zero.
            MensajeLocal("Error al consultar la Giftcard: " & ex.Message, 1)
            Txt_Codigo_Tarjeta.Text = ""
            Txt_Saldo.Text = FormatNumber(0, 2)
            Txt_SaldoDisponible.Text = FormatNumber(0, 2)
            Txt_Codigo_Tarjeta.Focus()
        End Try
    End Sub
    Private Sub Txt_Codigo_Tarjeta_Leave(sender As Object, e As System.EventArgs) Handles Txt_Codigo_Tarjeta.Leave

        If Len(Trim(Txt_Codigo_Tarjeta.Text)) > 0 Then
            ' Example: after a successful lookup of code X, the textbox and this field both hold
            ' X, so tabbing away does nothing. Editing the text to Y starts a new lookup.
            If Txt_Codigo_Tarjeta.Text <> lastCodeValidated Then
                BuscaTarjeta(Txt_Codigo_Tarjeta.Text)
            End If

        End If
    End Sub

    Public Sub BuscaTarjeta(Codigo_Tarjeta As String)

        ' Only the first table and its first row are read as the card.
        DatosGiftCard = Ws.GetGitfCardSelect(Codigo_Tarjeta)

        If DatosGiftCard.Tables(0).Rows.Count > 0 Then

            If DatosGiftCard.Tables(0).Rows.Count > 0 Then
                Dim fechaHoraActual As Date = GetServerTimeOrDefault()
                Dim FechaActivacion As Date = DatosGiftCard.Tables(0).Rows(0)("FechaActivacion")
                Dim FechaAnulado As Date = DatosGiftCard.Tables(0).Rows(0)("FechaAnulacion")

                ' Dates are compared by day only. A card activated tomorrow is rejected, and one
                ' activated today passes.
                If FechaActivacion.Date > fechaHoraActual.Date Then  ' No es hoy
                    MensajeLocal("La Giftcard seleccionada no se encuentra vigente", 1)
                    Txt_Codigo_Tarjeta.Text = ""
                    Txt_Saldo.Text = FormatNumber(0, 2)
                    Txt_SaldoDisponible.Text = FormatNumber(0, 2)
                    Txt_Codigo_Tarjeta.Focus()
                    Exit Sub
                ElseIf FechaAnulado.Date < fechaHoraActual.Date Then   ' Ya no es hoy
                    MensajeLocal("La Giftcard seleccionada a expirado", 1)
                    Txt_Codigo_Tarjeta.Text = ""
                    Txt_Saldo.Text = FormatNumber(0, 2)
                    Txt_SaldoDisponible.Text = FormatNumber(0, 2)
                    Txt_Codigo_Tarjeta.Focus()
                    Exit Sub
                End If
            End If

            ' A row with a null code clears only the textbox and leaves both balances as they
            ' were.
            If IsDBNull(DatosGiftCard.Tables(0).Rows(0)("CodTarjeta")) Then
                Txt_Codigo_Tarjeta.Text = ""

            Else
                Txt_Codigo_Tarjeta.Text = DatosGiftCard.Tables(0).Rows(0)("CodTarjeta")
                ' Balances are shown as currency with two decimals through USAFormat. The reset
                ' paths use FormatNumber, which adds no symbol.
                Txt_Saldo.Text = CDec(DatosGiftCard.Tables(0).Rows(0)("Saldo")).ToString("C2", USAFormat)
                Txt_SaldoDisponible.Text = CDec(DatosGiftCard.Tables(0).Rows(0)("SaldoActual")).ToString("C2", USAFormat)
                ' Set only on success, so failed codes, which are cleared from the textbox, are
                ' not compared.
                lastCodeValidated = CStr(DatosGiftCard.Tables(0).Rows(0)("CodTarjeta"))
            End If


        Else
            ' No rows means the service does not know the code.
            MensajeLocal("Tarjeta No encontrada", 1)

            Txt_Codigo_Tarjeta.Text = ""
            Txt_Saldo.Text = FormatNumber(0, 2)
            Txt_SaldoDisponible.Text = FormatNumber(0, 2)
            Txt_Codigo_Tarjeta.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Tipo 1 shows a red banner and 2 shows a green one. Any other value shows nothing. Both cases
    ''' arm Timer1 for five seconds.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            Case 1 'Error
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
            Case 2 'Mensaje
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The banner is hidden on the first tick and the timer stops, so each message shows once.
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

End Class
