''' <summary>
''' Collects one correlative or document number typed by the user and applies it to whichever
''' document flow the caller selected through Caso, before the form is shown. The accept handler
''' checks the text for the selected case, writes it into another form's data or calls that form's
''' save routine, and then closes and disposes this form. The key handlers limit what can be typed
''' for each case and send Enter, F2 and Escape to the buttons. On load the form disables the box
''' for the control-number cases. In those cases the value changes only through the label click,
''' which asks for authorization and then opens a correction dialog. The form also shows timed error
''' messages and handles extraction of a Z report from a fiscal printer.
''' </summary>
Public Class Frm_SelcNumCorrelativo
    Public Caso As String = "", Fila As Integer
    Public FechaManual As Date
    Dim Cantidad As String
    Public CantidadMax As Decimal = 0
    Public PermiteDecimal As Boolean = True
    Public ExistenciaLote As Decimal = 0
    Public ProcesarPedido As Boolean = False

    ''' <summary>
    ''' Each branch of Caso begins with its own checks and returns with Exit Sub when one fails,
    ''' leaving the form open with focus in the box. Only a branch that passes its checks writes
    ''' data and closes the form. A Caso value with no matching branch does nothing when Accept is
    ''' pressed.
    ''' </summary>
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click

        Select Case Caso
            Case "NroControl"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el Numero de Control", 1)
                    txt_filtro.Focus()
                    Exit Sub
                Else

                    Dim ExisteCorrelativo As Boolean = False
                    ' A True result means the control number is already registered, so it is
                    ' refused. This keeps a number from being given to two documents.
                    ExisteCorrelativo = Ws.GetVerificarNcontrolDocRegistrado(txt_filtro.Text)
                    If ExisteCorrelativo = True Then
                        MensajeLocal("El Numero de Control ya ha sido registrado", 1)
                        txt_filtro.Focus()
                        Exit Sub
                    End If

                    ' The date picker value is kept in the public FechaManual before the form
                    ' closes, so code that runs afterwards can still read it.
                    FechaManual = DateTime_FactManual.Value
                    Me.Hide()
                    My.Forms.Frm_Pago.Ncontrol = txt_filtro.Text
                    My.Forms.Frm_Main.DatosFactura.Tables("HDR").Rows(0)("NroControl") = txt_filtro.Text
                    ' The due date is the chosen date plus DiasCredito. For example, with
                    ' DiasCredito at 30 the due date is 30 days after the picked date.
                    My.Forms.Frm_Main.DatosFactura.Tables("HDR").Rows(0)("FechaVencimiento") = FechaManual.AddDays(DiasCredito)
                    ' ContiuarEmisionNcontrol is set only after the number has passed both checks.
                    ' The other control-number branches below set it at the same point.
                    ContiuarEmisionNcontrol = True
                    Me.Close()
                    Me.Dispose()
                End If
            Case "NroControlNC"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el Numero de Control", 1)
                    txt_filtro.Focus()
                    Exit Sub
                Else
                    Dim ExisteCorrelativo As Boolean = False

                    ExisteCorrelativo = Ws.GetVerificarNcontrolDocRegistrado(txt_filtro.Text)
                    If ExisteCorrelativo = True Then
                        MensajeLocal("El Numero de Control ya ha sido registrado", 1)
                        txt_filtro.Focus()
                        Exit Sub
                    End If

                    ' Unlike the invoice branch, this branch writes only the control number. It
                    ' sets no due date and does not hide the form first.
                    My.Forms.Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("NroControl") = txt_filtro.Text
                    ContiuarEmisionNcontrol = True
                    Me.Close()
                    Me.Dispose()
                End If
            Case "NroControlNotaDebito"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el Numero de Control", 1)
                    txt_filtro.Focus()
                    Exit Sub
                Else
                    Dim ExisteCorrelativo As Boolean = False
                    ExisteCorrelativo = Ws.GetVerificarNcontrolDocRegistrado(txt_filtro.Text)
                    If ExisteCorrelativo = True Then
                        MensajeLocal("El Numero de Control ya ha sido registrado", 1)
                        txt_filtro.Focus()
                        Exit Sub
                    End If

                    ' This branch reaches the header through the first table by position (index
                    ' 0), not through the table named "HDR".
                    My.Forms.Frm_NotaDebito.DatosNotaDebito.Tables(0).Rows(0)("NroControl") = txt_filtro.Text
                    ContiuarEmisionNcontrol = True
                    Me.Close()
                    Me.Dispose()
                End If
            Case "NroControl_Nota_Entrega"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el Numero de Control", 1)
                    txt_filtro.Focus()
                    Exit Sub
                Else
                    Dim ExisteCorrelativo As Boolean = False
                    ExisteCorrelativo = Ws.GetVerificarNcontrolDocRegistrado(txt_filtro.Text)
                    If ExisteCorrelativo = True Then
                        MensajeLocal("El Numero de Control ya ha sido registrado", 1)
                        txt_filtro.Focus()
                        Exit Sub
                    End If
                    FechaManual = DateTime_FactManual.Value
                    Me.Hide()
                    My.Forms.Frm_NotaDeEntrega.Ncontrol = txt_filtro.Text
                    My.Forms.Frm_NotaDeEntrega.DatosNotaEntrega.Tables("HDR").Rows(0)("NroControl") = txt_filtro.Text
                    My.Forms.Frm_NotaDeEntrega.DatosNotaEntrega.Tables("HDR").Rows(0)("FechaVencimiento") = FechaManual.AddDays(DiasCredito)
                    ContiuarEmisionNcontrol = True
                    Me.Close()
                    Me.Dispose()
                End If


            Case "CODIGOFACTURA"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el código", 1)
                    txt_filtro.Focus()
                    Exit Sub
                Else
                    Dim CodigoFactura As String = txt_filtro.Text
                    Dim exist As DataSet = New DataSet
                    ' A code is searched for only when DatosDocRecuperado has no rows. When a
                    ' recovered document exists, the typed code is used exactly as entered.
                    If DatosDocRecuperado.Rows.Count <= 0 Then 'Si no existe el documento recuperado o certificado buscar un nro de factura libre en BDD
                        ' Each pass asks whether the current code is already in use. If the first
                        ' table comes back with rows, the code goes through IncDecFunc with "SUMA"
                        ' and is checked again. The loop ends as soon as the result has no tables
                        ' or an empty first table, and that last code is the one saved.
                        Do
                            exist = Ws.GetVerificaFacturaEnEspera(CodigoFactura)
                            If ((exist.Tables.Count > 0)) Then
                                If exist.Tables(0).Rows.Count > 0 Then
                                    CodigoFactura = IncDecFunc(CodigoFactura, "SUMA")
                                End If
                            End If
                        Loop While exist.Tables.Count > 0 AndAlso exist.Tables(0).Rows.Count > 0
                    End If

                    FechaManual = DateTime_FactManual.Value
                    Me.Hide()
                    ' The code that comes out of the loop goes to GuardarFactura, so it can differ
                    ' from what the user typed.
                    My.Forms.Frm_Main.GuardarFactura(CodigoFactura)
                    Me.Close()
                    Me.Dispose()
                End If
            Case "FACTURAMANUAL"
                ' The manual number must be at least 8 characters long. For example, "1234567"
                ' gets the "complete the number" message, while "12345678" passes this check.
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el número de factura manual", 1)
                    txt_filtro.Focus()
                    Exit Sub
                ElseIf txt_filtro.TextLength < (8) Then
                    MensajeLocal("Debe completar el número de factura manual", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If


                ' For the Ticket and PrinterX models any characters are accepted. Every other
                ' model also requires the trimmed text to be numeric, which matches the key filter
                ' in Txt_nombre_KeyDown.
                If ((UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket")) Or (UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX"))) Then

                Else
                    If Not IsNumeric(Trim(txt_filtro.Text)) Then
                        MensajeLocal("El formato del número de factura manual es incorrecto", 1)
                        txt_filtro.Focus()
                        Exit Sub
                    End If

                End If

                ' The number is stored on Frm_Pago before GuardarFacturaSinImprimir runs, so that
                ' routine can read it.
                My.Forms.Frm_Pago.FacturaManual = txt_filtro.Text
                FechaManual = DateTime_FactManual.Value
                Me.Hide()
                My.Forms.Frm_Pago.GuardarFacturaSinImprimir()
                Me.Close()
                Me.Dispose()
            Case "FACTURACONTINGENCIA"
                ' The contingency number is measured after trimming and must be at least 6
                ' characters. No numeric check is made, so letters are allowed.
                If Len((Trim(txt_filtro.Text))) = 0 Then
                    MensajeLocal("Debe ingresar el número de factura Contingencia", 1)
                    txt_filtro.Focus()
                    Exit Sub
                ElseIf Len(Trim(txt_filtro.Text)) < 6 Then
                    MensajeLocal("Debe completar el número de factura Contingencia", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If

                My.Forms.Frm_Pago.FacturaManual = txt_filtro.Text
                FechaManual = DateTime_FactManual.Value
                Me.Hide()
                My.Forms.Frm_Pago.GuardarFacturaSinImprimir()
                Me.Close()
                Me.Dispose()
            Case "NOTACREDITOMANUAL"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el número de Nota Credito manual", 1)
                    txt_filtro.Focus()
                    Exit Sub
                ElseIf txt_filtro.TextLength < (8) Then
                    MensajeLocal("Debe completar el número de Nota Credito manual", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If

                If ((UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket")) Or (UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX"))) Then

                Else
                    If Not IsNumeric(Trim(txt_filtro.Text)) Then
                        MensajeLocal("El formato del número de Nota Credito manual es incorrecto", 1)
                        txt_filtro.Focus()
                        Exit Sub
                    End If

                End If

                My.Forms.Frm_NotaCredito.NumNotaManual = txt_filtro.Text
                Me.Hide()
                ' The manual note number is set on Frm_NotaCredito first, then the save routine is
                ' called with True.
                My.Forms.Frm_NotaCredito.GuardarNotaCreditoSinImprimir(True)
                Me.Close()
                Me.Dispose()
            Case "NOTADEBITO_MANUAL"
                If txt_filtro.TextLength = 0 Then
                    MensajeLocal("Debe ingresar el número de Nota Débito manual", 1)
                    txt_filtro.Focus()
                    Exit Sub
                ElseIf txt_filtro.TextLength < (8) Then
                    MensajeLocal("Debe completar el número de Nota Débito manual", 1)
                    txt_filtro.Focus()
                    Exit Sub
                End If

                If ((UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket")) Or (UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX"))) Then

                Else
                    If Not IsNumeric(Trim(txt_filtro.Text)) Then
                        MensajeLocal("El formato del número de Nota Débito manual es incorrecto", 1)
                        txt_filtro.Focus()
                        Exit Sub
                    End If

                End If

                My.Forms.Frm_NotaDebito.NumNotaManual = txt_filtro.Text
                Me.Hide()
                My.Forms.Frm_NotaDebito.GuardarNotaDebitoSinImprimir()
                Me.Close()
                Me.Dispose()

            Case "EXTRAER CORTE Z"
                If txt_filtro.Text.Trim.Length = 0 Then
                    MensajeLocal("Debe ingresar el número de Z a Extraer", 1)
                    txt_filtro.Focus()
                    Exit Sub
                Else
                    ' Only the "Factory HKA" model does any work here. The other listed models
                    ' just close the form, and a model not in the list leaves the form open.
                    Select Case UCase(ConfigCaja.ModeloImpresora)
                        Case UCase("Desarrollos PNP")
                            Me.Close()
                            Me.Dispose()
                        Case UCase("Factory HKA") 'cuando es la impresora Fiscal HKA
                            Try
                                ' The port is closed first and any error is ignored, so the open
                                ' below always starts from a closed port.
                                CerrarPuertoFHKA()
                            Catch ex As Exception

                            End Try

                            If AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then
                                Dim resp As Integer = 0
                                Dim flagTx As Integer = 0
                                Dim Mens As String = ""
                                ' The printer status is checked before the extraction. If the
                                ' check fails, ErrorPrinter builds the text for the error message
                                ' from resp and flagTx, the port is closed, and the form stays
                                ' open.
                                If Not ImpresionHKA_DotNET.ValidarStatus(resp, flagTx) Then
                                    Mens = ErrorPrinter(resp, flagTx)
                                    Try
                                        CerrarSplashRobusto() 'Cerrar splash
                                    Catch ex As Exception

                                    End Try
                                    My.Forms.FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" + vbNewLine + Mens, "Información del sistema")
                                    CerrarPuertoFHKA()
                                    Exit Sub
                                Else
                                    ' The trimmed number from the box is passed as the Z to
                                    ' extract. The splash screen and the port are closed whether
                                    ' the extraction succeeds or fails, but the form closes only
                                    ' on success.
                                    If ImpresionHKA.ExtraerDocumentoZ(resp, flagTx, txt_filtro.Text.Trim) Then
                                        Try
                                            CerrarSplashRobusto() 'Cerrar splash
                                        Catch ex As Exception

                                        End Try
                                        CerrarPuertoFHKA()
                                        My.Forms.FrmMensaje_SoloAceptar.Show("Reporte Z extraido correctamente", "Información del Sistema")
                                        Me.Close()
                                        Me.Dispose()
                                    Else
                                        Try
                                            CerrarSplashRobusto() 'Cerrar splash
                                        Catch ex As Exception

                                        End Try
                                        CerrarPuertoFHKA()
                                        My.Forms.FrmMensaje_SoloAceptar.Show("Error extrallendo Reporte Z", "Información del Sistema")
                                    End If
                                End If

                            Else
                                Try
                                    CerrarSplashRobusto() 'Cerrar splash
                                Catch ex As Exception

                                End Try
                                ' When the port cannot be opened, the message shows the configured
                                ' port name so the user can check it.
                                My.Forms.FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " + ConfigCaja.PuertoImpresora + " por favor verifique", msg_app_error)
                            End If
                        Case UCase("VMAX")
                            Me.Close()
                            Me.Dispose()
                        Case UCase("TORBEVO")
                            Me.Close()
                            Me.Dispose()
                        Case UCase("BemaTech")
                            Me.Close()
                            Me.Dispose()
                        Case UCase("Ticket")
                            Me.Close()
                            Me.Dispose()
                        Case UCase("PrinterX")
                            Me.Close()
                            Me.Dispose()
                        Case UCase("FormaLibre")
                            Me.Close()
                            Me.Dispose()
                    End Select

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Tipo 1 shows a red banner that stays up for 10 seconds, and Tipo 2 shows a green one for 5
    ''' seconds. Any other Tipo value shows nothing. Timer1_Tick hides the banner.
    ''' </summary>
    Friend Sub MensajeLocal(ByVal Mensaje As String, ByVal Tipo As Int32)
        Select Case Tipo
            Case 1 'Error
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Color.Red
                Etiqueta.Text = Mensaje
                Etiqueta.ForeColor = Color.White
                Timer1.Enabled = True
                Timer1.Interval = 10000
                Timer1.Start()
            Case 2 'OK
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
    ''' The timer is stopped on its first tick, so each message is hidden once and no more ticks
    ''' follow until MensajeLocal starts the timer again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub

    ''' <summary>
    ''' F2 and Escape go through PerformClick, so they run the same code as clicking Accept or
    ''' Cancel.
    ''' </summary>
    Private Sub Texto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            Case Keys.Escape
                Btn_Cancelar.PerformClick()

        End Select
    End Sub

    ''' <summary>
    ''' The key filter depends on Caso. For the three manual-number cases, only integers are allowed
    ''' unless the printer is Ticket or PrinterX. The correlative cases have no filter because their
    ''' values can contain letters. Every other case filters integers or decimals depending on
    ''' PermiteDecimal.
    ''' </summary>
    Private Sub Txt_nombre_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_filtro.KeyDown
        Select Case Caso
            Case "NOTACREDITOMANUAL", "FACTURAMANUAL", "NOTADEBITO_MANUAL"

                If ((UCase(ConfigCaja.ModeloImpresora) = UCase("Ticket")) Or (UCase(ConfigCaja.ModeloImpresora) = UCase("PrinterX"))) Then

                Else
                    SoloNumEntero(sender, e)
                End If


            Case "NroControl", "NroControlNC", "NroControlNotaDebito", "NroControl_Nota_Entrega", "CODIGOPEDIDO", "CODIGOFACTURA", "FACTURACONTINGENCIA"  'Para los correlativos que pueden tener caracteres
            Case Else
                If Not PermiteDecimal Then
                    SoloNumEntero(sender, e) 'sólo numeros enteros
                Else
                    SoloNum(sender, e) 'sólo numeros incluyendo decimales
                End If
        End Select

        ' Enter is marked handled before Accept is triggered, so the key press goes no further.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Btn_Aceptar.PerformClick()
        End If
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Select Case Caso
            ' For the two guide-number cases, Cancel also clears and focuses the barcode box on
            ' Frm_Main.
            Case "NRO DE GUIA FACT", "NRO DE GUIA NOTA ENTREGA"
                My.Forms.Frm_Main.txt_barra.Text = ""
                My.Forms.Frm_Main.txt_barra.Focus()
        End Select
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Monto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Select Case Caso
            Case "NroControl", "NroControlNC", "NroControlNotaDebito", "NroControl_Nota_Entrega"
                ' The control-number cases start with the box disabled, so their value can only be
                ' changed through the authorized path in Lbl_nombre_Click.
                txt_filtro.Enabled = False
        End Select

        ' Setting focus is put off by 100 ms and done in Timer2_Tick. That way the text is
        ' selected and focused only after the form has finished loading.
        Timer2.Enabled = True
        Timer2.Interval = 100

        Timer2.Start()

    End Sub
    ''' <summary>
    ''' The timer stops on its first tick, so the focus and text selection happen only once for each
    ''' load.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Timer2.Stop()


        Me.Select()
        txt_filtro.SelectAll()
        txt_filtro.Focus()

    End Sub

    Private Sub txt_filtro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_filtro.KeyPress
        ' A typed period becomes a comma, so the decimal separator entered is always a comma.
        If e.KeyChar.ToString = "." Then e.KeyChar = ","
    End Sub

    ''' <summary>
    ''' This field is Shared and public, so it holds one value for the whole program. The label
    ''' click reads it after the correction dialog closes and then replaces it with the next number
    ''' from Ws.GetNextNroControl.
    ''' </summary>
    Public Shared NuevoNroControl As String = ""
    Private Sub Lbl_nombre_Click(sender As Object, e As EventArgs) Handles Lbl_nombre.Click

        Select Case Caso
            Case "NroControl", "NroControlNC", "NroControlNotaDebito", "NroControl_Nota_Entrega"

                ' The flag is cleared before authorization is asked for. The code further down
                ' goes on only if Autorizado is True after that step.
                Autorizado = False

                If Not My.Forms.Frm_Autorizacion.Created Then
                    My.Forms.Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    My.Forms.Frm_Autorizacion.Caso = "CAMBIAR CORRELATIVO NRO CONTROL"
                    My.Forms.Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR CORRELATIVO NRO CONTROL"
                    My.Forms.Frm_Autorizacion.ShowDialog()
                    My.Forms.Frm_Autorizacion.TopMost = True
                Else
                    My.Forms.Frm_Autorizacion.BringToFront()
                    My.Forms.Frm_Autorizacion.Caso = "CAMBIAR CORRELATIVO NRO CONTROL"
                    My.Forms.Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR CORRELATIVO NRO CONTROL"
                    My.Forms.Frm_Autorizacion.TopMost = True
                End If


                'si esta autorizado es para poder modificar el num de control 
                If Autorizado = False Then Exit Sub

                NuevoNroControl = txt_filtro.Text

                If Not My.Forms.Frm_CorrecionNroControlFormaLibre.Created Then

                    Dim PrefijoNroControl As String = ""

                    Dim NumNroControl As String = NuevoNroControl

                    ' A number containing "-" is split into a prefix and a number, and the
                    ' correction dialog gets them in separate boxes. For example, "00-123456"
                    ' gives the prefix "00" and the number "123456". With more dashes only the
                    ' first two pieces are used: "A-B-C" gives "A" and "B".
                    Dim Array As String() = NuevoNroControl.Split("-"c)

                    'Si existe algun prefijo en el nro de control 
                    If NuevoNroControl.Contains("-") Then
                        PrefijoNroControl = Array(0)
                        NumNroControl = Array(1)
                    Else
                        PrefijoNroControl = ""
                        NumNroControl = NuevoNroControl
                    End If


                    My.Forms.Frm_CorrecionNroControlFormaLibre.StartPosition = FormStartPosition.CenterScreen


                    My.Forms.Frm_CorrecionNroControlFormaLibre.TopMost = True
                    My.Forms.Frm_CorrecionNroControlFormaLibre.Txt_NroControlActual.Text = NuevoNroControl
                    My.Forms.Frm_CorrecionNroControlFormaLibre.Txt_NuevoNroControl.Text = NumNroControl
                    My.Forms.Frm_CorrecionNroControlFormaLibre.Txt_PrefijoNroControl.Text = PrefijoNroControl

                    My.Forms.Frm_CorrecionNroControlFormaLibre.ShowDialog()
                End If

                ' Whatever NuevoNroControl holds after the dialog closes is copied into the box
                ' before the field is loaded with the next correlative.
                txt_filtro.Text = NuevoNroControl
                NuevoNroControl = Ws.GetNextNroControl(ConfigCaja.CodCaja)

        End Select
    End Sub


End Class
