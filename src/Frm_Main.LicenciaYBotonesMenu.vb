' Menu button handlers and license and status upkeep for the main point-of-sale form, sharing
' form-wide state such as Usuario, Autorizado, DatosFactura and the default instances of helper
' forms. Permission-gated actions follow one pattern: check access for the current user, and if
' access is missing, show Frm_Autorizacion modally and continue only when Autorizado is True
' afterwards. The RFID path opens the reader port once and records that in PuertoAbierto. It then
' inventories tags and passes each new EPC to BuscarProducto, remembering matches in
' EPCDictionary. The special-discount routine rewrites the LINE rows of DatosFactura and then
' calls SumaFactura to recompute totals.
Imports System.CodeDom
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Drawing.Printing
Imports System.Globalization.CultureInfo
Imports System.Management
Imports System.Security.Cryptography
Imports System.Threading
Imports DevComponents.DotNetBar.Controls
Imports MailKit.Security

Imports TfhkaNet.IF
Imports TfhkaNet.IF.VE
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports EVSAZA.GDotnet.Reader.Api.RFID_GReader


Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' The timer stops on its first tick, so each Start yields at most one tick and the handler
    ''' does no other work.
    ''' </summary>
    Private Sub TimerGetPedidos_Tick(sender As Object, e As EventArgs) Handles TimerGetPedidos.Tick
        TimerGetPedidos.Stop()
    End Sub

