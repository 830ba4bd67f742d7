' Handles the window-level behaviour of a cash-count form: closing, keyboard shortcuts, a timed
' message banner and opening the system calculator. On close it either stops the printer helpers
' or resets the printer port, then closes the options form and disposes itself. The port choice
' depends on the non-fiscal settings and on the main form's delivery-note checkbox. The shortcut
' keys only click the form's buttons, so the real work lives in those buttons' handlers.
' MensajeLocal and Timer1_Tick work as a pair: the first shows the banner and starts the timer,
' and the second hides it and stops the timer on the first tick.
Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    Public CerrarDiaAnterior As Boolean = False
    Private Loaded As Boolean = False
    Private DataMontos As New DataSet
    Private DataMontos_x As New DataSet
    Private DatosCorrelativos As New DataSet

    Dim DataArqueo As New DataSet

    Dim MontoReintegroDifNotaCredito As Decimal = 0

    Private ListaTxt_Infomativos As New List(Of String)
    Private ListaTxt_TeoricosArqueable As New List(Of String)

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Frm_ArqueoCaja_X_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' When the main form is not created, both printer helpers are stopped, each in its own
            ' Try, so a failure stopping one still lets the other run.
            If Frm_Main.Created = False Then
                Try
                    ImpresionPNP.DetenerHelperPNP()
                Catch ex As Exception

                End Try
                Try
                    DetenerHelpeBematech()
                Catch

                End Try

            Else
                ' With non-fiscal type "F" documents handled, an unchecked delivery-note box
                ' restores the main port and a checked one switches to the secondary port;
                ' BemaTech printers do this through RestaurarPuertoIni or CambiarPuertoIniNF
                ' rather than by setting PuertoImpresora.
                If ConfigPOS.ManejaDocNoFiscal = True AndAlso UCase(ConfigCaja.TipoDocNoFiscal) = "F" AndAlso Frm_Main.Chk_NotaEntrega.Checked = False Then
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("BemaTech")
                            RestaurarPuertoIni()
                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal
                    End Select
                ElseIf ConfigPOS.ManejaDocNoFiscal = True AndAlso UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("BemaTech")
                            CambiarPuertoIniNF()
                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraSecundaria
                    End Select
                End If
            End If
            Frm_Opciones.Close()
        Catch ex As Exception

        End Try
        ' Dispose sits outside the Try, so it runs even when the code above throws.
        MyBase.Dispose()
    End Sub

    Private Sub Frm_ArqueoCaja_X_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F3

                Btn_cierreX.PerformClick()
            Case Keys.F8

                Btn_imprimeRX.PerformClick()
            Case Keys.F9


                Btn_Calculadora.PerformClick()
            Case Keys.F10


                btn_paseaboveda.PerformClick()
            Case Keys.F11

                Btn_AbrirGaveta.PerformClick()

            Case Keys.Escape


                Me.Close()
            Case Keys.F4

            Case Keys.F5

            Case Keys.F6

            Case Keys.F7

        End Select
        ' Ctrl+N reaches ActivarAlternaNF only when non-fiscal documents are handled; otherwise
        ' the keystroke does nothing.
        If e.Control And e.KeyCode = Keys.N Then
            If ConfigPOS.ManejaDocNoFiscal = True Then
                ActivarAlternaNF()
            End If

        End If
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub
    'Generación de Mensajes para el Usuario
    ' =============================================================================================
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)
        ' Type 1 shows a red banner for 10000 ms and type 2 a green one for 5000 ms; any other
        ' value leaves the banner unchanged.
        Select Case Tipo
            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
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
    Private Sub Btn_Salir_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Salir.Click

        Me.Close()
    End Sub

    Private Sub Btn_Calculadora_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Calculadora.Click
        Try
            ' Any failure to start calc.exe is swallowed, so the button then silently does
            ' nothing.
            Dim Procces As New Process
            Procces.StartInfo.FileName = "calc.exe"
            Procces.StartInfo.Arguments = ""
            Procces.Start()
        Catch

        End Try
    End Sub

End Class
