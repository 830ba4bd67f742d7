' Sets up a point-of-sale options window when it loads. It picks which option buttons are enabled
' from the process type in ConfigCaja and from session flags held by Frm_Main, and lays the
' buttons out in a wrapping grid shaped by which ConfigPOS modules are on. The load handler sets a
' first enable state, calls FormatoPantalla to place and hide buttons, then applies stricter
' restrictions in a fixed order, so each later block overrides the earlier ones. Closing the
' window restarts a timer on Frm_Main.
Option Explicit On
Option Strict On

Imports KLK_ComponentesVisuales.UI

Partial Public Class Frm_Opciones
    Inherits System.Windows.Forms.Form

    Private Sub Frm_Opciones_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ── Atajos visibles por plantilla ───────────────────────────────────────
        UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        ' Layout stays suspended through every Enabled, Visible and Location change below, so the
        ' form lays itself out once when ResumeLayout and PerformLayout run at the end.
        Me.SuspendLayout()

        If ConfigCaja.TipoProceso = "Pedido" Then
            ' OfType over Me.Controls sees only buttons placed directly on the form, not buttons
            ' nested inside a panel or other container.
            For Each botones In Me.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()
                botones.Enabled = False
            Next

            ' In "Pedido" mode only this whitelist of buttons stays usable after the blanket
            ' disable above.
            btn_abrir.Enabled = True
            btn_descuento.Enabled = True
            Btn_cotizacion.Enabled = True
            Btn_CargarCotizacion.Enabled = True
            btn_cancelar.Enabled = True
        Else
            For Each botones In Me.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()
                botones.Enabled = True
            Next
        End If

        ' FormatoPantalla runs after the first enable pass, so a button whose module is off ends
        ' disabled and hidden even if the "Pedido" branch just enabled it, as with Btn_cotizacion
        ' when ManejaCotizacion is false.
        FormatoPantalla()

        ' The restriction applies only when both flags are true, and it replaces the earlier
        ' enable state with its own whitelist.
        If EvaluarBloquearEmisionPorNotaEntregaPeriodosAnt Then
            If BloquearEmisionPorNotaEntregaPeriodosAnt Then
                For Each botones In Me.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()
                    botones.Enabled = False
                Next

                btn_abrir.Enabled = True
                btn_descuento.Enabled = True
                btn_cancelar.Enabled = True
                Btn_CargarNotaEntrega.Enabled = True
            End If
        End If

        ' A pending logout still allows the closing steps, btn_cortez and btn_paseaboveda, while
        ' btn_merchant follows the payment-gateway setting.
        If Frm_Main.DesLogearUser Then
            For Each botones In Me.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()
                botones.Enabled = False
            Next

            btn_abrir.Enabled = True
            btn_cancelar.Enabled = True
            btn_cortez.Enabled = True
            btn_paseaboveda.Enabled = True
            btn_merchant.Enabled = ConfigCaja.PasarelaPago
        End If

        ' This block runs last, so after a closing only opening, cancel and, when a payment
        ' gateway is configured, the merchant button stay enabled, whatever the earlier blocks
        ' set.
        If Frm_Main.CierreEjecutado Then
            For Each botones In Me.Controls.OfType(Of KLK_ComponentesVisuales.Buttons.RJButton)()
                botones.Enabled = False
            Next

            btn_abrir.Enabled = True
            btn_cancelar.Enabled = True
            btn_merchant.Enabled = ConfigCaja.PasarelaPago
        End If

        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Places the buttons in a grid using a cursor that starts at Btn_cobro's position. Each shown
    ''' button moves the cursor 112 pixels right and wraps to a new row 95 pixels lower at x = 9
    ''' once it passes 674. Hidden buttons move to x = 5000, off the form, without moving the
    ''' cursor, so they leave no gap. The final row decides the form height.
    ''' </summary>
    Private Sub FormatoPantalla()
        Dim top As Integer = Btn_cobro.Top
        Dim left As Integer = Btn_cobro.Left

        ' Without credit invoicing, btn_contingencia takes Btn_cobro's slot; otherwise it takes
        ' the next slot after Btn_cobro.
        If Not ConfigPOS.Modulos.ManejaFacturacionACredito Then
            Btn_cobro.Enabled = False
            Btn_cobro.Visible = False
            btn_contingencia.Location = New Point(left, top)
        Else
            ' Example of the wrap: starting at x = 9 the slots are 9, 121, 233, 345, 457 and 569;
            ' the next step gives 681, which is above 674, so that button goes to x = 9 one row
            ' down. This allows six buttons per row.
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            btn_contingencia.Location = New Point(left, top)
        End If

        If Not ConfigPOS.Modulos.ReimprimeFactura Then
            Btn_reimprimir.Enabled = False
            Btn_reimprimir.Visible = False
            Btn_reimprimir.Location = New Point(5000, top)
        Else
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_reimprimir.Location = New Point(left, top)
        End If

        If Not ConfigPOS.Modulos.ManejaSaldoAfavor Then
            Btn_CargaAnticipo.Enabled = False
            Btn_CargaAnticipo.Visible = False
            Btn_CargaAnticipo.Location = New Point(5000, top)
        Else
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_CargaAnticipo.Location = New Point(left, top)
        End If

        If Not ConfigPOS.Modulos.ManejaCotizacion Then
            Btn_cotizacion.Enabled = False
            Btn_cotizacion.Visible = False
            Btn_cotizacion.Location = New Point(5000, top)

            Btn_CargarCotizacion.Enabled = False
            Btn_CargarCotizacion.Visible = False
            Btn_CargarCotizacion.Location = New Point(5000, top)

        Else
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_cotizacion.Location = New Point(left, top)
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_CargarCotizacion.Location = New Point(left, top)
        End If

        ' Buttons like btn_ArqueoX have no module switch, so they always take the next slot.
        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        btn_ArqueoX.Location = New Point(left, top)

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        btn_cortez.Location = New Point(left, top)

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        btn_paseaboveda.Location = New Point(left, top)

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        btn_merchant.Location = New Point(left, top)
        ' btn_merchant always keeps a slot, but it is clickable only when a payment gateway is
        ' configured.
        btn_merchant.Enabled = ConfigCaja.PasarelaPago

        If ConfigCaja.PasarelaPago Then
            ' Only "M" and "S", compared in upper case, change the caption; any other value keeps
            ' the caption the button already has.
            Select Case ConfigCaja.TipoPasarelaPago.ToUpper()
                Case "M"
                    btn_merchant.Text = "Merchant"
                Case "S"
                    btn_merchant.Text = "Sitef"
            End Select
        End If

        If Not ConfigPOS.EmiteOrdenDespacho Then
            Btn_ReimpresionDespacho.Enabled = False
            Btn_ReimpresionDespacho.Visible = False
            Btn_ReimpresionDespacho.Location = New Point(5000, top)
        Else
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_ReimpresionDespacho.Location = New Point(left, top)
        End If

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_Fidelizacion.Location = New Point(left, top)

        If Not ConfigPOS.Modulos.ManejaFacturacionACredito Then
            Btn_ReimprimirReciboCobro.Enabled = False
            Btn_ReimprimirReciboCobro.Visible = False
            Btn_ReimprimirReciboCobro.Location = New Point(5000, top)
        Else
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_ReimprimirReciboCobro.Location = New Point(left, top)
        End If

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_FondoCaja.Location = New Point(left, top)

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_Egreso.Location = New Point(left, top)

        If Not ConfigPOS.Modulos.ManejaNDebito Then
            Btn_NotaDebito.Enabled = False
            Btn_NotaDebito.Visible = False
            Btn_NotaDebito.Location = New Point(5000, top)
        Else
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_NotaDebito.Location = New Point(left, top)
        End If

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_ConsultaGiftCard.Location = New Point(left, top)

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_ConsultaWallet.Location = New Point(left, top)

        If Not ConfigPOS.Modulos.ManejaOrdenDeEntrega Then
            Btn_NotaEntrega.Enabled = False
            Btn_NotaEntrega.Visible = False
            Btn_NotaEntrega.Location = New Point(5000, top)

            Btn_CargarNotaEntrega.Enabled = False
            Btn_CargarNotaEntrega.Visible = False
            Btn_CargarNotaEntrega.Location = New Point(5000, top)
        Else
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_NotaEntrega.Location = New Point(left, top)
            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_CargarNotaEntrega.Location = New Point(left, top)
        End If

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_Calculadora.Location = New Point(left, top)

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_Visor.Location = New Point(left, top)

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        Btn_ConsultarExistencias.Location = New Point(left, top)

        ' The Corte Z extraction button shows only when saving the Corte Z text file is on and the
        ' configured printer model matches this model name, compared case-insensitively through
        ' UCase.
        If ConfigPOS.GuardarTxtCorteZ AndAlso
            UCase(ConfigCaja.ModeloImpresora) = UCase("Factory HKA") Then

            left += 112
            If left > 674 Then
                top += 95
                left = 9
            End If
            Btn_ExtraerCorteZ.Location = New Point(left, top)
        Else
            Btn_ExtraerCorteZ.Enabled = False
            Btn_ExtraerCorteZ.Visible = False
            Btn_ExtraerCorteZ.Location = New Point(5000, top)
        End If

        left += 112
        If left > 674 Then
            top += 95
            left = 9
        End If
        ' btn_cancelar is placed last, so it always takes the final grid slot.
        btn_cancelar.Location = New Point(left, top)

        ' The height is the last row's top plus 144, and setting the minimum and maximum to the
        ' same size keeps the user from resizing. Example: if the cursor ends two rows below a
        ' starting top of 10, top is 200 and the height is 344.
        Me.Size = New Size(718, (top + 144))
        Me.MaximumSize = New Size(718, (top + 144))
        Me.MinimumSize = New Size(718, (top + 144))

    End Sub

    ''' <summary>
    ''' Re-enables and starts Frm_Main's TimerFocoCedula when this window closes.
    ''' </summary>
    Private Sub Frm_Opciones_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any exception from the timer calls is caught and ignored, so closing the window still
        ' goes ahead.
        Try
            Frm_Main.TimerFocoCedula.Enabled = True
            Frm_Main.TimerFocoCedula.Start()
        Catch ex As Exception

        End Try
    End Sub

End Class
