' A dialog for choosing a past accounting date and the USD, EUR and COP exchange rates, which it
' then pushes into one of several open document forms selected by Caso. On load it caps the date
' picker at the server's current date and fills the rate boxes from ConfigPOS. Confirming a new
' date, by pressing Enter or leaving the picker, reloads the rates recorded for that date from the
' web service. Accept validates the rates in a fixed order, then writes the rates and date to
' Globales and to the target form's header and line rows, and asks that form to recompute. The
' caller must set Caso before showing the form, or Accept changes nothing.
Imports KLK_ComponentesVisuales.UI

Public Class Frm_FechaContabilizacion

    ' Declaración de una variable para almacenar el caso.
    Public Caso As String = ""
    Public Fila As Integer
    ''' <summary>
    ''' Holds the date whose rates were last loaded, so the Enter and Leave handlers call the web
    ''' service only when the picker value really changed. It is set in Load to the picker's
    ''' starting value, so tabbing through the picker without changing it keeps the ConfigPOS rates
    ''' shown at load.
    ''' </summary>
    Private UltimaFechaSeleccionada As Date = Nothing
    ' Manejo del evento de carga del formulario.
    Private Sub Frm_FechaContabilizacion_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        ' Only the date part of this value is used for MaxDate below, so the whole current day
        ' stays selectable and later days are blocked.
        Dim fechaActual = GetServerTimeOrDefault()

        ' Deshabilitamos todas las fechas posteriores a la fecha actual del sistema, ya que no se pueden tomar fechas futuras para la contabilización.
        DT_FechaContailizacion.MaxDate = fechaActual.Date
        ' Read after MaxDate is set, because a picker value later than the new maximum is pulled
        ' back to it.
        UltimaFechaSeleccionada = DT_FechaContailizacion.Value

        ' Mostramos los últimos registros de tasas de cambio.
        Txt_TasaUSD.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsd, 4)
        ' The boxes show the current rates with four decimals, but Accept compares them against
        ' the separate Resp rates. So if the current and Resp values differ, accepting without
        ' editing still goes through the date floor and permission checks.
        Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuro, 4)
        Txt_TasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesos, 4)

        ' Ocultamos o mostramos la tasa de cambio en pesos dependiendo de la configuración
        If ConfigPOS.Interfaces.VisibleCOP = True Then
            Label2.Visible = True
            Txt_TasaCOP.Visible = True
            ' With the COP row visible, MinimumSize is raised to MaximumSize so the form stays at
            ' its full size.
            Me.MinimumSize = Me.MaximumSize
        Else
            ' The hidden COP box keeps the text loaded above, and Accept still requires it to be
            ' non-empty and non-zero. The configured peso rate must therefore be valid even when
            ' the row is not shown.
            Label2.Visible = False
            Txt_TasaCOP.Visible = False
            ' Without the COP row, the form shrinks to its minimum size and MaximumSize is lowered
            ' to match, so it cannot be resized to reveal the hidden row.
            Me.Size = Me.MinimumSize
            Me.MaximumSize = Me.MinimumSize
        End If
    End Sub

    ' Manejo de eventos de teclado para este formulario.
    Private Sub Frm_FechaContabilizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 and Escape go through PerformClick, so they run exactly the same validation and
        ' cancel logic as clicking the buttons.
        Dim KeyCode As Keys = e.KeyCode
        Select Case KeyCode
            ' ### F2 ####
            Case Keys.F2
                Btn_Aceptar.PerformClick()
            ' ### Escape ####
            Case Keys.Escape
                Btn_Cancelar.PerformClick()
        End Select
    End Sub


    ''' <summary>
    ''' Validation runs in this order: non-empty, non-zero, and then, only if a rate differs from
    ''' its Resp value, the floor for the chosen date and the permission check. Every Return or Exit
    ''' Sub leaves the form open with no global state changed. Only the path that passes every check
    ''' closes and disposes the form.
    ''' </summary>
    Private Sub Btn_Guardar_Click(sender As Object, e As EventArgs) Handles Btn_Aceptar.Click
        Try
            ' -------------------------------------------------------------
            ' Validaciones previas sobre las tasas
            ' -------------------------------------------------------------

            If String.IsNullOrWhiteSpace(Trim(Txt_TasaUSD.Text)) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar la tasa de Cambio USD", "Información del sistema")
                Txt_TasaUSD.Focus()
                Return
            End If

            If String.IsNullOrWhiteSpace(Trim(Txt_TasaEUR.Text)) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar la tasa de Cambio EUR", "Información del sistema")
                Txt_TasaEUR.Focus()
                Return
            End If

            If String.IsNullOrWhiteSpace(Trim(Txt_TasaCOP.Text)) Then
                FrmMensaje_SoloAceptar.Show("Debe ingresar la tasa de Cambio COP", "Información del sistema")
                Txt_TasaCOP.Focus()
                Return
            End If

            ' CDec throws on text that is not a number. The Catch at the end then shows the
            ' error message, and this form stays open.
            If CDec(Txt_TasaUSD.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("La tasa de Cambio USD debe ser mayor a cero", "Información del sistema")
                Txt_TasaUSD.Focus()
                Return
            End If

            If CDec(Txt_TasaEUR.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("La tasa de Cambio EUR debe ser mayor a cero", "Información del sistema")
                Txt_TasaEUR.Focus()
                Return
            End If

            If CDec(Txt_TasaCOP.Text) = 0 Then
                FrmMensaje_SoloAceptar.Show("La tasa de Cambio COP debe ser mayor a cero", "Información del sistema")
                Txt_TasaCOP.Focus()
                Return
            End If

            ' -------------------------------------------------------------
            ' Comparar tasas digitadas vs tasas configuradas en POS
            ' -------------------------------------------------------------
            If CDec(Txt_TasaUSD.Text) <> Picardecimales(ConfigPOS.TasaCambio.TasaUsdResp, 4) OrElse
               CDec(Txt_TasaEUR.Text) <> Picardecimales(ConfigPOS.TasaCambio.TasaEuroResp, 4) OrElse
               (ConfigPOS.Interfaces.VisibleCOP = True AndAlso
                CDec(Txt_TasaCOP.Text) <> Picardecimales(ConfigPOS.TasaCambio.TasaPesosResp, 4)) Then


                ' Reached when at least one typed rate differs from its Resp value cut to four
                ' decimals, with COP compared only while its row is visible. For example, typing
                ' 36.5 when Resp shows 36.4 enters this block, but retyping the Resp value exactly
                ' skips it entirely.
                Dim DtsTC = New DataSet
                ' This result replaces the empty DataSet created on the line above; it holds the
                ' latest rates recorded up to the chosen date.
                DtsTC = Ws.Get_UltimaTasaCambioByFecha(DT_FechaContailizacion.Value)

                ' When nothing comes back, the floor checks are skipped and only the permission
                ' check below applies.
                If DtsTC IsNot Nothing AndAlso
                   DtsTC.Tables.Count > 0 AndAlso
                   DtsTC.Tables(0).Rows.Count > 0 Then

                    ' Asegurar que los valores de tasa no sean nulos
                    If IsDBNull(DtsTC.Tables(0).Rows(0)("TasaDolares")) Then
                        ' A DBNull is replaced by 1 in this in-memory row only, so the CDec calls
                        ' below cannot fail on it. The floor then becomes 1: with a null
                        ' TasaEuros, a typed EUR rate of 0.5 is rejected and 1.2 passes.
                        DtsTC.Tables(0).Rows(0)("TasaDolares") = 1D
                    End If

                    If IsDBNull(DtsTC.Tables(0).Rows(0)("TasaEuros")) Then
                        DtsTC.Tables(0).Rows(0)("TasaEuros") = 1D
                    End If

                    If IsDBNull(DtsTC.Tables(0).Rows(0)("TasaPesos")) Then
                        DtsTC.Tables(0).Rows(0)("TasaPesos") = 1D
                    End If


                    ' -------------------------------------------------------------
                    ' Validaciones: tasas digitadas menores a las tasas anteriores
                    ' -------------------------------------------------------------
                    If CDec(Txt_TasaUSD.Text) < Picardecimales(CDec(DtsTC.Tables(0).Rows(0)("TasaDolares")), 4) Then
                        ' Unlike the empty and zero checks, these rejections do not move focus to
                        ' the offending box.
                        FrmMensaje_SoloAceptar.Show("La tasa de cambio(USD) ingresada es menor a la tasa registrada en el sistema para la fecha seleccionada.", "Información del sistema")
                        Exit Sub
                    End If

                    If CDec(Txt_TasaEUR.Text) < Picardecimales(CDec(DtsTC.Tables(0).Rows(0)("TasaEuros")), 4) Then
                        FrmMensaje_SoloAceptar.Show("La tasa de cambio(EUR) ingresada es menor a la tasa registrada en el sistema para la fecha seleccionada.", "Información del sistema")
                        Exit Sub
                    End If

                    ' IIf evaluates both branches, so both COP values are converted even when the
                    ' row is hidden. The comparison result is simply ignored in that case.
                    If IIf(ConfigPOS.Interfaces.VisibleCOP = False,
                    False,
                    CDec(Txt_TasaCOP.Text) < Picardecimales(CDec(DtsTC.Tables(0).Rows(0)("TasaPesos")), 4)) Then

                        FrmMensaje_SoloAceptar.Show("La tasa de cambio(COP) ingresada es menor a la tasa registrada en el sistema para la fecha seleccionada.", "Información del sistema")
                        Exit Sub
                    End If

                End If


                ' -------------------------------------------------------------
                ' Validación de permisos para cambiar la tasa de cambio
                ' -------------------------------------------------------------
                Dim HasAccessCambiarTC_ContFutura As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_CambiarTasaCambioEnFechaContabilizacion")

                ' Autorizado is shared state that the authorization dialog is expected to set. It
                ' is reset to False first so a True left from an earlier authorization cannot let
                ' this change through.
                If Not HasAccessCambiarTC_ContFutura Then
                    Autorizado = False

                    ' ShowDialog blocks until the authorization form closes, so Autorizado is read
                    ' only after the user has answered. TopMost is set only after the dialog has
                    ' returned.
                    If Not Frm_Autorizacion.Created Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "CAMBIAR TASA CONTABILIZACION"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR TASA DE CAMBIO"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        ' When the authorization form already exists, it is only brought forward
                        ' and not waited on. Autorizado is therefore still False at the check
                        ' below, the method exits, and the user must press Accept again after
                        ' authorizing.
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "CAMBIAR TASA CONTABILIZACION"
                        Frm_Autorizacion.lbl_Permiso.Text = "CAMBIAR TASA DE CAMBIO"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Not Autorizado Then Exit Sub

                Else
                    ' A user who holds the permission is recorded as the authorizer.
                    NombreAutorizado = Usuario
                End If

            End If

            ' -------------------------------------------------------------
            ' Validaciones condicionadas por tipo de documento
            ' -------------------------------------------------------------
            Select Case Caso
                ' -------------------------------------------------------------
                ' Contabilización de Factura
                ' -------------------------------------------------------------
                Case "FACTURA"

                    ' Overwrites the application-wide rates and date with the typed values;
                    ' anything reading Globales afterwards uses them. The main form shows them
                    ' with two decimals, while the full typed values are what is stored and used
                    ' for prices.
                    Globales.ConfigPOS.TasaCambio.TasaUsd = CDec(Txt_TasaUSD.Text)
                    Globales.ConfigPOS.TasaCambio.TasaEuro = CDec(Txt_TasaEUR.Text)
                    Globales.ConfigPOS.TasaCambio.TasaPesos = CDec(Txt_TasaCOP.Text)
                    Globales.G_FechaContabilizacion = DT_FechaContailizacion.Value
                    Frm_Main.txt_tasa.Text = Picardecimales(Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    Frm_Main.Txt_TasaEUR.Text = Picardecimales(Globales.ConfigPOS.TasaCambio.TasaEuro, 2)
                    Frm_Main.Txt_tasaCOP.Text = Picardecimales(Globales.ConfigPOS.TasaCambio.TasaPesos, 2)
                    Frm_Main.lblfecha.Text = FormatDateTime(Globales.G_FechaContabilizacion, vbShortDate)

                    ' Marks the invoice as posted to an earlier date for later steps on the main
                    ' form.
                    Frm_Main.ContabilizacionFechasAnteriores = True

                    ' Only header row 0 is updated, and only if it exists; its invoice date
                    ' becomes the chosen accounting date.
                    If Frm_Main.DatosFactura.Tables("HDR").Rows.Count > 0 Then
                        Frm_Main.DatosFactura.Tables("HDR").Rows(0)("FechaFactura") = Globales.G_FechaContabilizacion
                        Frm_Main.DatosFactura.Tables("HDR").Rows(0)("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        Frm_Main.DatosFactura.Tables("HDR").Rows(0)("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        Frm_Main.DatosFactura.Tables("HDR").Rows(0)("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                    End If

                    ' Each line receives all three rates, but local prices are rebuilt from the
                    ' USD prices times the USD rate alone. For example, PrecioUSD 10 at TasaUsd
                    ' 36.5 gives Precio 365.
                    For Each itp As DataRow In Frm_Main.DatosFactura.Tables("LINE").Rows
                        itp("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        itp("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos

                        itp("Precio") = itp("PrecioUSD") * Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("PrecioUnt") = itp("PrecioUntUSD") * Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("Precio_UM") = itp("PrecioUsd_UM") * Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("PrecioUnt_UM") = itp("PrecioUntUSD_UM") * Globales.ConfigPOS.TasaCambio.TasaUsd

                        ' Discounts are recomputed from the new prices as price × quantity ×
                        ' percent / 100, formatted to two decimals and stored back as Decimal. For
                        ' example, Precio 365, Cantidad 3 and 10% give 109.50 in local currency,
                        ' and 10 × 3 × 0.1 gives 3.00 in USD.
                        If itp("PorcDescuento") > 0 Then
                            Dim MtoDescLine As Decimal = 0
                            Dim MtoDescLineUSD As Decimal = 0

                            MtoDescLineUSD = FormatNumber(((itp("PrecioUSD") * itp("Cantidad")) * (CDec(itp("PorcDescuento")) / 100)), 2)
                            MtoDescLine = FormatNumber(((itp("Precio") * itp("Cantidad")) * (CDec(itp("PorcDescuento")) / 100)), 2)

                            itp("DescuentoUSD") = MtoDescLineUSD
                            itp("MontoDescuento") = MtoDescLine
                        End If
                    Next

                    ' Called after the loop, once every line carries its new prices and discounts.
                    Frm_Main.SumaFactura()

                    ' Disables putting the sale on hold and sets the flag that lets invoice
                    ' issuing continue on the main form.
                    Frm_Main.btn_VentaenEspera.Enabled = False
                    Frm_Main.ContinuarEmisionContFechasAnt = True

                    ' -------------------------------------------------------------
                    ' Contabilización de Nota de Crédito
                    ' -------------------------------------------------------------
                Case "NOTA CREDITO"
                    ' Same global update as for invoices, but the credit note form only receives
                    ' the date label and no rate boxes.
                    Globales.ConfigPOS.TasaCambio.TasaUsd = CDec(Txt_TasaUSD.Text)
                    Globales.ConfigPOS.TasaCambio.TasaEuro = CDec(Txt_TasaEUR.Text)
                    Globales.ConfigPOS.TasaCambio.TasaPesos = CDec(Txt_TasaCOP.Text)
                    Globales.G_FechaContabilizacion = DT_FechaContailizacion.Value

                    Frm_NotaCredito.ContabilizacionFechasAnteriores = True
                    Frm_NotaCredito.lblfecha.Text = FormatDateTime(Globales.G_FechaContabilizacion, vbShortDate)

                    ' The credit note header stores its date in FechaNota instead of FechaFactura.
                    If Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows.Count > 0 Then
                        Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("FechaNota") = Globales.G_FechaContabilizacion
                        Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        Frm_NotaCredito.DatosNotaCredito.Tables("HDR").Rows(0)("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                    End If

                    For Each itp As DataRow In Frm_NotaCredito.DatosNotaCredito.Tables("LINE").Rows
                        itp("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        itp("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        ' Prices and discounts are rebuilt only when the note type text is exactly
                        ' "Financiera". Other types keep their existing prices but still receive
                        ' the new rates.
                        If Frm_NotaCredito.Cbo_TipoNotaCredito.Text = "Financiera" Then
                            itp("Precio") = itp("PrecioUSD") * Globales.ConfigPOS.TasaCambio.TasaUsd
                            itp("PrecioUnt") = itp("PrecioUntUSD") * Globales.ConfigPOS.TasaCambio.TasaUsd
                            itp("Precio_UM") = itp("PrecioUsd_UM") * Globales.ConfigPOS.TasaCambio.TasaUsd
                            itp("PrecioUnt_UM") = itp("PrecioUntUSD_UM") * Globales.ConfigPOS.TasaCambio.TasaUsd

                            If itp("PorcDescuento") > 0 Then
                                Dim MtoDescLine As Decimal = 0
                                Dim MtoDescLineUSD As Decimal = 0

                                MtoDescLineUSD = FormatNumber(((itp("PrecioUSD") * itp("Cantidad")) * (CDec(itp("PorcDescuento")) / 100)), 2)
                                MtoDescLine = FormatNumber(((itp("Precio") * itp("Cantidad")) * (CDec(itp("PorcDescuento")) / 100)), 2)

                                itp("DescuentoUSD") = MtoDescLineUSD
                                itp("MontoDescuento") = MtoDescLine
                            End If
                        End If
                    Next

                    ' Totals are recomputed only when the credit note has a loaded invoice DataSet
                    ' with a header row; otherwise the lines change but no sum runs.
                    If Not Frm_NotaCredito.DatosFactura Is Nothing AndAlso Frm_NotaCredito.DatosFactura.Tables.Count > 0 Then
                        If Frm_NotaCredito.DatosFactura.Tables("HDR").Rows.Count > 0 Then
                            Frm_NotaCredito.SumaNotaCredito()
                        End If
                    End If

                    ' -------------------------------------------------------------
                    ' Contabilización de Nota de Débito
                    ' -------------------------------------------------------------
                Case "NOTA DEBITO"

                    ' Same flow as the invoice case, except the header date column is Fecha and
                    ' the USD discount goes into MontoDescuentoUSD rather than DescuentoUSD.
                    Globales.ConfigPOS.TasaCambio.TasaUsd = CDec(Txt_TasaUSD.Text)
                    Globales.ConfigPOS.TasaCambio.TasaEuro = CDec(Txt_TasaEUR.Text)
                    Globales.ConfigPOS.TasaCambio.TasaPesos = CDec(Txt_TasaCOP.Text)
                    Globales.G_FechaContabilizacion = DT_FechaContailizacion.Value

                    Frm_NotaDebito.ContabilizacionFechasAnteriores = True
                    Frm_NotaDebito.lblfecha.Text = FormatDateTime(Globales.G_FechaContabilizacion, vbShortDate)

                    If Frm_NotaDebito.DatosNotaDebito.Tables("HDR").Rows.Count > 0 Then
                        Frm_NotaDebito.DatosNotaDebito.Tables("HDR").Rows(0)("Fecha") = Globales.G_FechaContabilizacion
                        Frm_NotaDebito.DatosNotaDebito.Tables("HDR").Rows(0)("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        Frm_NotaDebito.DatosNotaDebito.Tables("HDR").Rows(0)("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        Frm_NotaDebito.DatosNotaDebito.Tables("HDR").Rows(0)("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                    End If

                    For Each itp As DataRow In Frm_NotaDebito.DatosNotaDebito.Tables("LINE").Rows
                        itp("TasaUSD") = Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("TasaEUR") = Globales.ConfigPOS.TasaCambio.TasaEuro
                        itp("TasaCOP") = Globales.ConfigPOS.TasaCambio.TasaPesos
                        itp("Precio") = itp("PrecioUSD") * Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("PrecioUnt") = itp("PrecioUntUSD") * Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("Precio_UM") = itp("PrecioUsd_UM") * Globales.ConfigPOS.TasaCambio.TasaUsd
                        itp("PrecioUnt_UM") = itp("PrecioUntUSD_UM") * Globales.ConfigPOS.TasaCambio.TasaUsd

                        If itp("PorcDescuento") > 0 Then
                            Dim MtoDescLine As Decimal = 0
                            Dim MtoDescLineUSD As Decimal = 0

                            MtoDescLineUSD = FormatNumber(((itp("PrecioUSD") * itp("Cantidad")) * (CDec(itp("PorcDescuento")) / 100)), 2)
                            MtoDescLine = FormatNumber(((itp("Precio") * itp("Cantidad")) * (CDec(itp("PorcDescuento")) / 100)), 2)

                            itp("MontoDescuentoUSD") = MtoDescLineUSD
                            itp("MontoDescuento") = MtoDescLine
                        End If
                    Next

                    ' Unlike the credit note case, the recalculation here runs without any guard
                    ' on loaded data.
                    Frm_NotaDebito.SumaNotaDebito()

                    ' -------------------------------------------------------------
                    ' Contabilización de Cotizacion
                    ' -------------------------------------------------------------
                Case "COTIZACION"

                    ' -------------------------------------------------------------
                    ' Contabilización de Cobro de Factura
                    ' -------------------------------------------------------------
                Case "COBRO_CREDITO"

                    ' For collections, only the globals and the collection form's boxes and label
                    ' change. Rates are shown with two decimals, as on the main form.
                    Globales.ConfigPOS.TasaCambio.TasaUsd = CDec(Txt_TasaUSD.Text)
                    Globales.ConfigPOS.TasaCambio.TasaEuro = CDec(Txt_TasaEUR.Text)
                    Globales.ConfigPOS.TasaCambio.TasaPesos = CDec(Txt_TasaCOP.Text)
                    Globales.G_FechaContabilizacion = DT_FechaContailizacion.Value

                    Frm_CobroFactura.Txt_TasaUsd.Text = Picardecimales(Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                    Frm_CobroFactura.Txt_TasaEUR.Text = Picardecimales(Globales.ConfigPOS.TasaCambio.TasaEuro, 2)
                    Frm_CobroFactura.Txt_tasaCOP.Text = Picardecimales(Globales.ConfigPOS.TasaCambio.TasaPesos, 2)
                    Frm_CobroFactura.lblfecha.Text = FormatDateTime(Globales.G_FechaContabilizacion, vbShortDate)

                    Frm_CobroFactura.ContabilizacionFechasAnteriores = True

                    ''Recalculamos los montos 
                    Frm_CobroFactura.ActualizarMontosPorTasaCambio()
                    ' Runs after the amounts are updated to the new rates, so the selected
                    ' documents are summed with the converted values.
                    Frm_CobroFactura.SumarDocumentosSeleccionados()

                ' A quotation or any unrecognised Caso changes no state. The dialog still closes
                ' as if accepted once the validations and any authorization above have passed.
                Case Else

            End Select

            ' Reached only when every check passed. The form is disposed as well as closed, so its
            ' controls are released.
            Me.Close()
            Me.Dispose()
            Exit Sub

        Catch ex As Exception
            ' Catches CDec failures on non-numeric text and web service errors, and the form stays
            ' open. A failure inside a Case block can leave the globals already overwritten with
            ' the typed rates.
            FrmMensaje_SoloAceptar.Show("Error al aplicar la fecha de contabilización: " & ex.Message, "Información del sistema")
        End Try


    End Sub
    ''' <summary>
    ''' Cancel changes no rates or dates. It only clears and refocuses the barcode box of the form
    ''' matching Caso, does nothing extra for collections, and closes without the Dispose used on
    ''' accept.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Select Case Caso
            Case "FACTURA"
                Frm_Main.txt_barra.Text = ""
                Frm_Main.txt_barra.Focus()
            Case "NOTA CREDITO"
                Frm_NotaCredito.txt_barra.Text = ""
                Frm_NotaCredito.txt_barra.Focus()
            Case "NOTA DEBITO"
                Frm_NotaDebito.txt_barra.Text = ""
                Frm_NotaDebito.txt_barra.Focus()
            Case "COTIZACION"
                Frm_Cotizacion.txt_barra.Text = ""
                Frm_Cotizacion.txt_barra.Focus()
            Case "COBRO_CREDITO"

            Case Else
        End Select
        Me.Close()

    End Sub

    ''' <summary>
    ''' All three rate boxes share one key-press handler that passes each typed character to
    ''' DecimalPointComa.
    ''' </summary>
    Private Sub Txt_TasaCambio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_TasaUSD.KeyPress, Txt_TasaEUR.KeyPress, Txt_TasaCOP.KeyPress
        DecimalPointComa(sender, e)
    End Sub

    ''' <summary>
    ''' Enter in the USD box moves to EUR and selects its text so the next typing replaces it.
    ''' </summary>
    Private Sub Txt_TasaUSD_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TasaUSD.KeyDown
        SoloNum(sender, e)
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True

                Txt_TasaEUR.Focus()
                Txt_TasaEUR.SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' Enter in EUR accepts straight away, skipping the COP box even when it is visible.
    ''' </summary>
    Private Sub Txt_TasaEUR_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TasaEUR.KeyDown
        SoloNum(sender, e)
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                Btn_Aceptar.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Enter in the COP box also accepts at once.
    ''' </summary>
    Private Sub Txt_TasaCOP_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_TasaCOP.KeyDown
        SoloNum(sender, e)
        Select Case e.KeyCode

            Case Keys.Enter
                e.Handled = True
                Btn_Aceptar.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Empty or zero text is restored from the Resp rate, not from the current rate shown at load.
    ''' For example, typing 0 and tabbing away brings back the Resp value. Non-numeric text stays in
    ''' the box, because the empty Catch ignores it, and is then rejected by Accept's Catch.
    ''' </summary>
    Private Sub Txt_TasaUSD_LostFocus(sender As Object, e As EventArgs) Handles Txt_TasaUSD.LostFocus
        If String.IsNullOrWhiteSpace(Trim(Txt_TasaUSD.Text)) Then
            Txt_TasaUSD.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsdResp, 4)
        Else
            Try
                If CDec(Txt_TasaUSD.Text) = 0 Then
                    Txt_TasaUSD.Text = Picardecimales(ConfigPOS.TasaCambio.TasaUsdResp, 4)
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the USD box, using the Resp euro rate.
    ''' </summary>
    Private Sub Txt_TasaEUR_LostFocus(sender As Object, e As EventArgs) Handles Txt_TasaEUR.LostFocus
        If String.IsNullOrWhiteSpace(Trim(Txt_TasaEUR.Text)) Then
            Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuroResp, 4)
        Else
            Try
                If CDec(Txt_TasaEUR.Text) = 0 Then
                    Txt_TasaEUR.Text = Picardecimales(ConfigPOS.TasaCambio.TasaEuroResp, 4)
                End If
            Catch
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Same rule for COP. It fires only if the box can receive focus, which requires the COP row to
    ''' be visible.
    ''' </summary>
    Private Sub Txt_TasaCOP_LostFocus(sender As Object, e As EventArgs) Handles Txt_TasaCOP.LostFocus
        If String.IsNullOrWhiteSpace(Trim(Txt_TasaCOP.Text)) Then
            Txt_TasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesosResp, 4)
        Else
            Try
                If CDec(Txt_TasaCOP.Text) = 0 Then
                    Txt_TasaCOP.Text = Picardecimales(ConfigPOS.TasaCambio.TasaPesosResp, 4)
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the rates recorded for the selected date into the boxes, and changes nothing when no
    ''' row is returned. The boxes are overwritten even if the user had typed rates before changing
    ''' the date.
    ''' </summary>
    Private Sub BuscarTasaCambioPorFecha()
        Dim DtsTC = New DataSet
        DtsTC = Ws.Get_UltimaTasaCambioByFecha(DT_FechaContailizacion.Value)
        If DtsTC IsNot Nothing AndAlso
            DtsTC.Tables.Count > 0 AndAlso
            DtsTC.Tables(0).Rows.Count > 0 Then

            If IsDBNull(DtsTC.Tables(0).Rows(0)("TasaDolares")) Then
                ' Null USD or EUR shows as 0, so Accept rejects the value until it is edited, or
                ' until leaving the box restores the Resp rate.
                DtsTC.Tables(0).Rows(0)("TasaDolares") = 0D
            End If
            If IsDBNull(DtsTC.Tables(0).Rows(0)("TasaEuros")) Then
                DtsTC.Tables(0).Rows(0)("TasaEuros") = 0D
            End If
            If IsDBNull(DtsTC.Tables(0).Rows(0)("TasaPesos")) Then
                ' A null COP becomes 1 while the COP row is hidden, so the hidden box passes
                ' Accept's non-zero check. When the row is visible it becomes 0 and must be
                ' entered.
                DtsTC.Tables(0).Rows(0)("TasaPesos") = IIf(ConfigPOS.Interfaces.VisibleCOP = False, 1D, 0D)
            End If

            Txt_TasaUSD.Text = Picardecimales(CDec(DtsTC.Tables(0).Rows(0)("TasaDolares")), 4)
            Txt_TasaEUR.Text = Picardecimales(CDec(DtsTC.Tables(0).Rows(0)("TasaEuros")), 4)
            Txt_TasaCOP.Text = Picardecimales(CDec(DtsTC.Tables(0).Rows(0)("TasaPesos")), 4)
        End If

    End Sub

    Private Sub DT_FechaContailizacion_KeyDown(sender As Object, e As KeyEventArgs) Handles DT_FechaContailizacion.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.Handled = True
                ' Enter reloads rates only if the date changed since the last load, then moves to
                ' the USD box.
                If UltimaFechaSeleccionada <> DT_FechaContailizacion.Value Then
                    UltimaFechaSeleccionada = DT_FechaContailizacion.Value
                    BuscarTasaCambioPorFecha()
                End If

                Txt_TasaUSD.Focus()
                Txt_TasaUSD.SelectAll()
        End Select
    End Sub

    Private Sub DT_FechaContailizacion_Leave(sender As Object, e As EventArgs) Handles DT_FechaContailizacion.Leave
        ' Covers leaving by mouse or Tab. After Enter has already updated the remembered date,
        ' this handler finds no change and does not query again.
        If UltimaFechaSeleccionada <> DT_FechaContailizacion.Value Then
            UltimaFechaSeleccionada = DT_FechaContailizacion.Value
            BuscarTasaCambioPorFecha()
        End If
    End Sub

End Class
