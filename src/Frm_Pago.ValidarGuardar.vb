' Validates the payment screen before a sale is saved, returning True only when the payments, any
' promotional dollar requirement and the credit rules all pass. In cash mode with less paid than
' the main form's total, it recomputes the paid, remaining, IGTF, USD and COP fields from the
' "LINE" rows of Cobros, then warns and rejects. Credit sales need either the user's own access
' through Globales.Ws or approval in Frm_Autorizacion, reported back through Globales.Autorizado,
' followed by VerificarCredito. Every rejection re-enables Btn_guardar and KeyPreview so the user
' can fix the payment and retry.
Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in a fixed order: cash completeness, pending change, promotion dollars, then
    ''' credit authorisation. The first one that fails returns False.
    ''' </summary>
    Private Function ValidarGuardar(ByVal Manual As Boolean) As Boolean
        Try
            If Btn_Contado.Checked = True Then
                ' The total is read from Frm_Main after RemCurSymbol strips its currency symbol.
                ' When the cash paid falls short of it, the display is refreshed and the save is
                ' rejected.
                If CDec(Txt_Pagado.Text) < CDec(Globales.RemCurSymbol(Frm_Main.txt_total.Text)) Then
                    ' MontoPagado is the sum of every payment row, including rows whose type is
                    ' IGTF.
                    Dim MontoPagado As Decimal = Cobros.Tables("LINE").AsEnumerable.Sum(Function(s) s.Field(Of Decimal)("Monto"))

                    Dim MontoIGTF As Decimal = 0
                    ' Collected IGTF is only counted when both the company and the register enable
                    ' it. Otherwise MontoIGTF stays 0, so Txt_MontoIGTF shows the full Txt_IGTF as
                    ' still owed.
                    If Globales.ConfigEmpresa.IGTF = True And Globales.ConfigCaja.IGTFCaja = True Then
                        MontoIGTF = Cobros.Tables("LINE").AsEnumerable().Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) = "IGTF").Sum(Function(c) c.Field(Of Decimal)("Monto"))
                    End If

                    ' This branch runs when the IGTF-inclusive total exceeds the base amount and
                    ' payments already cover the base, so the remainder is measured against the
                    ' IGTF total. For example, aPagar 100, TpagarIGTF 103 and 100 paid give Restan
                    ' 3.
                    If CDec(Txt_TpagarIGTF.Text) > CDec(Txt_aPagar.Text) And FormatNumber(MontoPagado, 2) >= CDec(Txt_aPagar.Text) Then
                        Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - MontoPagado, 2)
                        Txt_Pagado.Text = FormatNumber(MontoPagado, 2)
                        ' Outstanding IGTF is the levied IGTF minus the IGTF already collected.
                        Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - MontoIGTF, 2)
                        If MontoIGTF > 0 Then
                            Txt_Monto.Text = CDec(Txt_Restan.Text)
                        Else
                            Txt_Monto.Text = CDec(Txt_Restan.Text)
                        End If

                        Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)
                        Txt_Monto1.Text = CDec(Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                        Txt_Monto1.Text = Txt_Restan.Text

                        ' Outstanding IGTF is added to Txt_TMontoIGTF only while the amount paid
                        ' is still below the base amount.
                        If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) Then
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                        Else
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                        End If
                    Else
                        ' Here the remainder is measured against the base amount. For example,
                        ' aPagar 100 with 40 paid gives Restan 60.
                        Txt_Pagado.Text = FormatNumber(MontoPagado, 2)
                        Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - MontoPagado, 2)
                        Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - MontoIGTF, 2)
                        ' Without collected IGTF, Txt_Monto carries the outstanding IGTF and
                        ' Txt_Monto1 removes it again. For example, Restan 60 and MontoIGTF 3 give
                        ' Monto 63 and Monto1 60.
                        If MontoIGTF > 0 Then
                            Txt_Monto.Text = CDec(Txt_Restan.Text)
                            Txt_Monto1.Text = CDec(Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                        Else
                            Txt_Monto.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            Txt_Monto1.Text = CDec(Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                        End If

                        ' A zero TasaUsd would raise here, and the outer Catch would then reject
                        ' the save with its message.
                        Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd, 2)

                        If CDec(Txt_Pagado.Text) < CDec(Txt_aPagar.Text) Then
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                        Else
                            Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                        End If

                    End If

                    Dim MontoCOPPrincipal As Decimal
                    ' Any conversion or division failure in this block is swallowed, leaving
                    ' Txt_Usd and Txt_Usd1 with their previous text.
                    Try
                        Dim Monto = CDec(Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                        ' Mod 1 = 0 detects a whole-dollar amount before it is formatted to two
                        ' decimals.
                        If Monto Mod 1 = 0 Then
                            Monto = Monto & ",00"
                        Else
                            Monto = CDec(Txt_Monto.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                        End If
                        Monto = FormatNumber(Monto, 2)

                        Dim MontoPicado As Decimal
                        MontoPicado = Globales.Picardecimales(Monto, CDec(2))
                        Txt_Usd.Text = MontoPicado

                        Dim Monto1 = CDec(Txt_Monto1.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                        If Monto1 Mod 1 = 0 Then
                            Monto1 = Monto1 & ",00"
                        Else
                            Monto1 = CDec(Txt_Monto1.Text) / Globales.ConfigPOS.TasaCambio.TasaUsd
                        End If
                        Monto1 = FormatNumber(Monto1, 2)

                        Dim MontoPicado1 As Decimal
                        MontoPicado1 = Globales.Picardecimales(Monto1, CDec(2))
                        Txt_Usd1.Text = MontoPicado1
                    Catch
                    End Try

                    ' Label10 acts as a mode flag: its text is later compared with "Cambio" to
                    ' tell a remaining balance from change owed.
                    Label10.Text = "Restan"

                    Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                    ' The remainder including IGTF is the IGTF-inclusive total minus the amount
                    ' paid.
                    Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

                    ' The COP amount converts Txt_Monto to USD with Picardecimales at 4 decimals,
                    ' multiplies it by the COP rate, then applies Picardecimales again at 2
                    ' decimals.
                    MontoCOPPrincipal = Globales.Picardecimales(Txt_Monto.Text / Globales.ConfigPOS.TasaCambio.TasaUsd, CDec(4)) * CDec(Globales.RemCurSymbol(Txt_tasaCOP.Text))
                    MontoCOPPrincipal = Globales.Picardecimales(MontoCOPPrincipal, 2)
                    Txt_MontoCOP.Text = FormatNumber(MontoCOPPrincipal, 2)

                    ' The message appears only after every field above is refreshed, so the user
                    ' sees the updated amounts behind it.
                    FrmMensaje_SoloAceptar.Show("Debe Completar el pago", "Información de sistema")
                    Btn_guardar.Enabled = True
                    Me.KeyPreview = True
                    Return False
                End If
                ' Even when nothing remains, at least one row in Grd_Pagos is required.
                If CDec(Txt_Restan.Text) = 0 Then
                    If Grd_Pagos.RowCount = 0 Then
                        FrmMensaje_SoloAceptar.Show("Debe agregar una forma de pago", "Información del Sistema")
                        Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                Else
                    ' A positive remainder is rejected unless Label10 shows "Cambio", meaning the
                    ' remainder is change rather than a debt.
                    If CDbl(Txt_Restan.Text) > 0 And Label10.Text <> "Cambio" Then
                        FrmMensaje_SoloAceptar.Show("Debe completar el pago", "Información del Sistema")
                        Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                End If
            End If
            ' This check applies in every payment mode. With Label10 at "Cambio", a positive
            ' Txt_Restan is change owed to the customer, and an enabled Btn_vuelto means that
            ' change is not yet registered.
            If Btn_vuelto.Enabled = True And CDec(Txt_Restan.Text) > 0 And Label10.Text = "Cambio" Then
                FrmMensaje_SoloAceptar.Show("Debe registrar el vuelto", "Información de sistema")
                Btn_guardar.Enabled = True
                Me.KeyPreview = True
                Return False
            End If
            ' Errors in the promotion check are swallowed, and validation continues as if it
            ' passed.
            Try
                If Globales.montoAPagarPromocionUSD > 0 Then
                    Dim total As Decimal
                    ' Only rows in the second table of Cobros whose ComentarioUSD is "DOLARES"
                    ' count toward the promotion.
                    Dim Total_cobrar_dolares = Cobros.Tables(1).AsEnumerable().Where(Function(s) s.Field(Of String)("ComentarioUSD") = "DOLARES").Sum(Function(s) s.Field(Of Decimal)("MontoUSD"))
                    total = 0
                    If Not IsDBNull(Total_cobrar_dolares) Then
                        total = Total_cobrar_dolares
                    End If
                    Dim DiferenciaCobrado = Globales.montoAPagarPromocionUSD - total
                    ' The 0.009 tolerance accepts a shortfall of under one cent. For example,
                    ' 20.00 required and 19.995 collected leaves a difference of 0.005, which
                    ' passes.
                    If DiferenciaCobrado > 0.009 Then
                        FrmMensaje_SoloAceptar.Show($"El monto en otras monedas del cobro debe ser igual o mayor a ${Globales.montoAPagarPromocionUSD} para cubrir el monto de la promoción", "Información de sistema")
                        Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                End If
            Catch ex As Exception
            End Try
            If Me.Btn_Credito.Checked = True Then
                Dim AccesPermitido As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_FacturaCredito")
                If AccesPermitido = False Then
                    ' Autorizado is cleared before asking for approval, so a leftover True from an
                    ' earlier approval cannot pass this check.
                    Globales.Autorizado = False

                    ' The form is shown modally only when it has not been created yet. Otherwise
                    ' it is just brought to the front and not waited on, so Autorizado is read
                    ' straight away.
                    If Frm_Autorizacion.Created = False Then
                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                        Frm_Autorizacion.Caso = "FACTURACREDITO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR EMISION DE FACTURA A CREDITO"
                        Frm_Autorizacion.ShowDialog()
                        Frm_Autorizacion.TopMost = True
                    Else
                        Frm_Autorizacion.BringToFront()
                        Frm_Autorizacion.Caso = "FACTURACREDITO"
                        Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR EMISION DE FACTURA A CREDITO"
                        Frm_Autorizacion.TopMost = True
                    End If

                    If Globales.Autorizado = False Then ' Verificamos si se autorizo el cambio
                        Btn_guardar.Enabled = True 'El cambio NO fue autorizado
                        Me.KeyPreview = True
                        Return False
                    Else
                        ' The approval is consumed here, so the next authorisation must be granted
                        ' again.
                        Globales.Autorizado = False
                    End If
                End If
                ' VerificarCredito returns "0" when the client's credit limit and days allow the
                ' sale; any other text is the message shown to the user.
                Dim MensajeValidacion As String = VerificarCredito(Frm_Main.lbl_idcliente.Text, Globales.LimiteCredito,
                                                                   Globales.DiasCredito)

                If Not MensajeValidacion = "0" Then

                    ' A result of 1 means the user chose Aceptar and wants to invoice despite the
                    ' credit warning.
                    If FrmMensaje_AceptarCancelar.Show($"{MensajeValidacion}, ¿Desea continuar facturando? ", "Información del Sistema", "Aceptar", "Cancelar") = 1 Then
                        AccesPermitido = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_Autoriza_ExedenteCreditoCliente")
                        If AccesPermitido = False Then
                            Globales.Autorizado = False

                            If Frm_Autorizacion.Created = False Then
                                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                Frm_Autorizacion.Caso = "FACTURAR EXEDENTE CREDITO"
                                Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR EMISION DE FACTURA CON CREDITO MAX. EXEDIDO"
                                Frm_Autorizacion.ShowDialog()
                                Frm_Autorizacion.TopMost = True
                            Else
                                Frm_Autorizacion.BringToFront()
                                Frm_Autorizacion.Caso = "FACTURAR EXEDENTE CREDITO"
                                Frm_Autorizacion.lbl_Permiso.Text = "AUTORIZAR EMISION DE FACTURA CON CREDITO MAX. EXEDIDO"
                                Frm_Autorizacion.TopMost = True
                            End If

                            If Globales.Autorizado = False Then ' Verificamos si se autorizo el cambio
                                Btn_guardar.Enabled = True 'El cambio NO fue autorizado
                                Me.KeyPreview = True
                                Return False
                            Else
                                Globales.Autorizado = False
                            End If
                        Else
                            ' When the user already holds the permission, they are recorded as
                            ' their own authoriser in the audit entry below.
                            Globales.NombreAutorizado = Globales.Usuario
                        End If
                        ' The audit entry records both the cashier and Globales.NombreAutorizado
                        ' for the sale over the credit limit.
                        Globales.CreateAuditoria(Globales.Usuario, "Factura de clientes", $"Autoriza exedente en limite de crédito en cliente:{Frm_Main.txt_cedula.Text} en Caja: {Globales.ConfigCaja.NomCaja}", Date.Now, "Venta artículo exhibición", Globales.NombreAutorizado)
                    Else
                        Btn_guardar.Enabled = True
                        Me.KeyPreview = True
                        Return False
                    End If
                End If
                ' Only the PROFIT ERP needs a credit condition code; any other ERP value adds no
                ' extra check.
                Select Case Globales.ConfigPOS.TipoERP
                    Case "PROFIT"
                        If CodCondicionDeCreditoProfit = "" Then
                            FrmMensaje_SoloAceptar.Show("Debe agregar una Condicion a Credito", "Información del Sistema")
                            Btn_guardar.Enabled = True
                            Me.KeyPreview = True
                            Return False
                        End If
                    Case Else
                End Select
            End If

            ' The summed change from all payment rows is stored in the first row of the printer
            ' comments table, which must already exist.
            Globales.DT_ComentariosImpresora.Rows(0).Item("MontoCambio") = Cobros.Tables("LINE").AsEnumerable.Sum(Function(s) s.Field(Of Decimal)("MontoCambio"))

            Return True
        Catch ex As Exception
            ' Any unexpected exception rejects the save and shows its message.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            ' Like every other rejection, this restores Btn_guardar and KeyPreview so the form
            ' stays usable.
            Btn_guardar.Enabled = True
            Me.KeyPreview = True
            Return False
        End Try
    End Function
End Class
