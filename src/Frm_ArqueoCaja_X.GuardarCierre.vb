' Saves an X cash count to the server and runs the steps that follow it on this count form.
' LlenarData builds DataArqueo from the table layout the server returns. CerrarX sends DataArqueo
' to the service, writes an audit entry, advances the X-cut correlative, opens the cash drawer
' through the configured printer model, then loads the X report and sets the enabled state of
' buttons on Frm_Main and Frm_Opciones. PreguntarCorteZ offers the day close, asking for
' supervisor authorization when the user lacks the permission. LlenarData has to run before
' CerrarX so that DataArqueo exists.
Imports System.threading
Partial Public Class Frm_ArqueoCaja_X
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False only when the save or the correlative update reports an error, or when the
    ''' first Try block throws. Drawer and report problems are shown or swallowed, and the method
    ''' still returns True.
    ''' </summary>
    Private Function CerrarX() As Boolean
        Try
            Dim cls As String = Ws.NORVALORCierreDeCaja_X(DataArqueo)
            ' The service returns "0" on success. Any other string is treated as the error text
            ' and shown to the user.
            If cls = "0" Then
            Else
                FrmMensaje_SoloAceptar.Show(String.Format("Error arqueando caja, por favor verifique:{0}Error: {1}", vbCrLf, cls), msg_app_error)
                Frm_Main.DesLogearUser = False
                Return False
            End If

            ' The label number is read here and passed to UpdateCorrelativoCorteX and
            ' GetCierre_X_Reporte, so the stored cut number and the report query use the same
            ' value.
            NroCierreX = Lbl_NumCierre.Text
            CreateAuditoria(Usuario, "Arqueo de caja", String.Format("Guardo Arqueo X de Caja: {0}, con codigo: {1}", ConfigCaja.NomCaja, CodApertura), Date.Now, "Cierre de caja X", NombreAutorizado)
            Dim Val As String = Ws.UpdateCorrelativoCorteX(Lbl_NumCierre.Text, ConfigCaja.CodCaja)
            ' The flag is set to True before Val is checked and reset to False on the error path.
            ' It therefore stays True only when both service calls returned "0".
            Frm_Main.DesLogearUser = True
            If Val = "0" Then
            Else
                FrmMensaje_SoloAceptar.Show(String.Format("Error arqueando caja, por favor verifique:{0}Error: {1}", vbCrLf, Val), msg_app_error)
                Frm_Main.DesLogearUser = False
                Return False
            End If
        Catch ex As Exception
            Frm_Main.DesLogearUser = False
            Return False
        End Try
        ' Errors raised while closing the splash are ignored, so they cannot stop the success
        ' message or the drawer step.
        Try : CerrarSplashRobusto() : Catch : End Try
        FrmMensaje_SoloAceptar.Show("Cierre X de caja ejecutado satisfactoriamente", "Información del Sistema")
        Show_Progress(msg_processing, 30)
        ' Any exception from the printer drivers is swallowed, so a driver failure cannot block
        ' the report step below.
        Try
            ' Both sides are uppercased, so the configured model name matches regardless of case.
            ' TORBEVO, Ticket, PrinterX and any unlisted model open no drawer.
            Select Case UCase(ConfigCaja.ModeloImpresora)
                Case UCase("Desarrollos PNP")
                    ' PNP sequence: open the port, open the drawer, then close the port. The port
                    ' is closed whether or not a drawer was detected.
                    If ImpresionPNP.AbrirpuertoPNP(ConfigCaja.PuertoImpresora) Then
                        If ImpresionPNP.AbrirGavetaPNP() Then
                            ImpresionPNP.CerrarpuertoPNP()
                        Else
                            FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                            ImpresionPNP.CerrarpuertoPNP()
                        End If
                    Else
                        Try : CerrarSplashRobusto() : Catch : End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    End If
                Case UCase("Factory HKA")
                    ' Any port left open is closed first, and errors from that close are ignored,
                    ' so the open call that follows starts clean.
                    Try
                        ImpresionHKA.CerrarPuertoFHKA()
                    Catch ex As Exception
                    End Try
                    If ImpresionHKA.AbrirPuertoFHKA(ConfigCaja.PuertoImpresora) Then
                        ' status and reducZ start at 0. They are passed to ValidarStatus and then
                        ' to ErrorPrinter, which builds the message text when validation fails.
                        Dim status As Integer = 0
                        Dim reducZ As Integer = 0
                        Dim rst As String = ""
                        If Not ImpresionHKA.ValidarStatus(status, reducZ) Then
                            rst = ImpresionHKA.ErrorPrinter(status, reducZ)
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & rst, "Información del sistema")
                            ImpresionHKA.CerrarPuertoFHKA()
                        Else
                            ' The drawer is only opened after the printer status check passes.
                            If ImpresionHKA.AbrirGavetaFHKA(ConfigCaja.PuertoImpresora) Then
                                ImpresionHKA.CerrarPuertoFHKA()
                            Else
                                FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                            End If
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    End If
                Case UCase("VMAX")
                    Try
                        ImpresionVMAX.CerrarpuertoVMAX()
                    Catch ex As Exception

                    End Try
                    ' The VMAX calls signal success with 0, unlike the Boolean results of the PNP,
                    ' HKA and BemaTech calls.
                    If ImpresionVMAX.AbrirpuertoVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                        Dim rst As String = ""
                        Dim rs As Integer = 0
                        rs = ImpresionVMAX.ValidarStatus()
                        ' A nonzero status code is turned into readable text by ValoresEstados
                        ' before it is shown.
                        If Not rs = 0 Then
                            rst = ImpresionVMAX.ValoresEstados(rs)
                            Try : CerrarSplashRobusto() : Catch : End Try
                            FrmMensaje_SoloAceptar.Show("Error en Impresora Fiscal:" & vbCrLf & rst, "Información del sistema")
                            ImpresionVMAX.CerrarpuertoVMAX()
                        Else
                            If ImpresionVMAX.AbrirGavetaVMAX(ConfigCaja.PuertoImpresora) = 0 Then
                                ImpresionVMAX.CerrarpuertoVMAX()
                            Else
                                FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                            End If
                        End If
                    Else
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    End If
                ' Empty case, so no drawer action is taken for this model.
                Case UCase("TORBEVO")
                Case UCase("BemaTech")
                    Try
                        ' Same pattern as HKA: any previous port is closed and errors are ignored
                        ' before the port is opened again.
                        ImpresionBemaTech.CerrarPuertoBemaTech()
                    Catch ex As Exception
                    End Try
                    If ImpresionBemaTech.AbrirPuertoBemaTech(ConfigCaja.PuertoImpresora) Then
                        If ImpresionBemaTech.AbrirGavetaBemaTech() Then
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        Else
                            FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                            ImpresionBemaTech.CerrarPuertoBemaTech()
                        End If
                    Else
                        Try : CerrarSplashRobusto() : Catch : End Try
                        FrmMensaje_SoloAceptar.Show("Error abriendo puerto: " & ConfigCaja.PuertoImpresora & " por favor verifique", msg_app_error)
                    End If
                Case UCase("AEG")
                    ' AEG opens the drawer directly, with no port open or close around the call.
                    If Not ImpresionAEG.AbrirGavetaAEG() Then
                        FrmMensaje_SoloAceptar.Show("No se detecto ninguna gaveta conectada, por favor verifique", "Información del Sistema")
                    End If
                Case UCase("Ticket")
                Case UCase("PrinterX")
            End Select
        Catch ex As Exception
        End Try
        Try
            ' Data_Reporte is cleared first, so if GetCierre_X_Reporte throws it stays Nothing
            ' instead of keeping an earlier report's data.
            Data_Reporte = Nothing
            Reporte = "CIERRE_X"
            Dim DData As New DataSet
            DData = Ws.GetCierre_X_Reporte(Lbl_NumCierre.Text, CodApertura, ConfigCaja.CodCaja, CodigoVendedorPOS)
            ' Copy stores a separate DataSet in Data_Reporte rather than the instance the service
            ' call returned.
            Data_Reporte = DData.Copy()
            ' Both branches show the report form and then apply the same control states. Sale
            ' entry and most option buttons are disabled, while btn_opciones, btn_abrir,
            ' btn_cortez and btn_cancelar stay enabled.
            Dim Frm As New ReportsLaunch() : If Frm.Created = False Then
                Frm.Show()
                Me.Btn_cierreX.Enabled = False
                Frm_Main.btn_consultar.Enabled = False
                Frm_Main.btn_borrar.Enabled = False
                Frm_Main.btn_cancelar.Enabled = False
                Frm_Main.btn_VentaenEspera.Enabled = False
                Frm_Main.btn_recuperar.Enabled = False
                Frm_Main.btn_procesar.Enabled = False
                ' btn_opciones stays enabled so that the options form is still reachable after the
                ' X count.
                Frm_Main.btn_opciones.Enabled = True
                Frm_Main.btn_bloquear.Enabled = False
                Frm_Main.txt_cedula.Enabled = False
                Frm_Main.Btn_Buscarproducto.Enabled = False
                Frm_Main.txt_barra.Enabled = False
                Frm_Opciones.btn_abrir.Enabled = True
                Frm_Opciones.btn_cortez.Enabled = True
                Frm_Opciones.btn_cancelar.Enabled = True
                Frm_Opciones.btn_descuento.Enabled = False
                Frm_Opciones.btn_retencion.Enabled = False
                Frm_Opciones.btn_contingencia.Enabled = False
                Frm_Opciones.btn_ArqueoX.Enabled = False
                Frm_Opciones.btn_ncredito.Enabled = False
                Frm_Opciones.Btn_Egreso.Enabled = False
            Else
                Frm.Close()
                Frm.Show()
                Me.Btn_cierreX.Enabled = False
                Frm_Main.btn_consultar.Enabled = False
                Frm_Main.btn_borrar.Enabled = False
                Frm_Main.btn_cancelar.Enabled = False
                Frm_Main.btn_VentaenEspera.Enabled = False
                Frm_Main.btn_recuperar.Enabled = False
                Frm_Main.btn_procesar.Enabled = False
                Frm_Main.btn_opciones.Enabled = True
                Frm_Main.btn_bloquear.Enabled = False
                Frm_Main.txt_cedula.Enabled = False
                Frm_Main.Btn_Buscarproducto.Enabled = False
                Frm_Main.txt_barra.Enabled = False
                Frm_Opciones.btn_abrir.Enabled = True
                Frm_Opciones.btn_cortez.Enabled = True
                Frm_Opciones.btn_cancelar.Enabled = True
                Frm_Opciones.btn_descuento.Enabled = False
                Frm_Opciones.btn_retencion.Enabled = False
                Frm_Opciones.btn_contingencia.Enabled = False
                Frm_Opciones.btn_ArqueoX.Enabled = False
                Frm_Opciones.btn_ncredito.Enabled = False
                Frm_Opciones.Btn_Egreso.Enabled = False
            End If
        Catch ex As Exception
        End Try
        ' Reached on every successful save, whether or not the drawer or report steps worked.
        Frm_OpcionesSupervisor.Close()
        Return True
    End Function

    ''' <summary>
    ''' Loops through the requestagain label until the user either cancels the question or gets
    ''' authorization.
    ''' </summary>
    Private Sub PreguntarCorteZ()
requestagain:
        ' A return value of 1 means the user pressed Aceptar. Any other value closes this form
        ' with no further action.
        If FrmMensaje_AceptarCancelar.Show("¿Desea realizar el cierre de la caja?", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
            ' When the user holds FRONT_CerrarCaja, no authorization form is shown and the user's
            ' own name is recorded as the authorizer.
            Dim hastrat As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CerrarCaja")
            If hastrat = False Then
                ' ShowDialog blocks until the authorization form closes, so Autorizado is read
                ' afterwards. In the Else branch the form already exists and is only brought
                ' forward without blocking, so Autorizado is read at once.
                If Not Frm_Autorizacion.Created Then
                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_Autorizacion.Caso = "CORTE Z"
                    Frm_Autorizacion.lbl_Permiso.Text = "EJECUTAR CORTE Z"
                    Frm_Autorizacion.ShowDialog()
                    Frm_Autorizacion.TopMost = True
                Else
                    Frm_Autorizacion.Caso = "CORTE Z"
                    Frm_Autorizacion.lbl_Permiso.Text = "EJECUTAR CORTE Z"
                    Frm_Autorizacion.BringToFront()
                    Frm_Autorizacion.TopMost = True
                End If
                ' A failed authorization asks the close question again. Cancelling that question
                ' is the only way out without authorization.
                If Not Autorizado Then
                    GoTo requestagain
                End If
            Else
                NombreAutorizado = Usuario
            End If
            ' Autorizado is reset before the close form opens, so the next permission check needs
            ' a new authorization.
            Autorizado = False
            Arqueo_o_Cierre = 1
            ' This form is hidden while the close form is open and closed after it (under Mono a dialog
            ' opened after its opener closed returns at once).
            Me.Hide()
            ' The flag is set before ShowDialog so that it is already in place when Frm_ArqueoCaja
            ' loads.
            Frm_ArqueoCaja.CerrarDiaAnterior = True
            Frm_ArqueoCaja.ShowDialog()
            Me.Close()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the comments box is marked as handled, so the key goes no further through this
    ''' form's key handling.
    ''' </summary>
    Private Sub Txt_Comentarios_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Txt_Comentarios.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs once per Timer2.Start: it focuses and selects the first cash field, then stops the
    ''' timer.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Txt_Efectivo1.Focus()
        Txt_Efectivo1.SelectAll()
        Timer2.Stop()
    End Sub

    ''' <summary>
    ''' Builds the currency list as an in-memory table. Cod and Value hold the same code, so
    ''' SelectedValue equals the displayed text. COP is listed only when VisibleCOP is set.
    ''' </summary>
    Private Sub LlenarComboMoneda()
        Dim DtMoneda As DataSet = New DataSet
        DtMoneda.Tables.Add("Table")
        DtMoneda.Tables(0).Columns.Add("Cod", GetType(String))
        DtMoneda.Tables(0).Columns.Add("Value", GetType(String))
        DtMoneda.Tables(0).Rows.Add(New Object() {"Bs", "Bs"})
        DtMoneda.Tables(0).Rows.Add(New Object() {"USD", "USD"})
        DtMoneda.Tables(0).Rows.Add(New Object() {"EUR", "EUR"})
        If ConfigPOS.Interfaces.VisibleCOP Then
            DtMoneda.Tables(0).Rows.Add(New Object() {"COP", "COP"})
        End If

        Me.cmb_Moneda.DataSource = DtMoneda.Tables(0)
        ' ColumnName returns "Cod" and "Value" here, so the display and value members bind to
        ' those two columns.
        Me.cmb_Moneda.DisplayMember = Trim(DtMoneda.Tables(0).Columns("Cod").ColumnName.ToString)
        Me.cmb_Moneda.ValueMember = Trim(DtMoneda.Tables(0).Columns("Value").ColumnName.ToString)
        ' Index 0 is the first row added, "Bs", so Bs is the default selection.
        cmb_Moneda.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Stores control names in uppercase in two lists. Any lookup against these lists must compare
    ''' with uppercased names.
    ''' </summary>
    Private Sub CargarLitasObtjetosEspeciales()
        ' 37 informative fields: Txt_Retenciones on its own, then twelve groups that each have a
        ' base field and variants suffixed 1 and 2.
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

        ' 14 fields whose theoretical amounts are counted during the cash count.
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

    ''' <summary>
    ''' Gets the empty table layout from the service, using the argument "X0X0X0". Then it fills the
    ''' CIERRE and DENOMINACIONES tables that CerrarX sends.
    ''' </summary>
    Private Sub LlenarData()
        DataArqueo = Ws.GetStructuraTablasCierre("X0X0X0")


        ' Adds four CIERRE rows in a fixed order. Row 0 uses rate 1 and Date.Now, rows 1 and 2 use
        ' the USD and EUR rates and Date.Today, and row 3 is populated from row 1 with the pesos
        ' rate.
        Dim DrCierre As DataRow = DataArqueo.Tables("CIERRE").NewRow()
        PopulateCierreRow(DrCierre, 1D, Date.Now)
        DataArqueo.Tables("CIERRE").Rows.Add(DrCierre)

        Dim DrCierre1 As DataRow = DataArqueo.Tables("CIERRE").NewRow()
        PopulateCierreRow(DrCierre1, ConfigPOS.TasaCambio.TasaUsd, Date.Today)
        DataArqueo.Tables("CIERRE").Rows.Add(DrCierre1)

        Dim DrCierre2 As DataRow = DataArqueo.Tables("CIERRE").NewRow()
        PopulateCierreRow(DrCierre2, ConfigPOS.TasaCambio.TasaEuro, Date.Today)
        DataArqueo.Tables("CIERRE").Rows.Add(DrCierre2)

        Dim DrCierre3 As DataRow = DataArqueo.Tables("CIERRE").NewRow()
        ' DrCierre1 must already be populated when this call reads from it, which the order of the
        ' calls above guarantees.
        PopulateCierreRowFromDataRow(DrCierre3, DrCierre1, ConfigPOS.TasaCambio.TasaPesos, Date.Today)
        DataArqueo.Tables("CIERRE").Rows.Add(DrCierre3)

        ' DENOMINACIONES is optional in the returned layout. When it exists, every row is stamped
        ' with this till's identifiers, and both NroCierre and CodApertura receive CodApertura.
        If DataArqueo.Tables.Contains("DENOMINACIONES") Then
            For Each item As DataRow In DataArqueo.Tables("DENOMINACIONES").Rows
                item("NroCierre") = CodApertura
                item("NroTurno") = NroTurno
                item("FechaCierre") = Date.Today
                item("CodCaja") = ConfigCaja.CodCaja
                item("CodApertura") = CodApertura
            Next
        End If

    End Sub


End Class
