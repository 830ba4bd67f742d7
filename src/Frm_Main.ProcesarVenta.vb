' Handles the process button of the main sales form: it runs a chain of checks on the current
' invoice and, only when they pass, fills the printer-comment row and opens the payment form
' modally. A failing check shows a message and leaves early; otherwise control falls through to
' the next check. KeyPreview is switched off on entry and switched back on at each exit. State is
' shared through form fields and Globales: DatosFactura holds the HDR and LINE tables,
' DatosDocRecuperado marks a document recovered from a delivery note (TipoDoc "NE"), and the
' dialogs set flags such as AutorizaCantMax, Autorizado and ContinuarEmisionContFechasAnt, which
' are read once each dialog returns.
Imports System.Data.SqlClient
Imports System.Math
Imports Newtonsoft.Json
Imports TfhkaNet.IF.VE
Imports Newtonsoft.Json.Linq
Imports INTERCONECTADOSAPI.Interconectados
Imports System.XML.XPath
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlTypes
Imports System.Dynamic
Imports EVSAZA.SucursalB1
Imports EVSAZA.DTEManager

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for the whole invoice-processing flow; nothing is saved here, since the payment
    ''' form opened at the end takes over once every check has passed.
    ''' </summary>
    Private Sub Btn_procesar_Click(sender As Object, e As EventArgs) Handles btn_procesar.Click
        Try
            ' Form-level key handling stays off while the document is being validated and paid, so
            ' shortcut keys cannot start another action midway; every early exit below must
            ' restore it to True.
            Me.KeyPreview = False

            ' An empty grid simply does nothing, with no message shown.
            If grd_articulos.Rows.Count = 0 Then
                Me.KeyPreview = True
                Exit Sub
            End If

            ' The model name is compared with UCase on both sides, so any casing of "FormaLibre"
            ' matches. A delivery-note sale (Chk_NotaEntrega checked) is exempt, and the limit is
            ' exceeded only when the grid has more rows than CantidadArticulosFormaLibre. For
            ' example, with a limit of 15, sixteen rows block the sale and fifteen pass.
            If UCase(ConfigCaja.ModeloImpresora) = UCase("FormaLibre") And Chk_NotaEntrega.Checked = False And grd_articulos.Rows.Count > ConfigPOS.CantidadArticulosFormaLibre Then
                FrmMensaje_SoloAceptar.Show("La cantidad de artículos supera el limite permitido para el modelo de impresora actual", "Información del Sistema")
                Me.KeyPreview = True
                Exit Sub
            End If

            If txt_cedula.Text = "" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el Cliente", "Información del Sistema")
                Me.KeyPreview = True
                Exit Sub
            End If

            ' The vendor box counts as unselected both when it shows this placeholder text and
            ' when it is empty; the next check covers the empty case.
            If ConfigCaja.SolicitarVendedor = True And Txt_Vendedor.Text = "-Ningún empleado del departamento de ventas-" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                Txt_Vendedor.Focus()
                Me.KeyPreview = True
                Exit Sub
            End If

            If ConfigCaja.SolicitarVendedor = True And Txt_Vendedor.Text = "" Then
                FrmMensaje_SoloAceptar.Show("El documento esta incompleto, debe seleccionar el vendedor", "Información del Sistema")
                Txt_Vendedor.Focus()
                Me.KeyPreview = True
                Exit Sub
            End If

            If ConfigPOS.EmailObligatorio = True Then
                ' Trim runs before Len, so an address made only of spaces is treated as missing.
                If Len(Trim(Txt_correo.Text)) = 0 Then
                    FrmMensaje_SoloAceptar.Show("El cliente no posee un correo electronico registrado", "Información del Sistema")
                    Txt_correo.Focus()
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If

            ' When retention is added in the payment and the client is an IVA retention agent
            ' (compared case-insensitively with "SI"), the client's bank account must be present,
            ' pass the length test and begin with a known bank code.
            If ConfigPOS.SumaRetencionEnPago = True Then
                If UCase(Me.AgenteRetencionIVA) = "SI" Then
                    Dim CuentaBanco As String = ""
                    ' The account is read from the first row of DatosCliente; a DBNull value is
                    ' turned into an empty string so the length checks below treat it as missing.
                    If IsDBNull(DatosCliente.Tables(0).Rows(0).Item("CuentaBanco")) Then
                        CuentaBanco = ""
                    Else
                        CuentaBanco = DatosCliente.Tables(0).Rows(0).Item("CuentaBanco")
                    End If

                    If Len(CuentaBanco) = 0 Then
                        FrmMensaje_SoloAceptar.Show("El cliente no a indicado el Nro. de Cuenta", "Información del Sistema")
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                    ' The account length is compared against VK_CAPSLOCK as it stands, and only
                    ' accounts at least that long go on to the bank lookup.
                    If Len(CuentaBanco) < VK_CAPSLOCK Then
                        FrmMensaje_SoloAceptar.Show("El Nro. de Cuenta suministrado debe tener 20 digitos", "Información del Sistema")
                        Me.KeyPreview = True
                        Exit Sub
                    Else
                        Dim GDatos As New DataSet
                        GDatos = Ws.GetBancoAll
                        ' A missing result or one without tables blocks the sale and asks the user
                        ' to retry, rather than skipping the bank check.
                        If GDatos IsNot Nothing AndAlso GDatos.Tables.Count > 0 Then
                            ' Any bank row whose CodigoBanco equals the first four characters
                            ' accepts the account. For example, an account beginning 0102 passes
                            ' only if some row has CodigoBanco "0102".
                            If GDatos.Tables(0).AsEnumerable().Any(Function(row) CuentaBanco.Substring(0, 4) = row.Field(Of String)("CodigoBanco")) = False Then
                                FrmMensaje_SoloAceptar.Show("Los primeros 4 digitos del Nro. de Cuenta no corresponden a ningún banco", "Información del Sistema")
                                Me.KeyPreview = True
                                Exit Sub
                            End If
                        Else
                            FrmMensaje_SoloAceptar.Show("No se pudo validar el Nro. de Cuenta, intente nuevamente", "Información del Sistema")
                            Me.KeyPreview = True
                            Exit Sub
                        End If

                    End If
                End If
            End If


        Catch ex As Exception
            ' Any exception in the checks above ends up here. After the generic message, focus
            ' goes to the client field if it is empty, otherwise to the barcode field if the grid
            ' is empty.
            FrmMensaje_SoloAceptar.Show("El documento esta incompleto, la factura de venta no puede ser procesada", "Información del Sistema")
            If txt_cedula.Text = "" Then
                txt_cedula.Focus()
            Else
                If grd_articulos.Rows.Count = 0 Then
                    txt_barra.Focus()
                End If
            End If
            Me.KeyPreview = True
            Exit Sub
        End Try

        '--------REALIZA LA SUMARIZACION DE LAS FACTURAS---------
        SumaFactura()


        '----------------------------------------------------------------------------------------------------------------------------------------------
        '----GUARDA UNA VERSION ANTERIOR DEL PROCESO------------------------------------------------------------------------------------------
        '----SE HACE ESTO PARA SABER CUANTOS ARTICULOS SI REBAJAN EN EL FRONT EN PROCESAR DOCUMENTO-------------------------------------
        '----LOS ARTICULOS QUE SON OFERTAS ----------------------------------------------------------------------------------------------------
        Globales.ValidaExistencia = DatosFactura.Copy
        '----------------------------------------------------------------------------------------------------------------------------------------------

        'verifica si la factura contiene donativo
        Try
            ' The donation offer is made only when at least one campaign is active and no invoice
            ' line is already flagged Donativo, so a sale that already carries a donation is not
            ' asked again.
            Dim dt As DataSet = Ws.GetCampaniasDonacionesActivasSelectAll()

            If (dt.Tables.Count > 0 AndAlso dt.Tables(0).Rows.Count > 0 AndAlso DatosFactura.Tables("LINE").AsEnumerable().Where(Function(b) b.Field(Of Boolean)("Donativo")).Count = 0) Then
                If (FrmMensaje_AceptarCancelar.Show("¿Desea realizar un donativo?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK) Then
                    ' A donation form that already exists is only brought to the front, so two
                    ' copies are never opened; an exception anywhere in this block is ignored and
                    ' the sale goes on.
                    If Not Frm_Donaciones.Created Then
                        Frm_Donaciones.StartPosition = FormStartPosition.CenterScreen
                        Frm_Donaciones.TopMost = True
                        Frm_Donaciones.Show("1")
                    Else
                        Frm_Donaciones.BringToFront()
                        Frm_Donaciones.TopMost = True
                    End If
                End If
            End If
        Catch ex As Exception

        End Try


        ' A document recovered from a delivery note ("NE") takes a shorter path. It can be asked
        ' for an accounting date, and then it jumps to the credit check, skipping the amount,
        ' serial, controlled-article, delivery, channel, shipping, quantity, stock, lot and
        ' location checks.
        If Globales.DatosDocRecuperado.Rows.Count > 0 AndAlso Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
            If BloquearEmisionPorNotaEntregaPeriodosAnt Then
                ' The flag is cleared before the dialog opens. Only a dialog that sets it to True
                ' lets emission continue, and it is cleared again afterwards so the next sale
                ' starts blocked.
                ContinuarEmisionContFechasAnt = False

                Dim FechaHoy As New Date
                FechaHoy = Nothing

                ' The proposed accounting date is the last day of the invoice's month. For
                ' example, an invoice dated the 10th of a 30-day month gives the 30th of that
                ' month; the date picker is then disabled, so only the USD rate can be edited.
                FechaHoy = DatosFactura.Tables("HDR").Rows(0).Item("FechaFactura")
                Dim DiasMes = DateTime.DaysInMonth(FechaHoy.Year, FechaHoy.Month)
                Dim d As New DateTime
                d = New DateTime(FechaHoy.Year, FechaHoy.Month, DiasMes)
                If Not Frm_FechaContabilizacion.Created Then
                    Frm_FechaContabilizacion.StartPosition = FormStartPosition.CenterScreen
                    Frm_FechaContabilizacion.TopMost = True
                    Frm_FechaContabilizacion.Caso = "FACTURA"
                    Frm_FechaContabilizacion.BringToFront()
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Value = d
                    Frm_FechaContabilizacion.DT_FechaContailizacion.Enabled = False
                    Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
                    Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
                    Frm_FechaContabilizacion.ShowDialog()
                Else
                    Frm_FechaContabilizacion.BringToFront()
                    Frm_FechaContabilizacion.TopMost = True
                    Frm_FechaContabilizacion.Caso = "FACTURA"
                    Frm_FechaContabilizacion.Txt_TasaUSD.SelectAll()
                    Frm_FechaContabilizacion.Txt_TasaUSD.Focus()
                End If
                If ContinuarEmisionContFechasAnt = False Then
                    Exit Sub
                Else
                    ContinuarEmisionContFechasAnt = False
                End If
            End If
            GoTo ValidaCrecimientoIngresos
        End If

        ' Volume check against the current Z period. Manual invoices leave it through Exit Try,
        ' and any exception here is ignored.
        Try
            '---Verifica los limites de monto emitidos
            If Chk_FactManual.Visible = True And Chk_FactManual.Checked = True Then
                Exit Try
            End If

            ' The service is queried with the cash register's fiscal ticket. The loop overwrites
            ' TotalZ on each pass, so it ends holding the last row's Column1, and this invoice's
            ' total plus retention (currency symbols removed) is added to it.
            Dim DV = Ws.GetTotalVentaPorZ(Globales.ConfigCaja.TicketFiscal)
            If DV.Tables("Table").Rows.Count > 0 Then
                Dim TotalZ As Decimal
                For x = 0 To DV.Tables(0).Rows.Count - 1
                    TotalZ = DV.Tables(0).Rows(x)("Column1")
                Next
                Dim TotalFact As Decimal = CDec(RemCurSymbol(txt_retencion.Text)) + CDec(RemCurSymbol(txt_total.Text))

                Dim Total As Decimal = TotalZ + TotalFact

                If Total > 1000000000 Then
                End If
            End If

        Catch

        End Try

        Try
            ' When serialized articles are not grouped, their individual serial records are added
            ' before the serial check below. Both steps share this Try, so an exception in either
            ' stops the sale and shows the exception text.
            If ConfigPOS.AgruparArtSerializados = False Then
                AgregarRegistrosSerialesNoAgrupados()
            End If

            '----------------------------------------------------------------------------------------(29/03/2025)--------------------------
            ' Si no es MIXTO se validaran los Serilaes/IMEI de todos los articulos ingresados en la factura
            ' - En las facturas cargadas desde una nota de entrega no se validaran los Serilaes/IMEI
            '-----------------------------------------------------------------------------------------------------------------------------
            If ConfigPOS.ModeloSerializacion = "MIXTO" Or ConfigPOS.ModeloSerializacion = "DESPACHO" Then
                ' Aqui no se toca
            Else
                ' Serial/IMEI checks are skipped under the MIXTO and DESPACHO models. An exception
                ' inside this block stops the sale with its message.
                If ConfigPOS.VentArticSerializado = True Or ConfigPOS.VentArticIMEI = True Then
                    Dim ValidarSerialIMEI = True
                    If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                        If Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                            ValidarSerialIMEI = False
                        End If
                    End If

                    If ValidarSerialIMEI = True Then
                        If ValidarSerialesAsignados() = False Then
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
            Me.KeyPreview = True
            Exit Sub
        End Try

        Try
            Dim Mensaje As String = ""
            ' A False result from the controlled-sale check stops the sale without a message here,
            ' while an exception shows its full text; Mensaje is not read afterwards in this
            ' method.
            If ValidarArticulosDeVentaControlada(Mensaje) = False Then
                Me.KeyPreview = True
                Exit Sub
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
            Me.KeyPreview = True
            Exit Sub
        End Try

        '---------VALIDACION DE REPARTIDOR--------------------------
        If ConfigPOS.ManejaRepartidor = True Then
            ' A False result from the delivery-person check stops the sale, but an exception while
            ' checking is ignored and processing continues.
            Try
                Dim Mensaje As String = ""
                If ValidarRepartidorDeliveryAsignado(Mensaje) = False Then
                    Me.KeyPreview = True
                    Exit Sub
                End If
            Catch ex As Exception

            End Try
        End If

        If ConfigPOS.ManejaCanalesDeVenta = True Then
            ' The chosen sales channel is held in the text box's Tag. A Tag that is Nothing, empty
            ' or whitespace counts as not selected; the shipping method below uses the same rule.
            If Txt_CanalVenta.Tag Is Nothing OrElse String.IsNullOrWhiteSpace(Txt_CanalVenta.Tag.ToString) Then
                FrmMensaje_SoloAceptar.Show("No se ha seleccionado un canal de ventas", "Información del sistema")
                Me.KeyPreview = True
                Exit Sub
            End If
        End If

        If ConfigPOS.ManejaMetodosEnvio = True Then
            If Txt_MedioEnvio.Tag Is Nothing OrElse String.IsNullOrWhiteSpace(Txt_MedioEnvio.Tag.ToString) Then
                FrmMensaje_SoloAceptar.Show("No se ha seleccionado un medio de envio", "Información del sistema")
                Me.KeyPreview = True
                Exit Sub
            End If
        End If

        'VALIDACION DE CANTIDAD LIMITE DE ARTICULOS SIN AUTORIZAR
        Try
            ' Checks quantities sold without authorization. Only non-service lines whose
            ' TotalCantidadXUndMed is strictly greater than CantLimiteSinAut are listed; with a
            ' limit of 10, a line of 12 units is listed and a line of exactly 10 is not.
            If ConfigPOS.AutVentasSuperiores = True Then

                Dim tabuGrid() = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(c) c.Field(Of Boolean)("ArtServicio") = False And c.Field(Of Decimal)("TotalCantidadXUndMed") > ConfigPOS.CantLimiteSinAut).ToArray()
                If tabuGrid.Count > 0 Then
                    Dim dtLista As New DataTable
                    ' The matching rows are copied into a table named "ARTICULOS" so the list
                    ' dialog can show them; choosing Cancel there stops the sale.
                    dtLista = tabuGrid.CopyToDataTable()
                    dtLista.TableName = "ARTICULOS"
                    Dim result = FrmMensajeLista.Show($"La cantidad a facturar de los siguientes articulos sobrepasa el monto maximo ({ConfigPOS.CantLimiteSinAut}) de venta sin autorización. ¿desea continuar facturando? ", "Información del Sistema", dtLista)
                    If (result = DialogResult.OK) Then
                        ' A user with the FRONT_FacturarCantidadLimiteSinAutorizar permission
                        ' passes straight through. Anyone else must get AutorizaCantMax set by the
                        ' authorization form, otherwise the sale stops.
                        Dim AccessAut = Ws.HasAccessFRONT(Usuario, "FRONT_FacturarCantidadLimiteSinAutorizar")
                        If AccessAut = False Then
                            If Not Frm_Autorizacion.Created Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "FACTURAR CANTIDAD LIMITE"
                                Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR CANTIDAD LIMITE"
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.Caso = "FACTURAR CANTIDAD LIMITE"
                                Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR CANTIDAD LIMITE"
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.TopMost = True
                            End If

                            If Not AutorizaCantMax Then
                                Me.KeyPreview = True
                                Exit Sub
                            End If
                        Else

                        End If
                        ' The authorization is cleared after use, so every invoice over the limit
                        ' needs its own approval. An exception anywhere in this block is ignored
                        ' and the sale continues.
                        AutorizaCantMax = False
                    Else
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            ' VerificaExt and CodArtExtPocPol are handed to ValidarExistencia together with the
            ' "Procesar" mode; they are not read again in this method.
            Dim VerificaExt As Boolean = False ' Variable preparada para preguntar si se quiere comprar la ext existente
            Dim CodArtExtPocPol As String = ""
            Dim ValidarExistenciaFact = True
            If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                If Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                    ValidarExistenciaFact = False
                End If
            End If

            ' The stock check runs only when the ERP connector mode is off and the document is not
            ' a recovered delivery note; an exception stops the sale with a retry message.
            If ConfigPOS.FuncionConectorERP = False Then
                If ValidarExistenciaFact = True Then
                    If Me.ValidarExistencia("Procesar", VerificaExt, CodArtExtPocPol) = False Then
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If

            End If

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("No se pudo validar la existencia de los artículos, intente nuevamente", "Información del Sistema")
            Me.KeyPreview = True
            Exit Sub
        End Try

        ' Lot checks are skipped under FIFO or LIFO, compared case-insensitively through ToUpper.
        ' Every other inventory method validates lots unless the document is a recovered delivery
        ' note.
        If ConfigPOS.MetodoGestionInv.ToUpper = "FIFO" Or ConfigPOS.MetodoGestionInv.ToUpper = "LIFO" Then

        Else
            Try
                Dim ValidaLoteFact = True
                If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                    If Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        ValidaLoteFact = False
                    End If
                End If

                If ValidaLoteFact = True Then
                    If ValidarLotes() = False Then
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                Me.KeyPreview = True
                Exit Sub
            End Try
        End If

        ' Storage locations are checked only when the POS manages them, again skipping recovered
        ' delivery notes; an exception stops the sale and shows its text.
        If ConfigPOS.ManejaUbicaciones = True Then
            Try

                Dim ValidaUbicacionesFact = True
                If Globales.DatosDocRecuperado.Rows.Count > 0 Then
                    If Globales.DatosDocRecuperado.Rows(0)("TipoDoc") = "NE" Then
                        ValidaUbicacionesFact = False
                    End If
                End If

                If ValidaUbicacionesFact = True Then
                    If ValidarUbicaciones() = False Then
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If

            Catch ex As Exception
                FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
                Me.KeyPreview = True
                Exit Sub
            End Try
        End If

' Recovered delivery notes arrive here straight from the jump above, so the credit check and
' everything after it apply to every document.
ValidaCrecimientoIngresos:

        Try
            If Globales.ClienteVentaCredito = True Then
                ' Credit is checked when the client buys on credit and has either a credit limit
                ' or credit days set. VerificarCredito returns "0" when the client is within
                ' terms, and otherwise the text shown in the confirmation.
                If Globales.LimiteCredito <> 0 Or Globales.DiasCredito <> 0 Then
                    Dim tituloExedente = VerificarCredito(lbl_idcliente.Text, Globales.LimiteCredito, Globales.DiasCredito)
                    If tituloExedente <> "0" Then
                        If FrmMensaje_AceptarCancelar.Show(tituloExedente & ", ¿Desea continuar facturando? ", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                            ' Users holding the excess-credit permission are recorded as their own
                            ' authorizer. Anyone else needs the authorization form to set
                            ' Autorizado, which is cleared before and after so it cannot carry
                            ' over to another sale.
                            Dim AccessAut = Ws.HasAccessFRONT(Usuario, "FRONT_Autoriza_ExedenteCreditoCliente")

                            If AccessAut = False Then
                                Autorizado = False
                                If Not Frm_Autorizacion.Created Then
                                    Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                    Frm_Autorizacion.Caso = "FACTURAR EXEDENTE CREDITO"
                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR EXEDENTE DE CREDITO"
                                    Frm_Autorizacion.ShowDialog()
                                    Frm_Autorizacion.TopMost = True
                                Else
                                    Frm_Autorizacion.BringToFront()
                                    Frm_Autorizacion.Caso = "FACTURAR EXEDENTE CREDITO"
                                    Frm_Autorizacion.lbl_Permiso.Text = "FACTURAR EXEDENTE DE CREDITO"
                                    Frm_Autorizacion.TopMost = True
                                End If
                                If Autorizado = False Then
                                    Me.KeyPreview = True
                                    Exit Sub
                                End If
                                Autorizado = False
                            Else
                                NombreAutorizado = Usuario
                            End If
                            ' An audit entry is written whichever way the excess was approved,
                            ' naming the client, the cash register and NombreAutorizado; declining
                            ' the confirmation stops the sale instead.
                            CreateAuditoria(Usuario, "Factura de clientes", $"Autoriza exedente en limite de crédito en cliente:{txt_cedula.Text} en Caja: {ConfigCaja.NomCaja}", Date.Now, "Venta artículo exhibición", NombreAutorizado)
                        Else
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("No se pudo verificar el crédito del cliente, intente nuevamente", "Información del Sistema")
            Me.KeyPreview = True
            Exit Sub
        End Try


        Try

            ' The invoice is copied before any promotion changes it, so a declined promotion can
            ' be undone by restoring this copy.
            RespaldoFactura = DatosFactura.Copy

            ' VALIDA LAS PROMOCIONES SI APLICA EN LA FORMA DE PAGO
            Globales.montoAPagarPromocionUSD = 0

            Dim proEnlace = New Promociones
            ' When a payment-method promotion is found and applied, Exit Try skips the type 06
            ' promotion below, so at most one of the two is applied in this step.
            If proEnlace.BuscarPromocionFormaPagoAplicar(DatosFactura, Me, FormActivo) Then
                Exit Try
            End If

            ' Type 06 lines qualify when their TotalCantidadXUndMed reaches CantidadLlevar. For
            ' example, a line requiring 3 units qualifies at 3 or more.
            Dim PromoTipo06 = DatosFactura.Tables("LINE").Select("TienePromocion = '06' And TotalCantidadXUndMed >= CantidadLlevar")

            If PromoTipo06.Length > 0 Then
                ' After the promotion is applied the totals are summed again and the qualifying
                ' lines are reselected. Their TotalLineaUSD values are then added up; for example,
                ' lines of 5.00 and 3.50 give 8.50.
                proEnlace.AplicarPromocionTipo06(DatosFactura, PromoTipo06, Me, Me)
                SumaFactura()
                Dim MontoAplica As Decimal = 0
                Dim PromoTipo06_2 = DatosFactura.Tables("LINE").Select("TienePromocion = '06' And TotalCantidadXUndMed >= CantidadLlevar")
                MontoAplica = 0
                For Each Fila In PromoTipo06_2
                    MontoAplica = MontoAplica + Fila("TotalLineaUSD")
                Next

                If FrmMensaje_AceptarCancelar.Show($"Es posible aplicar promoción por pago USD por el monto de ${FormatNumber(MontoAplica, 2)} (Total: ${Me.Txt_TotalUSD.Text}) ¿Desea activar la promoción?", "Información del Sistema", "Aceptar", "Cancelar") = Windows.Forms.DialogResult.OK Then
                    ' Accepting stores the amount rounded to two decimals as the USD sum to be
                    ' paid under the promotion. Declining restores the backup copy, rebinds the
                    ' grid to the restored LINE table and sums again, so the screen matches the
                    ' unpromoted invoice.
                    Globales.montoAPagarPromocionUSD = FormatNumber(MontoAplica, 2)
                Else
                    DatosFactura = RespaldoFactura.Copy()
                    Me.grd_articulos.DataSource = DatosFactura.Tables("LINE")
                    SumaFactura()
                End If

            End If

        Catch ex As Exception

        End Try


        Try
            ' The delete button is locked while the payment flow runs. Each early exit and the
            ' error handler below enable it again.
            btn_borrar.Enabled = False

            ' Row 0 of the printer-comment table takes the header data for the printed document:
            ' cash register, exchange rates, cashier, document number, quantities, USD total,
            ' comment and phone. The change amount starts at zero.
            Globales.DT_ComentariosImpresora.Rows(0).Item("NomCaja") = Globales.ConfigCaja.NomCaja
            Globales.DT_ComentariosImpresora.Rows(0).Item("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
            Globales.DT_ComentariosImpresora.Rows(0).Item("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
            Globales.DT_ComentariosImpresora.Rows(0).Item("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
            Globales.DT_ComentariosImpresora.Rows(0).Item("Cajero") = Globales.NombreVendedorPOS
            ' When the vendor box's Tag holds DBNull, the SAP vendor name is printed instead of
            ' the box text.
            Globales.DT_ComentariosImpresora.Rows(0).Item("Vendedor") = If(IsDBNull(Txt_Vendedor.Tag), Globales.NombreVendedorSAP, Txt_Vendedor.Text)
            Globales.DT_ComentariosImpresora.Rows(0).Item("NroDoc") = Me.Lbl_NumFactFiscal.Text
            Globales.DT_ComentariosImpresora.Rows(0).Item("TCantArtc") = CDec(txt_cantidad.Text)
            Globales.DT_ComentariosImpresora.Rows(0).Item("TotalDocUSD") = CDec(RemCurSymbol(Me.Txt_TotalUSD.Text))
            Globales.DT_ComentariosImpresora.Rows(0).Item("Comentario") = Me.txt_comentario.Text
            Globales.DT_ComentariosImpresora.Rows(0).Item("MontoCambio") = 0D
            Globales.DT_ComentariosImpresora.Rows(0).Item("TelefonoCliente") = Me.txt_telefono.Text
            ' The donation amounts are the sums of Precio and PrecioUsd over lines flagged
            ' Donativo, so they are zero when there are none. For example, donation lines of 10
            ' and 5 print 15.
            Globales.DT_ComentariosImpresora.Rows(0).Item("MontoDonativo") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(b) b.Field(Of Boolean)("Donativo")).Sum(Function(b) b.Field(Of Decimal)("Precio"))
            Globales.DT_ComentariosImpresora.Rows(0).Item("MontoDonativoUsd") = DatosFactura.Tables("LINE").AsEnumerable().Where(Function(b) b.Field(Of Boolean)("Donativo")).Sum(Function(b) b.Field(Of Decimal)("PrecioUsd"))

            Try
                '(29/05/2023)
                If ConfigPOS.ManejaVendedorCobro = True Then
                    ' When a collecting vendor is required, the selection dialog must return OK
                    ' and GVendedorCobro must hold a first row whose NomVendedor is neither DBNull
                    ' nor empty. Otherwise the sale stops with the delete button enabled again; an
                    ' exception in this block is ignored.
                    If Frm_Vendedores.Show("1") = DialogResult.OK Then
                        If GVendedorCobro IsNot Nothing AndAlso GVendedorCobro.Tables(0).Rows.Count > 0 Then
                            Dim NomVendedor = GVendedorCobro.Tables(0).Rows(0).Item("NomVendedor")
                            If NomVendedor IsNot DBNull.Value AndAlso Not String.IsNullOrEmpty(NomVendedor) Then

                            Else
                                btn_borrar.Enabled = True
                                Me.KeyPreview = True
                                Exit Sub
                            End If
                        Else
                            btn_borrar.Enabled = True
                            Me.KeyPreview = True
                            Exit Sub
                        End If
                    Else
                        btn_borrar.Enabled = True
                        Me.KeyPreview = True
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Disposing the form's default instance first means the next access builds a fresh
            ' payment form, so nothing from a previous sale is left in it. Amounts are passed
            ' without currency symbols, and the remaining amount starts equal to the amount due.
            Frm_Pago.Dispose()
            Frm_Pago.StartPosition = FormStartPosition.CenterScreen
            Frm_Pago.Txt_aPagar.Text = RemCurSymbol(txt_total.Text)
            Frm_Pago.Txt_Restan.Text = RemCurSymbol(txt_total.Text)
            Frm_Pago.Txt_Usd.Text = RemCurSymbol(Me.Txt_TotalUSD.Text)
            Frm_Pago.Txt_MontoCOP.Text = RemCurSymbol(Me.Txt_totalCOP.Text)

            ' The payment dialog is modal, so this method waits here until payment finishes. The
            ' instance is then disposed and cleared the same way for the next sale.
            Frm_Pago.ShowDialog()
            Frm_Pago.Dispose()
            Frm_Pago = Nothing

        Catch ex As Exception
            ' After the generic message, the exception message and any inner message are shown.
            ' This second box has its own Try, so a failure while showing it cannot escape; a null
            ' inner exception adds only an empty line.
            FrmMensaje_SoloAceptar.Show("Error procesando documento", "Información del Sistema")
            Try
                MessageBox.Show(ex.Message & Environment.NewLine & ex.InnerException?.Message)
            Catch

            End Try

            btn_borrar.Enabled = True
            Me.KeyPreview = True
            If txt_cedula.Text = "" Then
                txt_cedula.Focus()
            Else
                If grd_articulos.Rows.Count = 0 Then
                    txt_barra.Focus()
                End If
            End If
        End Try

        ' Reached after the payment dialog closes or after the error handler, and turns form-level
        ' key handling back on.
        Me.KeyPreview = True
    End Sub

End Class
