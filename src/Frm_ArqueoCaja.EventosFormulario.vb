' Manages the cash-count form's closing, keyboard shortcuts, timed status banner and setup data.
' On close it either stops the printer helpers (when the main form no longer exists) or points the
' printer back at the port that matches the non-fiscal document state. Key presses are routed to
' the form's buttons, and Ctrl+Alt+K runs a contingency register close that only proceeds after a
' server check, a yes/no prompt and an authorization. The setup helpers fill the control-name
' lists, the currency combo and the four starting rows of the closing data set, which share the Ws
' service and ConfigPOS/ConfigCaja settings.
Imports System.Windows.Forms

Imports InterconectadosLib.ServerHosp
Imports System.Security.Cryptography.X509Certificates

Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports System.Management

Imports GReaderApi


Imports Newtonsoft.Json.Linq
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports UHFReader188CSharp
Imports EVSAZA.POS
Imports KLK_ComponentesVisuales
Imports System.Diagnostics.Eventing.Reader

Partial Public Class Frm_ArqueoCaja
    Inherits System.Windows.Forms.Form

    Private Sub Frm_ArqueoCaja_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception during cleanup is swallowed so the Dispose call below always runs, even if
        ' a printer call or closing Frm_Opciones fails.
        Try
            ' When the main form is gone, the application is shutting down, so both printer
            ' helpers are stopped; each stop has its own Try so a failure in one does not skip the
            ' other.
            If Not Frm_Main.Created Then

                Try
                    ImpresionPNP.DetenerHelperPNP()
                Catch ex As Exception

                End Try
                Try
                    DetenerHelpeBematech()
                Catch ex As Exception

                End Try


            Else
                ' With non-fiscal documents of type "F" and the delivery-note box unchecked, the
                ' printer is returned to its primary (fiscal) setting; BemaTech printers keep
                ' their port in an ini file, while other models use the in-memory port value.
                If ConfigPOS.ManejaDocNoFiscal AndAlso UCase(ConfigCaja.TipoDocNoFiscal) = "F" AndAlso Frm_Main.Chk_NotaEntrega.Checked = False Then

                    Select Case UCase(ConfigCaja.ModeloImpresora)

                        Case UCase("BemaTech")
                            RestaurarPuertoIni()

                        Case Else
                            ConfigCaja.PuertoImpresora = ConfigCaja.PuertoImpresoraPrincipal

                    End Select

                ElseIf ConfigPOS.ManejaDocNoFiscal AndAlso UCase(ConfigCaja.TipoDocNoFiscal) = "F" Then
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
        Me.Dispose()
    End Sub

    Private Sub Frm_ArqueoCaja_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Function keys act by clicking the matching button, so the key path runs the same code,
        ' enabled checks included, as a mouse click.
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Guardar.PerformClick()
            Case Keys.F3
                Btn_Opciones.PerformClick()
            Case Keys.F9
                Btn_Calculadora.PerformClick()
            Case Keys.F10
                btn_merchant.PerformClick()
            Case Keys.F11
                btn_abrirGaveta.PerformClick()
            Case Keys.Escape
                Me.Close()

        End Select

        ' In VB the comparison binds tighter than And, so this reads as Control held together with
        ' N; the non-fiscal toggle only runs when the POS is configured for non-fiscal documents.
        If e.Control And e.KeyCode = Keys.N Then
            If ConfigPOS.ManejaDocNoFiscal Then
                ActivarAlternaNF()
            End If
        End If
        ' Ctrl+Alt+K starts a contingency register close; every gate below exits early, so the
        ' close only runs after all of them pass.
        If e.Control And e.Alt And e.KeyCode = Keys.K Then


            Dim VerificaCierres As Boolean
            ' The server is asked whether the required X counts exist for this opening and
            ' register; False blocks the close with an error message.
            VerificaCierres = Ws.NORVALOR_CIERRE_Z_VerificaCantCierresX(CodApertura, ConfigCaja.CodCaja)


            If Not VerificaCierres Then
                FrmMensaje_SoloAceptar.Show("Falta realizar el arqueo de caja", msg_app_error)
                Exit Sub
            End If

            Dim Respuesta As Integer = FrmMensaje_AceptarCancelar.Show("¿DESEA EJECUTAR EL CIERRE DE CAJA?", "Información del Sistema", "SI", "NO")

            ' The message box returns 1 for "SI"; any other answer, including closing the box,
            ' cancels.
            If Respuesta <> 1 Then
                Exit Sub
            End If

            Frm_Main.DatosFactura.Clear()

            ' The shared Autorizado flag is cleared before the authorization form runs, so only an
            ' approval given during this request lets the close continue.
            Autorizado = False
            If Not Frm_Autorizacion.Created Then

                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "CIERRE CAJA CONTINGENCIA"
                Frm_Autorizacion.lbl_Permiso.Text = "CIERRE DE CAJA"
                ' ShowDialog blocks until the authorization form closes, so Autorizado can be read
                ' right after it returns.
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                ' If the authorization form is already open, it is only brought forward and not
                ' shown modally, so the flag check below does not wait for it.
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "CIERRE CAJA CONTINGENCIA"
                Frm_Autorizacion.lbl_Permiso.Text = "CIERRE DE CAJA"
                Frm_Autorizacion.TopMost = True

            End If
            If Autorizado = False Then
                Exit Sub
            End If

            ' The flag is cleared again right away so this approval cannot be reused by a later
            ' close.
            Autorizado = False

            Show_Progress(msg_processing, 30)

            ' Saving is disabled while CerrarZ runs, so the form cannot be submitted during the
            ' close.
            Btn_Guardar.Enabled = False

            ' The progress splash is closed whether the close succeeds or fails; Btn_Guardar is
            ' re-enabled only after a failure, so after a successful close it stays disabled.
            If CerrarZ() Then
                Try
                    CerrarSplashRobusto()
                Catch ex As Exception
                End Try
            Else
                Try
                    CerrarSplashRobusto()
                Catch ex As Exception
                End Try
                Btn_Guardar.Enabled = True

            End If
        Else
        End If
    End Sub

    ''' <summary>
    ''' Single-shot hide: the first tick hides the banner and stops the timer, so each MensajeLocal
    ''' call shows the banner once for its interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' Shows a banner: Tipo 1 is red for 10 seconds (errors) and Tipo 2 is green for 5 seconds; any
    ''' other Tipo value changes nothing.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Integer)

        Select Case Tipo

            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = System.Drawing.Color.Red

                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = System.Drawing.Color.White

                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()

            Case 2

                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = System.Drawing.Color.Green

                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = System.Drawing.Color.White

                Timer1.Enabled = True
                Timer1.Interval = 5000
                Timer1.Start()

        End Select

    End Sub

    Private Sub Btn_Salir_Click(sender As Object, e As EventArgs) Handles Btn_Salir.Click
        Me.Close()
    End Sub

    Private Sub Btn_Calculadora_Click(sender As Object, e As EventArgs) Handles Btn_Calculadora.Click
        Try
            ' Starts the system calculator; a failure to launch is ignored so the cash count can
            ' go on without it.
            Dim p As New Process()
            p.StartInfo.FileName = "calc.exe"
            p.StartInfo.Arguments = ""
            p.Start()
        Catch
        End Try
    End Sub

    Private Sub Btn_Opciones_Click(sender As Object, e As EventArgs) Handles Btn_Opciones.Click
        Frm_OpcionesSupervisor.ShowDialog()
    End Sub

    ''' <summary>
    ''' Enter submits the count through the save button; Handled stops the key from also reaching
    ''' the text box.
    ''' </summary>
    Private Sub Txt_Comentarios_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then

            e.Handled = True

            Btn_Guardar.PerformClick()

        End If
    End Sub

    ''' <summary>
    ''' Single-shot deferred focus: it puts the cursor in the first cash field with its text
    ''' selected once the form is on screen, then stops.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Txt_Efectivo1.Focus()
        Txt_Efectivo1.SelectAll()
        Timer2.Stop()

    End Sub

    Private Sub InicializarVPOSREST()

        ' Only warns when the merchant ping fails; nothing is retried and the form stays usable.
        If ms.ping = False Then
            FrmMensaje_SoloAceptar.Show("No se ha podido establecer conexion con el merchant", "Información del Sistema")
        End If

    End Sub

    ''' <summary>
    ''' Builds two lookup lists of control names, stored in upper case, so any lookup must compare
    ''' against upper-cased names. The first list holds informational payment fields, mostly in
    ''' groups of three (base, 1, 2); the second holds the countable theoretical amounts. Nothing is
    ''' cleared first, so a second call would add every name again.
    ''' </summary>
    Private Sub CargarLitasObtjetosEspeciales()

        ListaTxt_Infomativos.Add(UCase(Txt_Retenciones.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PaseBoveda.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PaseBoveda1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PaseBoveda2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagoNotaCred.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagoNotaCred1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagoNotaCred2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Reintegros.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Reintegros1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Reintegros2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_GiftCard.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_GiftCard1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_GiftCard2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Wallet.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Wallet1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Wallet2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Anticipo.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Anticipo1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Anticipo2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_OtrasRetenciones.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_OtrasRetenciones1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_OtrasRetenciones2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Cupon.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Cupon1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_Cupon2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagoPtosFidelidad.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagoPtosFidelidad1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagoPtosFidelidad2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_BeneficioCorporativo.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_BeneficioCorporativo1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_BeneficioCorporativo2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagosEcommerce.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagosEcommerce1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_PagosEcommerce2.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_OtrasFormasPago.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_OtrasFormasPago1.Name))
        ListaTxt_Infomativos.Add(UCase(Txt_OtrasFormasPago2.Name))


        ' Countable (arqueable) fields: cash in each currency, cards, transfers and the electronic
        ' payment channels.
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Efectivo.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Dolares.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Euros.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Pesos.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_TarjDebito.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_TarjCredito.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_TarjetaUSD.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Transferencia.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_TransferenciaUSD.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Merchant.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Megasoft.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_PagoMovil.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_BioPago.Name))
        ListaTxt_TeoricosArqueable.Add(UCase(Txt_Cashea.Name))


    End Sub

    Private Sub LlenarComboMoneda()
        Dim Data As New DataSet
        Data.Tables.Add("Table")
        With Data.Tables(0)
            .Columns.Add("Cod", GetType(String))
            .Columns.Add("Value", GetType(String))
            ' Code and display value are the same, so SelectedValue returns the currency code
            ' itself; COP is added last and only when it is configured as visible.
            .Rows.Add({"Bs", "Bs"})
            .Rows.Add({"USD", "USD"})
            .Rows.Add({"EUR", "EUR"})

            If ConfigPOS.Interfaces.VisibleCOP Then .Rows.Add({"COP", "COP"})

        End With
        cmb_Moneda.DataSource = Data.Tables(0)
        cmb_Moneda.DisplayMember = Trim(Data.Tables(0).Columns("Cod").ColumnName.ToString)
        cmb_Moneda.ValueMember = Trim(Data.Tables(0).Columns("Value").ColumnName.ToString)
        ' Index 0 makes Bs the default currency.
        cmb_Moneda.SelectedIndex = 0
    End Sub
    Private Sub LlenarData()

        ' The empty table layout for the closing comes from the server, so the column set of
        ' "CIERRE" is whatever the service returns.
        DataArqueo = Ws.GetStructuraTablasCierre("X0X0X0")

        Dim Dr As DataRow = DataArqueo.Tables("CIERRE").NewRow
        ' The four rows are added in a fixed order (Bs at rate 1, USD, EUR, COP), so row position
        ' stands for the currency; the Bs row takes Date.Now with the time of day, while the
        ' others take Date.Today at midnight.
        PopulateCierreRow(Dr, 1D, Date.Now)
        DataArqueo.Tables("CIERRE").Rows.Add(Dr)

        Dim Dr2 As DataRow = DataArqueo.Tables("CIERRE").NewRow
        PopulateCierreRow(Dr2, ConfigPOS.TasaCambio.TasaUsd, Date.Today)
        DataArqueo.Tables("CIERRE").Rows.Add(Dr2)

        Dim Dr3 As DataRow = DataArqueo.Tables("CIERRE").NewRow
        PopulateCierreRow(Dr3, ConfigPOS.TasaCambio.TasaEuro, Date.Today)
        DataArqueo.Tables("CIERRE").Rows.Add(Dr3)

        Dim Dr4 As DataRow = DataArqueo.Tables("CIERRE").NewRow
        ' The COP row is filled from the USD row with the pesos rate, so Dr2 must already be
        ' filled before this line.
        PopulateCierreRowFromDataRow(Dr4, Dr2, ConfigPOS.TasaCambio.TasaPesos, Date.Today)
        DataArqueo.Tables("CIERRE").Rows.Add(Dr4)
    End Sub

End Class
