''' <summary>
''' Collects the opening cash amounts for a till, one line per currency, and saves them as a cash
''' fund header plus lines through the web service in Globales.Ws. Both the grid and the save work
''' on one DataSet, DatosMontosApertura. FormatoPantalla fills it at load, Btn_Agregar_Click and
''' Btn_Eliminar_Click edit its LINE table, Totalizar writes the totals into the text boxes, and
''' ValidarClave reads those totals back to build the HDR row before sending everything. Caso picks
''' the mode: "ABRIR CAJA" needs a password typed, or read from the serial port, that passes login
''' checks, while "ABRIR CAJA_MONTOFONDOCAJA" hides the password box and skips the login. While the
''' form is active, the serial port manager for the configured scale model is pointed at Txt_con, so
''' a received message acts as an entered password.
''' </summary>
Public Class Frm_MontoApertura
    ''' <summary>
    ''' Holds the login lookup from ValidarClave; the "ABRIR CAJA" branch later reads Id_Usuario
    ''' from its first row, so that branch relies on the login check having filled it.
    ''' </summary>
    Dim result As New DataSet
    ''' <summary>
    ''' Shared by the grid, the add and delete buttons, Totalizar and the save; it is replaced by
    ''' the service result in FormatoPantalla, so anything bound before that point would point at
    ''' the old empty DataSet.
    ''' </summary>
    Dim DatosMontosApertura As New DataSet
    ''' <summary>
    ''' Must be set by the caller before the form loads, because Load and FormatoPantalla branch on
    ''' it; any value other than the two known ones gives a form with no grid data and a Select in
    ''' ValidarClave that does nothing.
    ''' </summary>
    Public Caso As String = ""
    Public Fila As Integer
    ''' <summary>
    ''' Fund number stamped on every new LINE row and on the HDR row, so lines and header carry the
    ''' same number.
    ''' </summary>
    Dim NroFDC As String
    Private _currentSerialPortManager As ISerialPortManager
    Private Sub Frm_MontoApertura_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        ' The manager is looked up on every activation, so a change to the scale model code is
        ' picked up the next time the form gets focus.
        _currentSerialPortManager = GetCurrentPortManager()
        If _currentSerialPortManager IsNot Nothing Then
            ' Routes incoming port text into the password box and the handler below, so readings
            ' go to this form only while it is the active one.
            _currentSerialPortManager.ActiveReceiveControl = Me.Txt_con
            _currentSerialPortManager.ActiveProcessFunction = AddressOf ProcessReceivedMessageFrm_MontoApertura
        End If
        ' Every branch is empty, so the model code has no effect here beyond the manager lookup
        ' above.
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1" ' Dataloguic
            Case "2"
            Case "3"
            Case "4" ' ACLAS SERIE E
            Case "5" ' Tecniscale
            Case "6" ' Solis
            Case "7"
        End Select
    End Sub
    Private Sub Frm_MontoApertura_Deactivate(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Deactivate
        ' Looks the manager up again if activation never stored one, so the handlers can still be
        ' cleared.
        If _currentSerialPortManager Is Nothing Then
            _currentSerialPortManager = GetCurrentPortManager()
        End If
        If _currentSerialPortManager IsNot Nothing Then
            ' The receive control is released only when it still points at this form's box, so a
            ' form that has already taken it over keeps it; the process function is cleared either
            ' way.
            If _currentSerialPortManager.ActiveReceiveControl Is Me.Txt_con Then
                _currentSerialPortManager.ActiveReceiveControl = Nothing
            End If
            _currentSerialPortManager.ActiveProcessFunction = Nothing
        End If
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1" ' Dataloguic
            Case "2"
            Case "3"
            Case "4" ' ACLAS SERIE E
            Case "5" ' Tecniscale
            Case "6" ' Solis
            Case "7"
        End Select
    End Sub
    ''' <summary>
    ''' Handles a message from the serial port: the trimmed text becomes the password and a
    ''' simulated Enter runs Txt_con_KeyDown, which clicks Btn_Aceptar and so starts ValidarClave.
    ''' </summary>
    Public Sub ProcessReceivedMessageFrm_MontoApertura(ByVal message As String)
        Dim peso As String
        peso = message.Trim()
        Me.Txt_con.Text = peso
        Dim e = New KeyEventArgs(Keys.Enter)
        Me.Txt_con_KeyDown(Me.Txt_con, e)
    End Sub
    Private Function GetCurrentPortManager() As ISerialPortManager
        ' Model codes "1" and "4" get their own managers and "5" and "6" share one; "2", "3", "7"
        ' and any other code fall through to Nothing, which the activation handlers treat as "no
        ' port".
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1" ' Dataloguic
                Return SerialPortManagerDataLogic.GetInstance
            Case "2"

            Case "3"

            Case "4" ' ACLAS SERIE E
                Return SerialPortManagerAclas.GetInstance
            Case "5", "6" ' Tecniscale, Solis
                Return SerialPortManagerTecniscale.GetInstance
            Case "7"
        End Select
        Return Nothing
    End Function
    Private Sub ObtenerFoco(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The sender is cast to TextBox without a check, so only text boxes should be wired to
        ' this handler and to DejarFoco.
        Dim texto As TextBox = sender
        Globales.FocoTexto(texto, 1)

    End Sub
    Private Sub Txt_descripcion_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Enter either moves on to the amount box, when opening the till, or goes straight to
        ' validation in any other mode.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            e.Handled = True
            If Caso = "ABRIR CAJA" Then
                Me.Txt_Montoapertura.Focus()
            Else
                ValidarClave()
            End If

        End If

    End Sub
    Private Sub DejarFoco(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim texto As TextBox = sender
        Globales.FocoTexto(texto, 2)
    End Sub
    Private Sub LimpiarControles()
        Me.Txt_con.Text = ""
    End Sub

    ''' <summary>
    ''' Close from any path ends here, so the form is always disposed when it closes; the Dispose
    ''' calls that callers make after Close act on a form already disposed.
    ''' </summary>
    Private Sub Frm_autorizacion_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.TopMost = False
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' F2 accepts and Escape cancels by clicking the buttons, so the keyboard and the mouse run the
    ''' same code; keys typed into child controls reach this handler only when the form's KeyPreview
    ''' is on.
    ''' </summary>
    Private Sub Frm_Destino_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                Me.Btn_Aceptar.PerformClick()

            Case Keys.Escape
                Me.Btn_Cancelar.PerformClick()

        End Select
    End Sub

    ''' <summary>
    ''' Checks the password when one is needed, then opens the till in the mode given by Caso. Every
    ''' failed check closes the form, except a missing access right, which leaves it open.
    ''' </summary>
    Private Sub ValidarClave()
        ' The fund-only mode skips the whole password check, since its password box is hidden by
        ' FormatoPantalla.
        If Caso = "ABRIR CAJA_MONTOFONDOCAJA" Then
        Else
            If Me.Txt_con.TextLength = 0 Then
                MensajeLocal("Debe introducir la contraseña", 1)
                Me.Txt_con.Focus()
                Exit Sub
            End If

            ' The password is encrypted with Globales.Encripta before both service calls, and
            ' DatosSuperv is stored before the row count is checked, so it is set even when the
            ' login fails.
            result = Globales.Ws.Login(Globales.Encripta(Me.Txt_con.Text))
            Globales.DatosSuperv = Globales.Ws.DataUserLogin(Globales.Encripta(Txt_con.Text))
            ' An empty result means no user matches the encrypted password; the form is closed
            ' before the message is shown.
            If result.Tables(0).Rows.Count = 0 Then
                Me.Close()
                Me.Dispose()

                FrmMensaje_SoloAceptar.Show("Usuario incorrecto", "Información de sistema")
                Me.Txt_con.Focus()
                Exit Sub
            End If

            If result.Tables(0).Rows.Count > 0 Then
                NombreAutorizado = result.Tables(0).Rows(0)("Nombre")
                ' Verificar compares the encrypted input with the stored Password1 column as plain
                ' strings, so both sides must use the same encryption.
                If Not Verificar(Encripta(Me.Txt_con.Text), result.Tables(0).Rows(0)("Password1")) Then
                    Me.Close()
                    Me.Dispose()

                    FrmMensaje_SoloAceptar.Show("Contraseña incorrecta", "Información de sistema")
                    Exit Sub
                End If

                ' The Bloqueado and AutorizaTransFront flags are checked in this order, and the
                ' first one that fails closes the form with its own message.
                If result.Tables(0).Rows(0)("Bloqueado") = True Then
                    Me.Close()
                    Me.Dispose()

                    FrmMensaje_SoloAceptar.Show("El usuario se encuentra bloqueado, por favor contacte al administrador del sistema", "Información de sistema")
                    Exit Sub
                End If

                If result.Tables(0).Rows(0)("AutorizaTransFront") = False Then
                    Me.Close()
                    Me.Dispose()

                    FrmMensaje_SoloAceptar.Show("El usuario no posee privilegios para autorizar esta transacción", "Información de sistema")
                    Exit Sub
                End If
            End If
        End If
        Select Case Caso

            Case "ABRIR CAJA"

                ' In this mode the access right is checked for the user who typed the password
                ' (Id_Usuario from the login row), not for the user logged in to the till.
                Dim tieneAcceso As Boolean = Globales.Ws.HasAccessFRONT(result.Tables(0).Rows(0)("Id_Usuario"), "FRONT_AperturarCaja")
                If Not tieneAcceso Then
                    FrmMensaje_SoloAceptar.Show("No posee privilegios para realizar esta acción", "Información de sistema")
                    Exit Sub
                End If


                ' The totals are written from the lines first, so the opening amount here and the
                ' header further down both match them.
                Totalizar()
                ' The total is read back from the text box that Totalizar formatted; text that is
                ' not numeric counts as an opening amount of zero.
                If IsNumeric(Me.Txt_TotalBs.Text) Then
                    Globales.MontoApertura = CDec(Me.Txt_TotalBs.Text)
                Else
                    Globales.MontoApertura = 0
                End If

                Dim resultadoGetApertura As New DataSet
                ' If the service reports a till assigned to this user, its code must match the
                ' configured till: a match takes the shift number, a mismatch shows a message and
                ' the End statement ends the whole application. With no rows, NroTurno keeps its
                ' earlier value.
                resultadoGetApertura = Globales.Ws.AperturaCaja_VerifyUserAllocate(Globales.Usuario, False)
                If resultadoGetApertura.Tables.Count > 0 Then
                    If resultadoGetApertura.Tables(0).Rows.Count > 0 Then
                        If Globales.ConfigCaja.CodCaja = resultadoGetApertura.Tables(0).Rows(0).Item("CodCaja") Then
                            Globales.NroTurno = resultadoGetApertura.Tables(0).Rows(0).Item("NroTurno")
                        Else
                            FrmMensaje_SoloAceptar.Show("La caja que le fue asignada no es la misma a la que esta accediendo", "Informacion del Sistema")
                            End
                        End If
                    End If
                End If
                ' The save runs only when Login_Login.AbrirCaja is "0"; any other value shows the
                ' error, and the form still closes below.
                If Login_Login.AbrirCaja = "0" Then
                    'REGISTRO DE MONTOS DE APERTURA EN TABLA DE FONDO DE CAJA

                    Globales.Autorizado = True
                    ' There is at most one HDR row: a new one is added when the loaded fund had
                    ' none, otherwise row 0 is overwritten with the same values. The balance
                    ' columns SaldoFDC and SaldoFDCUSD start equal to the opening amounts.
                    If DatosMontosApertura.Tables("HDR").Rows.Count = 0 Then
                        Dim fila As DataRow = DatosMontosApertura.Tables("HDR").NewRow
                        fila("NroFDC") = NroFDC
                        fila("CodApertura") = Globales.CodApertura
                        fila("CodCaja") = Globales.ConfigCaja.CodCaja
                        fila("NomCaja") = Globales.ConfigCaja.NomCaja
                        fila("Fecha") = Today
                        fila("MontoApertura") = CDec(Txt_TotalBs.Text)
                        fila("MontoAperturaUSD") = CDec(Txt_TotalUSD.Text)
                        fila("SaldoFDC") = CDec(Txt_TotalBs.Text)
                        fila("SaldoFDCUSD") = CDec(Txt_TotalUSD.Text)
                        fila("CodVendedorPOS") = Globales.CodigoVendedorPOS
                        fila("NomVendedorPOS") = Globales.NombreVendedorPOS
                        fila("CodigoSerieCaja") = Globales.ConfigCaja.CodSeriePOS
                        fila("NroTurno") = Globales.NroTurno

                        DatosMontosApertura.Tables("HDR").Rows.Add(fila)

                    Else

                        DatosMontosApertura.Tables("HDR").Rows(0)("NroFDC") = NroFDC
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodApertura") = Globales.CodApertura
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodCaja") = Globales.ConfigCaja.CodCaja
                        DatosMontosApertura.Tables("HDR").Rows(0)("NomCaja") = Globales.ConfigCaja.NomCaja
                        DatosMontosApertura.Tables("HDR").Rows(0)("Fecha") = Today
                        DatosMontosApertura.Tables("HDR").Rows(0)("MontoApertura") = CDec(Txt_TotalBs.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("MontoAperturaUSD") = CDec(Txt_TotalUSD.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("SaldoFDC") = CDec(Txt_TotalBs.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("SaldoFDCUSD") = CDec(Txt_TotalUSD.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodVendedorPOS") = Globales.CodigoVendedorPOS
                        DatosMontosApertura.Tables("HDR").Rows(0)("NomVendedorPOS") = Globales.NombreVendedorPOS
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodigoSerieCaja") = Globales.ConfigCaja.CodSeriePOS
                        DatosMontosApertura.Tables("HDR").Rows(0)("NroTurno") = Globales.NroTurno
                    End If

                    ' Lines are added with an empty third value, so the current opening code is
                    ' stamped onto every line here, including lines loaded from an earlier fund.
                    For Each dt In DatosMontosApertura.Tables("LINE").Rows
                        dt.item("CodApertura") = Globales.CodApertura
                    Next


                    ' After this call every row's RowState is Unchanged, so the DataSet sent below
                    ' carries no added or modified marks.
                    DatosMontosApertura.AcceptChanges()
                    Dim respdata As String
                    Try
                        ' A service failure shows a message and clears Globales.Autorizado, but
                        ' the code goes on to read the amount again and close the form.
                        respdata = Globales.Ws.CreateUpdateFondoDeCaja(DatosMontosApertura)
                    Catch ex As Exception
                        FrmMensaje_SoloAceptar.Show("Se generó un error para abrir la caja. Consulte al administrador del sistema", "Informacion del Sistema")
                        Globales.Autorizado = False

                    End Try

                    Dim res As New DataSet
                    ' When the service returns a stored record for this opening code, its
                    ' MontoApertura replaces the amount taken from the text box, so the global
                    ' matches what was saved.
                    res = Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(Globales.CodApertura)
                    If res.Tables.Count > 0 Then
                        If res.Tables(0).Rows.Count > 0 Then
                            Globales.MontoApertura = res.Tables(0).Rows(0).Item("MontoApertura")
                        End If
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Se generó un error para abrir la caja. Consulte al administrador del sistema", "Informacion del Sistema")
                    Globales.Autorizado = False
                End If

                Me.Close()
                Me.Dispose()

            ' Same save path as "ABRIR CAJA", without the password; the access right is checked
            ' against Globales.Usuario, the user logged in to the till.
            Case "ABRIR CAJA_MONTOFONDOCAJA"

                Dim tieneAcceso As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_AperturarCaja")
                If Not tieneAcceso Then
                    FrmMensaje_SoloAceptar.Show("No posee privilegios para realizar esta acción", "Información de sistema")
                    Exit Sub
                End If
                Totalizar()
                If IsNumeric(Me.Txt_TotalBs.Text) Then
                    Globales.MontoApertura = CDec(Me.Txt_TotalBs.Text)
                Else
                    Globales.MontoApertura = 0
                End If

                Dim resultadoGetApertura As New DataSet
                ' Same till check as above: a different assigned till ends the application, and no
                ' rows leave NroTurno unchanged.
                resultadoGetApertura = Globales.Ws.AperturaCaja_VerifyUserAllocate(Globales.Usuario, False)
                If resultadoGetApertura.Tables.Count > 0 Then
                    If resultadoGetApertura.Tables(0).Rows.Count > 0 Then
                        If Globales.ConfigCaja.CodCaja = resultadoGetApertura.Tables(0).Rows(0).Item("CodCaja") Then
                            Globales.NroTurno = resultadoGetApertura.Tables(0).Rows(0).Item("NroTurno")
                        Else
                            FrmMensaje_SoloAceptar.Show("La caja que le fue asignada no es la misma a la que esta accediendo", "Informacion del Sistema")
                            End
                        End If
                    End If
                End If

                If Login_Login.AbrirCaja = "0" Then

                    'REGISTRO DE MONTOS DE APERTURA EN TABLA DE FONDO DE CAJA

                    Globales.Autorizado = True
                    ' Builds or overwrites the single HDR row with the same fields and the same
                    ' starting balances as in the "ABRIR CAJA" branch.
                    If DatosMontosApertura.Tables("HDR").Rows.Count = 0 Then
                        Dim fila As DataRow = DatosMontosApertura.Tables("HDR").NewRow
                        fila("NroFDC") = NroFDC
                        fila("CodApertura") = Globales.CodApertura
                        fila("CodCaja") = Globales.ConfigCaja.CodCaja
                        fila("NomCaja") = Globales.ConfigCaja.NomCaja
                        fila("Fecha") = Today
                        fila("MontoApertura") = CDec(Txt_TotalBs.Text)
                        fila("MontoAperturaUSD") = CDec(Txt_TotalUSD.Text)
                        fila("SaldoFDC") = CDec(Txt_TotalBs.Text)
                        fila("SaldoFDCUSD") = CDec(Txt_TotalUSD.Text)
                        fila("CodVendedorPOS") = Globales.CodigoVendedorPOS
                        fila("NomVendedorPOS") = Globales.NombreVendedorPOS
                        fila("CodigoSerieCaja") = Globales.ConfigCaja.CodSeriePOS
                        fila("NroTurno") = Globales.NroTurno

                        DatosMontosApertura.Tables("HDR").Rows.Add(fila)

                    Else

                        DatosMontosApertura.Tables("HDR").Rows(0)("NroFDC") = NroFDC
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodApertura") = Globales.CodApertura
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodCaja") = Globales.ConfigCaja.CodCaja
                        DatosMontosApertura.Tables("HDR").Rows(0)("NomCaja") = Globales.ConfigCaja.NomCaja
                        DatosMontosApertura.Tables("HDR").Rows(0)("Fecha") = Today
                        DatosMontosApertura.Tables("HDR").Rows(0)("MontoApertura") = CDec(Txt_TotalBs.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("MontoAperturaUSD") = CDec(Txt_TotalUSD.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("SaldoFDC") = CDec(Txt_TotalBs.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("SaldoFDCUSD") = CDec(Txt_TotalUSD.Text)
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodVendedorPOS") = Globales.CodigoVendedorPOS
                        DatosMontosApertura.Tables("HDR").Rows(0)("NomVendedorPOS") = Globales.NombreVendedorPOS
                        DatosMontosApertura.Tables("HDR").Rows(0)("CodigoSerieCaja") = Globales.ConfigCaja.CodSeriePOS
                        DatosMontosApertura.Tables("HDR").Rows(0)("NroTurno") = Globales.NroTurno
                    End If
                    ' Stamps the opening code onto every LINE row before the save.
                    For Each dt In DatosMontosApertura.Tables("LINE").Rows
                        dt.item("CodApertura") = Globales.CodApertura
                    Next

                    ' Marks all rows Unchanged before the DataSet is sent, as in the other branch.
                    DatosMontosApertura.AcceptChanges()
                    Try
                        Dim respuesta As String
                        respuesta = Globales.Ws.CreateUpdateFondoDeCaja(DatosMontosApertura)
                    Catch ex As Exception
                        FrmMensaje_SoloAceptar.Show("Se generó un error para abrir la caja. Consulte al administrador del sistema", "Informacion del Sistema")
                        Globales.Autorizado = False

                    End Try

                    Dim res As DataSet = New DataSet
                    ' Reloads the stored opening amount for this opening code into
                    ' Globales.MontoApertura when the service returns a row.
                    res = Globales.Ws.GetArqueoCaja_VerifyCajaArqueoAbierto_Datos(Globales.CodApertura)
                    If res.Tables.Count > 0 Then
                        If res.Tables(0).Rows.Count > 0 Then
                            Globales.MontoApertura = res.Tables(0).Rows(0).Item("MontoApertura")
                        End If
                    End If

                Else
                    FrmMensaje_SoloAceptar.Show("Se generó un error para abrir la caja. Consulte al administrador del sistema", "Informacion del Sistema")
                    Globales.Autorizado = False
                End If

                Me.Close()
                Me.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' Returns True only on exact equality of the two strings under the file's Option Compare
    ''' setting; both must already be in the same encrypted form.
    ''' </summary>
    Public Function Verificar(pass As String, password As String) As Boolean

        If pass = password Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Hides the message panel once the interval set by MensajeLocal has passed, and stops the
    ''' timer so it fires only once per message.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Mensaje.Visible = False
        Timer1.Stop()
    End Sub
    ''' <summary>
    ''' Type 1 shows white text on red for 10 seconds and type 2 on green for 5 seconds; any other
    ''' type does nothing. A new message restarts the timer with its own interval.
    ''' </summary>
    Friend Sub MensajeLocal(Mensaje As String, Tipo As Integer)
        Select Case Tipo

            Case 1
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Drawing.Color.Red
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 10000 '10 segundos
                Me.Timer1.Start()
            Case 2
                Me.Mensaje.Visible = True
                Me.Mensaje.BackColor = Drawing.Color.Green
                Me.Etiqueta.Text = Mensaje
                Me.Etiqueta.ForeColor = Color.White
                Me.Timer1.Enabled = True
                Me.Timer1.Interval = 5000 '5 segundos
                Me.Timer1.Start()
        End Select
    End Sub
    Private Sub Frm_autorizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Must run before the NroFDC lookup below, because it loads DatosMontosApertura, whose HDR
        ' row the lookup checks.
        FormatoPantalla()
        ' NroFDC is fetched once per form load, or taken from the fund loaded, and then used for
        ' every line and for the header.
        NroFDC = Globales.Ws.GetNextNumberFDC(Globales.ConfigCaja.CodCaja)
        ' A fund loaded with a header keeps its own number, so the number just fetched from the
        ' service is not used.
        If DatosMontosApertura.Tables.Contains("HDR") AndAlso DatosMontosApertura.Tables("HDR").Rows.Count > 0 Then
            NroFDC = DatosMontosApertura.Tables("HDR").Rows(0)("NroFDC").ToString
        End If
        Dim DtMonedas As New DataSet
        DtMonedas = Globales.Ws.GetMonedasTiendaAll()

        ' When COP is not to be shown, its rows are removed from the currency table. Removing them
        ' is safe here because the loop goes over the array returned by Select, not over the
        ' table's rows.
        If Globales.ConfigPOS.Interfaces.VisibleCOP = False Then
            Dim rowFound As DataRow() = DtMonedas.Tables(0).[Select]("CodigoMoneda='COP'")
            If rowFound.Length > 0 Then
                For Each row As DataRow In rowFound
                    DtMonedas.Tables(0).Rows.Remove(row)
                Next
            End If
        End If
        DtMonedas.AcceptChanges()

        ' Cbo_Moneda is bound to the table, so its SelectedValue is CodigoMoneda. cbo_NomMoneda is
        ' filled with the descriptions in the same row order, so equal indexes mean the same
        ' currency, and cbo_NomMoneda_SelectedIndexChanged depends on that.
        Cbo_Moneda.DataSource = DtMonedas.Tables(0)
        Cbo_Moneda.DisplayMember = Trim(DtMonedas.Tables(0).Columns("DescripcionMoneda").ColumnName.ToString)
        Cbo_Moneda.ValueMember = Trim(DtMonedas.Tables(0).Columns("CodigoMoneda").ColumnName.ToString)
        cbo_NomMoneda.Items.Clear()
        For Cont = 0 To DtMonedas.Tables(0).Rows.Count - 1
            cbo_NomMoneda.Items.Add(DtMonedas.Tables(0).Rows(Cont)("DescripcionMoneda"))
        Next

        ' Cleared on every load, so a fresh form starts unauthorized until a save path sets it
        ' again.
        Autorizado = False

        ' Both branches do the same thing: the cursor starts on the amount box with its text
        ' selected, ready to be overwritten.
        Select Case Caso
            Case "ABRIR CAJA"

                Me.Txt_Montoapertura.Focus()
                Me.Txt_Montoapertura.SelectAll()

            Case Else

                Me.Txt_Montoapertura.Focus()
                Me.Txt_Montoapertura.SelectAll()
        End Select
    End Sub
    ''' <summary>
    ''' Part of the keyboard flow: amount, then Enter opens the currency list, then Enter in the
    ''' list adds the line (see cbo_NomMoneda_KeyDown) and focus comes back here.
    ''' </summary>
    Private Sub Txt_Montoapertura_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Montoapertura.KeyDown
        SoloNum(sender, e)

        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.cbo_NomMoneda.Focus()
            Me.cbo_NomMoneda.DroppedDown = True
        End If
    End Sub
    Private Sub cbo_NomMoneda_KeyDown(sender As Object, e As KeyEventArgs) Handles cbo_NomMoneda.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.Btn_Agregar.PerformClick()
        End If
    End Sub
    Private Sub Btn_Aceptar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        ValidarClave()
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub Txt_con_TextChanged(sender As Object, e As EventArgs) Handles Txt_con.TextChanged
    End Sub
    Private Sub Txt_con_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_con.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.Btn_Aceptar.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Sets up the screen for Caso and loads the till's existing fund for this vendor. The grid is
    ''' bound straight to the LINE table, so rows added or removed later show without rebinding.
    ''' </summary>
    Private Sub FormatoPantalla()

        Select Case Caso

            Case "ABRIR CAJA"

                Me.Tlstrip_MontosApertura.Visible = True
                Me.Tlstrip_MontosApertura.Enabled = True

                Me.Grd_MontosApertura.Visible = True
                Me.Grd_MontosApertura.Enabled = True

                DatosMontosApertura = Globales.Ws.GetFondoDeCaja(Globales.ConfigCaja.CodCaja, "", Globales.CodigoVendedorPOS)
                If DatosMontosApertura.Tables.Count > 0 Then
                    Me.Grd_MontosApertura.DataSource = DatosMontosApertura.Tables("LINE")
                    FormatearGrid(Me.Grd_MontosApertura)
                    darformato()
                End If

            Case "ABRIR CAJA_MONTOFONDOCAJA"
                ' The password label and box are hidden because this mode opens the fund without a
                ' login.
                Me.Lbl_descripcion.Visible = False
                Me.Txt_con.Visible = False

                Me.Tlstrip_MontosApertura.Visible = True
                Me.Tlstrip_MontosApertura.Enabled = True

                Me.Grd_MontosApertura.Visible = True
                Me.Grd_MontosApertura.Enabled = True

                DatosMontosApertura = Globales.Ws.GetFondoDeCaja(Globales.ConfigCaja.CodCaja, "", Globales.CodigoVendedorPOS)
                If DatosMontosApertura.Tables.Count > 0 Then
                    Me.Grd_MontosApertura.DataSource = DatosMontosApertura.Tables("LINE")
                    FormatearGrid(Me.Grd_MontosApertura)
                    darformato()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Hides every column and then shows only currency, amount, Bs amount and USD amount. Bs values
    ''' are formatted as currency with Globales.VenezuelaFormat and USD values as currency with
    ''' en-US, which puts a dollar sign before them.
    ''' </summary>
    Private Sub darformato()
        For I = 0 To Me.Grd_MontosApertura.ColumnCount - 1
            Me.Grd_MontosApertura.Columns(I).Visible = False
        Next
        Me.Grd_MontosApertura.Columns("TipoMoneda").Visible = True
        Me.Grd_MontosApertura.Columns("Monto").Visible = True
        Me.Grd_MontosApertura.Columns("MontoBs").Visible = True
        Me.Grd_MontosApertura.Columns("MontoUSD").Visible = True

        Me.Grd_MontosApertura.Columns("TipoMoneda").HeaderText = "Moneda"
        Me.Grd_MontosApertura.Columns("MontoBs").HeaderText = "Monto Bs"
        Me.Grd_MontosApertura.Columns("MontoUSD").HeaderText = "Monto USD"

        Me.Grd_MontosApertura.Columns("TipoMoneda").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopLeft
        Me.Grd_MontosApertura.Columns("Monto").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopRight
        Me.Grd_MontosApertura.Columns("MontoBs").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopRight
        Me.Grd_MontosApertura.Columns("MontoUSD").HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopRight

        Me.Grd_MontosApertura.Columns("TipoMoneda").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.Grd_MontosApertura.Columns("Monto").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.Grd_MontosApertura.Columns("MontoBs").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.Grd_MontosApertura.Columns("MontoUSD").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        Me.Grd_MontosApertura.Columns("TipoMoneda").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Me.Grd_MontosApertura.Columns("Monto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Grd_MontosApertura.Columns("MontoBs").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Grd_MontosApertura.Columns("MontoUSD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Me.Grd_MontosApertura.Columns("MontoBs").DefaultCellStyle.FormatProvider = Globales.VenezuelaFormat
        Me.Grd_MontosApertura.Columns("MontoUSD").DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("en-US")

        Me.Grd_MontosApertura.Columns("Monto").DefaultCellStyle.Format = "N2"
        Me.Grd_MontosApertura.Columns("MontoBs").DefaultCellStyle.Format = "C"
        Me.Grd_MontosApertura.Columns("MontoUSD").DefaultCellStyle.Format = "C"

    End Sub
    ''' <summary>
    ''' Checks in order that a currency is selected, the amount is not blank and the amount is not
    ''' zero; the first check that fails shows a red message and stops.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Me.Cbo_Moneda.SelectedIndex < 0 Then
            MensajeLocal("Debe seleccionar un tipo de moneda", 1)
            Me.cbo_NomMoneda.DroppedDown = True
        Else
            If Len(Trim(Me.Txt_Montoapertura.Text)) = 0 Then
                MensajeLocal("Debe introducir un monto", 1)
                Me.Txt_Montoapertura.Focus()
                Me.Txt_Montoapertura.SelectAll()
            Else
                If CDec(Me.Txt_Montoapertura.Text) = 0 Then
                    MensajeLocal("El monto debe ser mayor a cero", 1)
                    Me.Txt_Montoapertura.Focus()
                    Me.Txt_Montoapertura.SelectAll()
                Else
                    Dim montoReal As Decimal = 0
                    Dim montoUsd As Decimal = 0

                    ' Converts the amount to local currency (montoReal) and to USD using the
                    ' configured rates. For example, with TasaUsd 40, TasaEuro 44 and TasaPesos
                    ' 4000: 10 USD gives 400 local and 10 USD; 10 EUR gives 440 local and 440/40 =
                    ' 11 USD; 40000 COP gives 10 USD and 400 local; 400 in any other currency is
                    ' treated as local, giving 400 local and 10 USD.
                    Select Case UCase(Me.Cbo_Moneda.SelectedValue)
                        Case "USD"
                            montoUsd = Txt_Montoapertura.Text
                            montoReal = CDec(Txt_Montoapertura.Text) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        Case "EUR"
                            montoUsd = (CDec(Txt_Montoapertura.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro) / Globales.ConfigPOS.TasaCambio.TasaUsd
                            montoReal = CDec(Txt_Montoapertura.Text) * Globales.ConfigPOS.TasaCambio.TasaEuro
                        Case "COP"
                            montoUsd = CDec(Txt_Montoapertura.Text) / Globales.ConfigPOS.TasaCambio.TasaPesos
                            montoReal = (CDec(Txt_Montoapertura.Text) / Globales.ConfigPOS.TasaCambio.TasaPesos) * Globales.ConfigPOS.TasaCambio.TasaUsd
                        Case Else
                            montoUsd = CDec(Txt_Montoapertura.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                            montoReal = Txt_Montoapertura.Text
                    End Select
                    ' An existing line for the same currency is added to rather than duplicated,
                    ' so each currency has at most one line.
                    If DatosMontosApertura.Tables("LINE").Rows.Count > 0 Then
                        Dim CantIguales As Integer = 0
                        Dim rowIgual As Integer = 0
                        ' rowIgual counts the rows that come before the first match, so it ends up
                        ' as the index of that match. For example, with lines USD then EUR,
                        ' choosing EUR stops at index 1. With no match, CantIguales stays 0 and
                        ' rowIgual is not used.
                        For I = 0 To DatosMontosApertura.Tables("LINE").Rows.Count - 1
                            If DatosMontosApertura.Tables("LINE").Rows(I).Item("TipoMoneda") = Cbo_Moneda.SelectedValue Then
                                CantIguales = CantIguales + 1
                                Exit For
                            Else
                                rowIgual = rowIgual + 1
                            End If
                        Next

                        If CantIguales > 0 Then
                            DatosMontosApertura.Tables("LINE").Rows(rowIgual)("Monto") += CDec(Me.Txt_Montoapertura.Text)
                            DatosMontosApertura.Tables("LINE").Rows(rowIgual)("MontoBs") += montoReal
                            DatosMontosApertura.Tables("LINE").Rows(rowIgual)("MontoUsd") += montoUsd
                        Else
                            ' The values are passed in order, so they must match the column order
                            ' of the LINE table returned by the service. The new line number is
                            ' the count plus one, so two existing lines give 3. The empty third
                            ' value is the opening code, which ValidarClave fills in at save time.
                            DatosMontosApertura.Tables("LINE").Rows.Add(NroFDC, DatosMontosApertura.Tables("LINE").Rows.Count + 1, "", Globales.ConfigCaja.CodCaja, Globales.ConfigCaja.NomCaja, Today, Cbo_Moneda.SelectedValue, CDec(Me.Txt_Montoapertura.Text), montoReal, montoUsd, Globales.CodigoVendedorPOS, Globales.NombreVendedorPOS, Globales.ConfigPOS.TasaCambio.TasaUsd, Globales.ConfigPOS.TasaCambio.TasaEuro, Globales.ConfigPOS.TasaCambio.TasaPesos)
                        End If
                    Else
                        DatosMontosApertura.Tables("LINE").Rows.Add(NroFDC, DatosMontosApertura.Tables("LINE").Rows.Count + 1, "", Globales.ConfigCaja.CodCaja, Globales.ConfigCaja.NomCaja, Today, Cbo_Moneda.SelectedValue, CDec(Me.Txt_Montoapertura.Text), montoReal, montoUsd, Globales.CodigoVendedorPOS, Globales.NombreVendedorPOS, Globales.ConfigPOS.TasaCambio.TasaUsd, Globales.ConfigPOS.TasaCambio.TasaEuro, Globales.ConfigPOS.TasaCambio.TasaPesos)
                    End If
                    DatosMontosApertura.AcceptChanges()

                    ' Totals are recomputed from the lines after every add, so the text boxes that
                    ' ValidarClave reads stay in step with the grid.
                    Totalizar()

                    ' Resets the entry for the next currency. Setting the index to -1 also clears
                    ' Cbo_Moneda through the SelectedIndexChanged handler, so the next add needs a
                    ' new selection.
                    Me.Txt_Montoapertura.Text = "0,00"
                    Me.cbo_NomMoneda.SelectedIndex = -1
                    Me.Txt_Montoapertura.Focus()
                    Me.Txt_Montoapertura.SelectAll()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sums MontoBs and MontoUsd over all lines and writes them with FormatNumber under the current
    ''' regional settings, which is the same culture CDec uses when ValidarClave reads them back.
    ''' </summary>
    Private Sub Totalizar()
        Dim totbs As Decimal = 0
        Dim totusd As Decimal = 0
        Try
            ' Field(Of Decimal) throws on a null value or a column that is not Decimal. The empty
            ' Catch then keeps zero for any total not yet computed, so a failure shows as 0 rather
            ' than an error.
            totbs = DatosMontosApertura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoBs"))
            totusd = DatosMontosApertura.Tables("LINE").AsEnumerable().Sum(Function(s) s.Field(Of Decimal)("MontoUsd"))
        Catch ex As Exception

        End Try

        Me.Txt_TotalBs.Text = FormatNumber(totbs)
        Me.Txt_TotalUSD.Text = FormatNumber(totusd)
    End Sub
    ''' <summary>
    ''' Keeps the hidden code list on the same index as the visible name list, which works because
    ''' both were filled in the same row order at load.
    ''' </summary>
    Private Sub cbo_NomMoneda_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_NomMoneda.SelectedIndexChanged
        Cbo_Moneda.SelectedIndex = cbo_NomMoneda.SelectedIndex
    End Sub
    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            ' With no current cell this throws, and the Catch still recomputes the totals, so the
            ' totals stay correct even when nothing is deleted.
            Dim Ite As Integer = Me.Grd_MontosApertura.CurrentCell.RowIndex
            Dim Existe As DataRow() = DatosMontosApertura.Tables("LINE").Select(String.Format("Numlinea={0}", Me.Grd_MontosApertura.Rows(Ite).Cells("Numlinea").Value))


            If Existe.Length > 0 Then
                DatosMontosApertura.Tables("LINE").Rows.Remove(Existe.First)
            End If

            ' Renumbering keeps line numbers contiguous, which Btn_Agregar_Click relies on when it
            ' numbers a new line as the count plus one.
            For i = 0 To DatosMontosApertura.Tables("LINE").Rows.Count - 1
                DatosMontosApertura.Tables("LINE").Rows(i)("Numlinea") = i + 1
            Next

            DatosMontosApertura.Tables("LINE").AcceptChanges()

            Totalizar()
        Catch ex As Exception
            Totalizar()
        End Try
    End Sub

End Class
