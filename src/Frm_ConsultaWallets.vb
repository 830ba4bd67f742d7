' Looks up a wallet by its code and shows its currency and available balance. The code can be
' typed in or arrive from a serial device. On activation the form gets the port manager for the
' configured scale model and registers the code textbox and a callback with it; on deactivation it
' removes them. Device messages, Enter and leaving the field with a new code all lead to
' BuscaWallet, which queries the service and fills the fields. Errors show a red banner that a
' timer hides after five seconds.
Imports EVSAZA.Globales

Public Class Frm_ConsultaWallets
    Private _currentSerialPortManager As ISerialPortManager
    Dim lastCodeValidated As String = ""
    Dim DatosWallet As New DataSet

    Private Sub Frm_PagoWallet_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The manager is looked up again on each activation, so a change to the configured model
        ' is picked up the next time the form gains focus.
        _currentSerialPortManager = GetCurrentPortManager()
        ' Verifica si se obtuvo un puerto manager válido antes de usarlo
        If _currentSerialPortManager IsNot Nothing Then
            ' Asigna el control que recibirá la data entrante y la funcion que procesa dicha data
            _currentSerialPortManager.ActiveReceiveControl = Txt_Codigo_Wallet
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_PagoWallet
        End If
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "2"

            Case "3"

        End Select
    End Sub

    Private Sub Frm_PagoWallet_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        ' Si no lo tiene, lo obtiene
        If _currentSerialPortManager Is Nothing Then
            _currentSerialPortManager = GetCurrentPortManager()
        End If
        ' Verifica si se obtuvo un puerto manager válido antes de usarlo
        If _currentSerialPortManager IsNot Nothing Then
            ' Si el control se desactiva el manager lo libera del receptor activo
            If _currentSerialPortManager.ActiveReceiveControl Is Txt_Codigo_Wallet Then
                ' The receiver is cleared only if it still points at this form's textbox, so a
                ' control that another form registered is left in place.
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
    ''' Maps the model code to a shared instance: "1" gives DataLogic, "4" gives Aclas, and "5" or
    ''' "6" give Tecniscale. Any other code gives Nothing, and activation then registers no
    ''' receiver.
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
                ' Retorna Nothing si no hay una Balanza conectada
                Return Nothing
        End Select
    End Function

    'Procesa el mensaje recibido.
    Public Sub ProcessReceivedMessageFrm_PagoWallet(message As String)
        ' Trimming removes surrounding whitespace and line terminators from the device frame
        ' before it is used as the wallet code.
        Dim pesoFiscal As String = message.Trim()
        Txt_Codigo_Wallet.Text = pesoFiscal
        ' The device path reuses the Enter handler with a synthetic Enter key, so typed and
        ' received codes go through the same lookup and any exception there is reported the same
        ' way.
        Txt_Codigo_Tarjeta_KeyDown(Txt_Codigo_Wallet, New KeyEventArgs(Keys.Enter))
    End Sub

    Private Sub Frm_ConsultaWallets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Lee configuracion de la cantidad de atajos visibles y configura los globales
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)
    End Sub
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Txt_Codigo_Tarjeta_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Codigo_Wallet.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then

                ' Marking Enter as handled stops the textbox from processing the key any further.
                e.Handled = True

                BuscaWallet(Txt_Codigo_Wallet.Text)


            End If
        Catch ex As Exception
            ' Catches any exception from the lookup, such as a service failure, a missing column
            ' or a failed conversion, and resets the balance to zero with two decimals.
            MensajeLocal("Error al consultar la Wallet", 1)
            Txt_Moneda.Text = ""
            Txt_SaldoDisponible.Text = FormatNumber(0, 2)

        End Try
    End Sub

    Private Sub Txt_Codigo_Tarjeta_Leave(sender As Object, e As EventArgs) Handles Txt_Codigo_Wallet.Leave
        ' Only non-blank codes that differ from the last validated one are looked up, so leaving
        ' the field after Enter has already found the wallet does not query the service again.
        If Len(Trim(Txt_Codigo_Wallet.Text)) > 0 Then
            If Txt_Codigo_Wallet.Text <> lastCodeValidated Then
                BuscaWallet(Txt_Codigo_Wallet.Text)
            End If
        End If
    End Sub


    Sub BuscaWallet(CodWallet As String)

        ' Only the first row of the first returned table is read.
        DatosWallet = Ws.GetWalletSelect(CodWallet)


        If DatosWallet.Tables(0).Rows.Count > 0 Then
            ' A row with a null CodWallet clears the code without any message and leaves the
            ' currency and balance as they were.
            If IsDBNull(DatosWallet.Tables(0).Rows(0).Item("CodWallet")) Then
                Txt_Codigo_Wallet.Text = ""
                Exit Sub
            Else
                Txt_Codigo_Wallet.Text = DatosWallet.Tables(0).Rows(0).Item("CodWallet")

                Txt_Moneda.Text = DatosWallet.Tables(0).Rows(0).Item("Moneda")
                ' The comparison ignores case. For example, "usd" shows SaldoUsd in USAFormat, so
                ' a value of 12.5 appears as currency with two decimals, while any other currency
                ' shows Saldo in VenezuelaFormat.
                If CType(DatosWallet.Tables(0).Rows(0).Item("Moneda"), String).ToUpper = "USD" Then

                    Txt_SaldoDisponible.Text = CDec(DatosWallet.Tables(0).Rows(0).Item("SaldoUsd")).ToString("C2", Globales.USAFormat)

                Else

                    Txt_SaldoDisponible.Text = CDec(DatosWallet.Tables(0).Rows(0).Item("Saldo")).ToString("C2", Globales.VenezuelaFormat)

                End If
                ' Remembering the code is what lets the Leave handler skip a repeat lookup.
                lastCodeValidated = DatosWallet.Tables(0).Rows(0).Item("CodWallet")
            End If
        Else

            MensajeLocal("Wallet No encontrada", 1)
            Txt_Codigo_Wallet.Text = ""
            Txt_Moneda.Text = ""
            Txt_SaldoDisponible.Text = FormatNumber(0, 2)
            Txt_Codigo_Wallet.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Type 1 shows a red banner and type 2 a green one. Both restart the five-second timer. Any
    ''' other value does nothing.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        Select Case Tipo
            Case 1 ' Error
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
            Case 2 ' Correcto
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Green
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()
        End Select
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopping the timer makes it fire once per message.
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

End Class