#Region "LICENCIA"
    Private Sub OnLicenseStatusChanged(sender As Object, e As LicenseValidator.LicenseStatusEventArgs)
        ' Asegurar que la UI se actualice en el hilo correcto de Windows Forms
        If Me.InvokeRequired Then
            ' Invoke runs synchronously, so the raising thread waits until the label has been
            ' updated; the recursive call then takes the Else branch.
            Me.Invoke(Sub() OnLicenseStatusChanged(sender, e))
        Else
            UpdateLicenseUI()
        End If
    End Sub

    ''' <summary>
    ''' Reads the shared LicenseValidator state and changes the status label only when the license
    ''' is valid; otherwise the label keeps its current text and color.
    ''' </summary>
    Private Sub UpdateLicenseUI()
        If LicenseValidator.IsLicenseValid Then
            Dim days = LicenseValidator.DaysRemaining
            Dim expDate = LicenseValidator.ExpirationDate

            ' Fifteen days is the warning threshold: with 10 days left the label reads "Licencia
            ' expira en 10 días" in orange red, while 16 days or no value gives the white
            ' "Licencia Activa".
            If days.HasValue AndAlso days.Value <= 15 Then
                LblStatusLicencia.Text = $"Licencia expira en {days.Value} días"
                LblStatusLicencia.ForeColor = Color.OrangeRed
            Else
                LblStatusLicencia.Text = "Licencia Activa"
                LblStatusLicencia.ForeColor = Color.White
            End If

        Else
        End If
    End Sub

    Private Sub EnableMainControls(enabled As Boolean)
    End Sub

    ''' <summary>
    ''' Each tick requests a fresh token with PassWSToken and stores it in the shared
    ''' AuthorizationToken, which is then assigned to both Ws and WsSTDA so both hold the same
    ''' value.
    ''' </summary>
    Private Sub TimerRefreshToken_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerRefreshToken.Tick
        Try
            Dim NewToken As String = Ws.GetToken(PassWSToken)
            AuthorizationToken.Token = NewToken
            Ws.AutorizationTokenValue = AuthorizationToken
            WsSTDA.AutorizationTokenValue = AuthorizationToken

        Catch ex As Exception
            ' The timer is stopped before the blocking lock dialog so no further ticks run while
            ' the till is locked. It is started again once the dialog closes, whatever happened in
            ' it.
            TimerRefreshToken.Stop()
            Try
                Dim F As New Login_Login
                F.Text = "Caja Bloqueada"
                F.Txt_Pass.Focus()
                F.ShowDialog()
                F.Txt_Pass.Focus()

            Catch
            End Try
            TimerRefreshToken.Start()

        End Try
    End Sub

    ''' <summary>
    ''' Locks the till by showing the login form modally with the title "Caja Bloqueada"; the
    ''' handler returns only after that dialog closes.
    ''' </summary>
    Private Sub Btn_bloquear_Click(sender As Object, e As EventArgs) Handles btn_bloquear.Click
        Dim F As New Login_Login
        F.Text = "Caja Bloqueada"
        F.Txt_Pass.Focus()
        F.ShowDialog()
        F.Txt_Pass.Focus()
    End Sub

    Private Sub Btn_consultar_Click(sender As Object, e As EventArgs) Handles btn_consultar.Click
        ' The permission check applies only when AutConsultaPrecios is on; otherwise the price
        ' viewer opens directly.
        If ConfigPOS.AutConsultaPrecios Then
            Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_ConsultarPrecio")
            If Not TienePermiso Then
                ' Autorizado is cleared before the dialog so a value left over from an earlier
                ' authorization cannot let this request through. After the dialog, a False value
                ' ends the handler.
                Autorizado = False
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "CONSULTAR PRECIO"
                    Frm_Autorizacion.lbl_Permiso.Text = "CONSULTAR PRECIO"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True
                Else
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.Caso = "CONSULTAR PRECIO"
                    Frm_Autorizacion.lbl_Permiso.Text = "CONSULTAR PRECIO"
                    Frm_Autorizacion.TopMost = True
                End If
                If Autorizado = False Then Exit Sub
                Autorizado = False
            End If
            ' Reset again so the next gated action starts from False.
            Autorizado = False
        End If

        ' Frm_VisorPrecio is the default instance: if it does not exist yet it is shown modally
        ' and centered, otherwise it is only brought to the front.
        If Not Frm_VisorPrecio.Created Then
            Frm_VisorPrecio.StartPosition = FormStartPosition.CenterScreen
            Frm_VisorPrecio.ShowDialog()
        Else
            Frm_VisorPrecio.BringToFront()
        End If
    End Sub

    Private Sub Btn_opciones_Click(sender As Object, e As EventArgs) Handles btn_opciones.Click
        If Not Frm_Opciones.Created Then
            Frm_Opciones.StartPosition = FormStartPosition.CenterScreen
            Frm_Opciones.ShowDialog()
        Else
            Frm_Opciones.BringToFront()
        End If
    End Sub

    Private Sub Btn_Calculadora_Click(sender As Object, e As EventArgs) Handles Btn_Calculadora.Click
        ' Launches the Windows calculator as a separate process without waiting for it.
        Dim Calculadora As New Process
        Calculadora.StartInfo.FileName = "calc.exe"
        Calculadora.StartInfo.Arguments = ""
        Calculadora.Start()
    End Sub

    Private Sub Btn_RFID_Click(sender As Object, e As EventArgs) Handles Btn_RFID.Click
        ' An RFID read requires a cedula or RIF first; with an empty or whitespace field the user
        ' is told and focus returns to that box.
        If String.IsNullOrWhiteSpace(txt_cedula.Text) Then
            FrmMensaje_SoloAceptar.Show("Por favor, ingrese la cédula o RIF.", "Campo Requerido")
            txt_cedula.Focus()
        Else
            Try
                If ConfigPOS.RFID Then
                    ' A splash process with msg_cargandoRFID as its argument runs while the reader
                    ' works, and CerrarSplashRobusto closes it on every exit after launch,
                    ' including errors.
                    myprocess.StartInfo.FileName = My.Application.Info.DirectoryPath & "\splash.exe"
                    myprocess.StartInfo.Arguments = msg_cargandoRFID
                    myprocess.Start()
                    ' The port is opened only once; PuertoAbierto stays True afterwards, so later
                    ' reads skip configuring the reader. If opening fails, the splash closes and
                    ' the handler returns without a message.
                    If Not PuertoAbierto Then
                        PuertoAbierto = AbrirPuertoRFID()
                        If Not PuertoAbierto Then
                            CerrarSplashRobusto()
                            Exit Sub
                        End If
                        PuertoAbierto = True
                    End If
                    RFIDBuscarProducto()
                    Try
                        CerrarSplashRobusto()
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                Try
                    CerrarSplashRobusto()
                Catch
                End Try
                FrmMensaje_SoloAceptar.Show("No se pudo completar la lectura RFID: " & ex.Message, "Error")
            End Try
        End If
    End Sub

    Private Function AbrirPuertoRFID() As Boolean
        ' Copies connection type, baud rate, port and IP address from ConfigCaja.RFID onto the
        ' reader before opening, so those settings must be loaded before the first read.
        RFID_Gr.TipoConexion = CInt(ConfigCaja.RFID.TipoConexionRFID)
        RFID_Gr.BaudRate = ConfigCaja.RFID.BaudRateRFID
        RFID_Gr.Puerto = ConfigCaja.RFID.PuertoRFID
        RFID_Gr.DireccionIP = ConfigCaja.RFID.DireccionIP_RFID
        Return RFID_Gr.AbrirPuerto()
    End Function

    Public Sub RFIDBuscarProducto()
        RFID_Gr.InventariarEtiquetas()
        ' An empty inventory result shows a message and adds nothing.
        If RFID_Gr.ListlogBaseEpcInfo.Count = 0 Then
            MsgBox("No se detecto niguna etiqueta RFID", MsgBoxStyle.OkOnly)
        Else
            For Each Etiqueta As BaseEpcInfo In RFID_Gr.ListlogBaseEpcInfo
                ' EPCDictionary is searched by TID, so a tag matched in an earlier read is
                ' skipped. Only tags whose EPC BuscarProducto reports as found are recorded, so
                ' unmatched tags are tried again on the next read.
                Dim Existe As Boolean = EPCDictionary.Select(String.Format("Key='{0}'", Etiqueta.TID)).Length > 0
                If Not Existe Then
                    Dim Encontrado As Boolean = False
                    BuscarProducto(Etiqueta.EPC, "", Encontrado, 0D, False, "", "", -1)
                    If Encontrado Then EPCDictionary.Rows.Add(Etiqueta.TID, Etiqueta.EPC)
                End If
            Next
        End If
    End Sub


    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click

        ''CAMBIAR FECHA DE CONTABILIZACION
        Dim TienePermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarFechaContabilizacion")
        ' Users holding FRONT_CambiarFechaContabilizacion skip authorization and are recorded in
        ' NombreAutorizado themselves; others need Frm_Autorizacion to leave Autorizado True.
        If Not TienePermiso Then
            Autorizado = False
            If Not Frm_Autorizacion.Created Then
                ''Inicializo ventana de login
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA DE CONTABILIZACION"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "FECHA CONTABILIZACION"
                Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR FECHA DE CONTABILIZACION"
                Frm_Autorizacion.TopMost = True
            End If
            If Autorizado = False Then Exit Sub

        Else
            NombreAutorizado = Usuario
        End If

        If Not Frm_FechaContabilizacion.Created Then
            Frm_FechaContabilizacion.StartPosition = FormStartPosition.CenterScreen
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "FACTURA"

            Frm_FechaContabilizacion.BringToFront()
            ' With ContabilizacionFechasAnteriores on, the picker starts at the FechaFactura of
            ' the first HDR row when the invoice has a header, otherwise at today. With it off, it
            ' always starts at today.
            If ContabilizacionFechasAnteriores Then
                If DatosFactura.Tables("HDR").Rows.Count > 0 Then
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Value = CDate(DatosFactura.Tables("HDR").Rows(0)("FechaFactura"))
                Else
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Value = Date.Today

                End If
            Else
                Frm_FechaContabilizacion.DT_FechaContailizacion.Value = Date.Today
            End If


            ' Focus goes to the USD rate box before ShowDialog so the user can type the rate at
            ' once.
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()

            Frm_FechaContabilizacion.ShowDialog()

        Else
            ' When the form already exists it is only brought forward and refocused, without
            ' resetting its date.
            Frm_FechaContabilizacion.BringToFront()
            Frm_FechaContabilizacion.TopMost = True
            Frm_FechaContabilizacion.Caso = "FACTURA"
            Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
            Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Chooses a seasonal logo from the current month and day. It falls back to the image already
    ''' in PictureBox1 when no season applies, the file is missing or loading fails.
    ''' </summary>
    Public Sub CargarLogoPrincipal()
        ' Cargar logo del programa
        Dim fechaInicio As New Date(2024, 11, 23)
        Dim fechaActual As Date = Date.Now
        Dim rutaLogo As String = ""

        ' Guardar referencia al logo original antes de cambiarlo
        Dim logoOriginal = PictureBox1.Image

        ' Verificar si es Navidad (diciembre)
        If fechaActual.Month = 12 Then
            ' Feliz Navidad es del 1 al 31 de diciembre
            If fechaActual.Day = 27 Then
                ' Day 27 is checked before the general December range, so on December 27 the
                ' anniversary logo wins over the Christmas one.
                rutaLogo = PathLogos + "AniversarioPrincipal.png"
            ElseIf fechaActual.Day >= 1 AndAlso fechaActual.Day <= 31 Then
                rutaLogo = PathLogos + "NavidadPrincipal.png"
            End If
        ElseIf fechaActual.Month = 2 Then
            ' Comprobar si es Carnaval (Febrero)
            If fechaActual.Day >= 17 AndAlso fechaActual.Day <= 28 Then
                ' February splits into days 10 to 16 and days 17 to 28; days 1 to 9 and February
                ' 29 keep the current logo.
                rutaLogo = PathLogos + "CarnavalPrincipal.png"
            ElseIf fechaActual.Day >= 10 AndAlso fechaActual.Day <= 16 Then
                rutaLogo = PathLogos + "SanValenPrincipal.png"
            End If
        ElseIf fechaActual.Month = 1 Then
            ' Comprobar si es Feliz Año (primer mes del año)
            If fechaActual.Day >= 1 AndAlso fechaActual.Day <= 15 Then
                rutaLogo = PathLogos + "FelizAPrincipal.png"
            End If
        ElseIf fechaActual.Month = 10 Then
            ' Comprobar si es Halloween (finales de octubre)
            If fechaActual.Day >= 25 AndAlso fechaActual.Day <= 31 Then
                rutaLogo = PathLogos + "HalloPrincipal.png"
            End If
        Else
        End If

        ' Intentar cargar la imagen, con manejo de errores
        Try
            If Not String.IsNullOrEmpty(rutaLogo) AndAlso IO.File.Exists(rutaLogo) Then
                PictureBox1.Image = Image.FromFile(rutaLogo)
            Else
                ' Mantener el logo original si no se encontró el archivo
                PictureBox1.Image = logoOriginal
            End If
        Catch ex As Exception
            ' En caso de error, restaurar el logo original
            PictureBox1.Image = logoOriginal
        End Try
    End Sub


#End Region
    ''' <summary>
    ''' Disables customer, barcode and product entry plus the menu buttons. It also turns off
    ''' KeyPreview, so the form no longer receives keystrokes before its controls.
    ''' </summary>
    Public Sub DesactivarZ()
        Cmb_Prefijo.Enabled = False
        txt_cedula.Enabled = False
        txt_barra.Enabled = False
        Btn_Buscarproducto.Enabled = False
        Btn_RFID.Enabled = False
        btn_procesar.Enabled = False
        btn_opciones.Enabled = False
        btn_VentaenEspera.Enabled = False
        btn_cancelar.Enabled = False
        btn_recuperar.Enabled = False
        btn_borrar.Enabled = False
        btn_consultar.Enabled = False
        btn_bloquear.Enabled = False
        Me.KeyPreview = False
    End Sub
    Public Sub AplicarDecuentoEspecial()
        If DatosFactura.Tables.Count > 0 Then
            If DatosFactura.Tables("LINE").Rows.Count > 0 Then
                ' If every LINE row is already flagged, the user is told and the method exits
                ' before SumaFactura. Otherwise only unflagged rows are changed, so repeat calls
                ' never strip tax twice.
                Dim Cant As Integer = (From c In DatosFactura.Tables("LINE") Where c.Field(Of Boolean)("AplicoDescuentoEspecial") = True).Count
                If Cant = DatosFactura.Tables("LINE").Rows.Count Then
                    FrmMensaje_SoloAceptar.Show("Ya aplicó descuento especial", "Información de sistema")
                    Exit Sub
                End If
                Dim DerowsD() As DataRow = DatosFactura.Tables("LINE").Select(String.Format("AplicoDescuentoEspecial={0}", False))
                If DerowsD.Length > 0 Then
                    ''Coloco el producto con descuento
                    For Each dr As DataRow In DerowsD
                        ' Dividing by 1 plus the tax rate removes tax already included in the
                        ' price: with Precio 116 and PorcImpuesto 16, 116 / 1.16 gives 100,
                        ' rounded to two decimals. The USD price gets the same treatment.
                        dr("Precio") = dr("Precio") / ((dr("PorcImpuesto") / 100) + 1)
                        dr("Precio") = FormatNumber(dr("Precio"), 2)

                        dr("PrecioUSD") = dr("PrecioUSD") / ((dr("PorcImpuesto") / 100) + 1)
                        dr("PrecioUSD") = FormatNumber(dr("PrecioUSD"), 2)

                        ' Line totals are rebuilt from the new price: 100 with Cantidad 2 gives
                        ' TotalLinea 200, and with MontoDescuento 0 the tax becomes 200 × 0.16 =
                        ' 32.
                        dr("TotalLinea") = dr("Precio") * dr("Cantidad")
                        dr("TotalLinea") = FormatNumber(dr("TotalLinea"), 2)

                        dr("TotalLineaUSD") = dr("PrecioUSD") * dr("Cantidad")
                        dr("TotalLineaUSD") = FormatNumber(dr("TotalLineaUSD"), 2)

                        dr("MontoImpuesto") = ((dr("TotalLinea") - dr("MontoDescuento")) * (dr("PorcImpuesto") / 100))
                        dr("IVAUSD") = ((dr("TotalLineaUSD") - dr("DescuentoUSD")) * (dr("PorcImpuesto") / 100))
                        ' The flag marks the row so later calls leave it alone.
                        dr("AplicoDescuentoEspecial") = True
                    Next

                End If
            End If
        End If
        ' Totals are recomputed from the updated rows; this also runs when DatosFactura has no
        ' tables or no lines.
        SumaFactura()
    End Sub


End Class
