' Removes the payment line selected in Grd_Pagos from the form's Cobros "LINE" table and rebuilds
' every total that depends on it. Deletion can first require confirmation, when change has been
' recorded, and a permission check or authorization dialog, for merchant transfers and mobile
' payments; each of these writes an audit entry. The matching row is then found by NroLinea, and
' its type-specific side effects run: Cashea voiding through the configured gateway, cleanup of
' the credit note's IGTF data, and removal of cash denominations. After that the handler renumbers
' the lines, recomputes the IGTF base and tax, drops IGTF lines that no longer apply, and
' refreshes the remaining, paid, USD and COP fields. IGTF lines tied to a credit note are deleted
' by re-entering this same handler, guided by the BanderaEliminarIGTFNC flag.
Imports System.Data.SqlClient
Imports EVSAZA.Frm_Main
Imports System.Management
Imports System.Drawing.Printing
Imports Newtonsoft.Json
Imports EVSAZA.Frm_Pago_Modulos
Imports GReaderApi
Imports KLK_ComponentesVisuales
Imports BarcodeStandard
Imports SkiaSharp

Partial Public Class Frm_Pago
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Eliminar.Click
        Try
            ' With no payment lines there is nothing to delete, so the handler returns before
            ' KeyPreview is turned off.
            If Grd_Pagos.Rows.Count = 0 Then Exit Sub
            ' Form-level key handling is suspended while the deletion runs; each later exit path,
            ' including the exception path through the tail, sets KeyPreview back to True.
            Me.KeyPreview = False
            Dim gidpagOM As Integer
            Dim HayOm As Boolean = False
            Dim I As Integer = 0
            Dim cobro As String
            Dim Totalizar As Decimal = 0

            Try
                I = Grd_Pagos.CurrentRow.Index
            Catch ex As Exception
            End Try
            cobro = Grd_Pagos.Rows.Item(I).Cells("TipoCobro").Value


            ' Registered change (vueltos) is invalidated by removing a payment, so the user must
            ' confirm before anything is deleted.
            If Globales.Vueltos IsNot Nothing AndAlso Globales.Vueltos.Tables.Count > 0 AndAlso Globales.Vueltos.Tables(0).Rows.Count > 0 Then
                If (FrmMensaje_AceptarCancelar.Show("Esta acción eliminara los vueltos registrados. ¿Desea eliminar la forma de pago?", "Información de sistema", "Aceptar", "Cancelar")) = Windows.Forms.DialogResult.OK Then
                    ' Users holding FRONT_EliminarVueltoEnCobro proceed directly; all others need
                    ' an authorization through Frm_Autorizacion.
                    Dim existeBoton As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_EliminarVueltoEnCobro")

                    If existeBoton = False Then
                        ' Autorizado is cleared before the dialog, so only a True value read
                        ' afterwards at the check below lets the deletion continue.
                        Globales.Autorizado = False
                        If Frm_Autorizacion.Created = False Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "ELIMINAR VUELTOS COBRO"
                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA VUELTOS REGISTRADOS"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "ELIMINAR VUELTOS COBRO"
                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA VUELTOS REGISTRADOS"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Globales.Autorizado = False Then
                            Me.KeyPreview = True
                            Exit Sub
                        Else
                            ' The flag is reset once it has been consumed, so the next protected
                            ' action starts unauthorized again.
                            Globales.Autorizado = False
                        End If

                    Else
                        ' With direct permission, the user is recorded as their own approver in
                        ' the audit entry.
                        Globales.NombreAutorizado = Globales.Usuario
                    End If

                    Dim mensajeAuditoriaElimFormaPagoConVueltos = $"Elimino Forma de Pago con Vueltos generados: Factura: {Frm_Main.Lbl_NumFactFiscal.Text} del cliente: {Frm_Main.lbl_idcliente.Text}/{Frm_Main.txt_nombre.Text} en Caja: {ConfigCaja.NomCaja}"
                    ' An audit record is written before the line is actually removed; it names the
                    ' fiscal invoice, the client and the till.
                    Globales.CreateAuditoria(Globales.Usuario, "Cobros", mensajeAuditoriaElimFormaPagoConVueltos, Date.Now(), "Cobros", Globales.NombreAutorizado)

                Else
                    Me.KeyPreview = True
                    Exit Sub
                End If
            End If

            Dim existeBotonMerchant As Boolean
            ' Only "Transferencia Merchant" and "Pago móvil" lines need extra permission, and only
            ' while the merchant connection is up.
            If ms.MerchantConectado Then
                If (cobro = "Transferencia Merchant" Or cobro = "Pago móvil") And ms.MerchantConectado Then
                    existeBotonMerchant = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_EliminarLineaCobroMerchant")
                    If existeBotonMerchant = False Then
                        ' The user is told that authorization is needed before the dialog opens;
                        ' the flow then mirrors the change-deletion authorization above.
                        FrmMensaje_SoloAceptar.Show("Se requiere autorzación para eliminar la forma de pago seleccionada.", "Información de sistema")
                        Globales.Autorizado = False
                        If Frm_Autorizacion.Created = False Then
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.Caso = "ELIMINA COBRO MERCHANT"
                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA COBRO MERCHANT"
                            Frm_Autorizacion.ShowDialog()
                            Frm_Autorizacion.TopMost = True
                        Else
                            Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                            Frm_Autorizacion.BringToFront()
                            Frm_Autorizacion.Caso = "ELIMINA COBRO MERCHANT"
                            Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA COBRO MERCHANT"
                            Frm_Autorizacion.TopMost = True
                        End If
                        If Globales.Autorizado = False Then
                            Me.KeyPreview = True
                            Exit Sub
                        Else
                            Globales.Autorizado = False
                        End If
                    Else
                        Globales.NombreAutorizado = Globales.Usuario
                    End If

                    Dim mensajeAuditoriaElimFormaPago = $"Elimino Forma de Pago: tipo: {cobro}, en Factura: {Frm_Main.Lbl_NumFactFiscal.Text} del cliente: {Frm_Main.lbl_idcliente.Text}/{Frm_Main.txt_nombre.Text} en Caja: {ConfigCaja.NomCaja}"
                    ' The audit text includes the payment type that is about to be deleted.
                    Globales.CreateAuditoria(Globales.Usuario, "Cobros", mensajeAuditoriaElimFormaPago, Date.Now(), "Cobros", Globales.NombreAutorizado)
                End If
            End If

            ' The loop runs backwards so that RemoveAt on the matched row cannot shift rows that
            ' have not been visited yet; rows in Deleted state are skipped because their values
            ' cannot be read.
            For index As Integer = Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
                If Not Cobros.Tables("LINE").Rows(index).RowState = DataRowState.Deleted Then
                    ' The target row is identified by its NroLinea matching the NroLinea cell of
                    ' the grid's current row, not by position.
                    If Cobros.Tables("LINE").Rows(index).Item("NroLinea") = Grd_Pagos.CurrentRow.Cells("NroLinea").Value Then

                        ' An IGTF line whose NTransaccion is filled belongs to a credit-note
                        ' payment; it can only be deleted during the cascade at the end, where
                        ' BanderaEliminarIGTFNC is set to True.
                        If AplicaIGTFNC = True And Cobros.Tables("LINE").Rows(index).Item("TipoCobro") = "IGTF" And Cobros.Tables("LINE").Rows(index).Item("NTransaccion") <> "" And BanderaEliminarIGTFNC = False Then
                            FrmMensaje_SoloAceptar.Show("No se puede eliminar el IGTF de un pago con nota de crédito", "Información de sistema")
                            Me.KeyPreview = True
                            Exit Sub
                        End If

                        ' The OM payment id is saved before the row disappears, because it is
                        ' needed afterwards to delete the row's cash denominations.
                        gidpagOM = Cobros.Tables("LINE").Rows(index).Item("IDpagoOM")

                        If Cobros.Tables("LINE").Rows(index).Item("TipoCobro") = "Efectivo OM" Then
                            HayOm = True
                        End If

                        ' Cashea payments are voided through the gateway selected by
                        ' TipoPasarelaPago; each gateway keeps its identifiers in different
                        ' columns. Any other gateway letter leaves the row to be deleted locally
                        ' with no void call.
                        If Cobros.Tables("LINE").Rows(index).Item("TipoCobro") = "Cashea" And ValidarCasheaPorPasarelaDePago Then

                            Select Case ConfigCaja.TipoPasarelaPago.ToUpper

                                Case "M"
                                    Dim NumeroTelefono As String = Cobros.Tables("LINE").Rows(index).Item("TarjetaCredito")
                                    AnularCasheaMegasoft(NumeroTelefono)
                                Case "S"
                                    Dim NumeroTelefono As String = Cobros.Tables("LINE").Rows(index).Item("TarjetaCredito")
                                    Dim Tarjeta As String = Cobros.Tables("LINE").Rows(index).Item("RifTrasnferencia")
                                    AnularCasheaSitef(NumeroTelefono, Tarjeta)
                                Case "I"
                                    Dim NumCuenta As String = Cobros.Tables("LINE").Rows(index).Item("NTransaccion")
                                    Dim NumeroTelefono As String = Cobros.Tables("LINE").Rows(index).Item("RifTrasnferencia")
                                    AnularCasheaInstaPago(NumCuenta, NumeroTelefono)
                            End Select

                        End If

                        ' Deleting a credit-note payment also removes its IGTF detail rows,
                        ' matched by NumFactFiscal = NTransaccion, and subtracts their Monto from
                        ' BaseIGTFNC. For example, a BaseIGTFNC of 500 with a matching detail of
                        ' 200 leaves 300.
                        If Cobros.Tables("LINE").Rows(index).Item("TipoCobro") = "Pago Nota de crédito" Then
                            If AplicaIGTFNC AndAlso DatosCobroIGTF.Tables.Count > 0 Then
                                Dim index2 As Integer
                                For index2 = DatosCobroIGTF.Tables(0).Rows.Count - 1 To 0 Step -1
                                    If Not DatosCobroIGTF.Tables(0).Rows(index2).RowState = DataRowState.Deleted Then
                                        If DatosCobroIGTF.Tables(0).Rows(index2).Item("NumFactFiscal") = Cobros.Tables("LINE").Rows(index).Item("NTransaccion") Then
                                            BaseIGTFNC -= DatosCobroIGTF.Tables(0).Rows(index2).Item("Monto")
                                            DatosCobroIGTF.Tables(0).Rows.RemoveAt(index2)
                                        End If
                                    End If
                                Next
                            End If

                            ' Every entry in ListNotaCredFormaPago whose Item1 equals this line's
                            ' NTransaccion is dropped, so that credit note can be applied again.
                            If ListNotaCredFormaPago.Any(Function(n) n.Item1 = Cobros.Tables("LINE").Rows(index).Item("NTransaccion")) Then
                                ListNotaCredFormaPago.RemoveAll(Function(Wr) Wr.Item1 = Cobros.Tables("LINE").Rows(index).Item("NTransaccion"))
                            End If
                        End If

                        ' RemoveAt takes the row out of the collection completely instead of
                        ' marking it Deleted.
                        Cobros.Tables("LINE").Rows.RemoveAt(index)

                        Dim cont As Integer = 0

                        For i = 0 To Cobros.Tables("LINE").Rows.Count - 1 Step 1
                            If Not Cobros.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                cont += 1
                                Cobros.Tables("LINE").Rows(i).Item("NroLinea") = cont
                                Totalizar += cobros.Tables("LINE").Rows(i).Item("Monto")
                            End If
                        Next

                        Dim baseIGTF As Decimal = 0

                        Dim impIGTF As Decimal = 0

                        ' IGTF only applies when both the company and this till enable it.
                        ' Otherwise base and tax stay 0.
                        If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then

                            ' The taxable base is always the "Efectivo OM" lines. "Transferencia
                            ' OM" lines and "Transferencia Merchant" lines with a non-empty
                            ' ComentarioUSD are added only when CobrarIGTFEnTransfOM is on.
                            Dim sumaPagosAplicanIGTF = From row In Cobros.Tables("LINE")
                                                       Let tipoCobroBase = row.Field(Of String)("TipoCobro")
                                                       Let comentarioUSD = row.Field(Of String)("ComentarioUSD")
                                                       Where tipoCobroBase = "Efectivo OM" OrElse (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso (tipoCobroBase = "Transferencia OM" OrElse (tipoCobroBase = "Transferencia Merchant" AndAlso Not String.IsNullOrEmpty(comentarioUSD))))
                                                       Select row.Field(Of Decimal)("Monto")

                            baseIGTF = sumaPagosAplicanIGTF.Sum()
                            ' The tax is a percentage of the base. For example, a base of 100 with
                            ' PorcIGTF 3 gives 3.
                            impIGTF = (baseIGTF * ConfigPOS.IGTF.PorcIGTF) / 100
                        End If

                        Txt_IGTF.Text = FormatNumber(impIGTF, -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                        Txt_baseIGTF.Text = baseIGTF

                        Dim SumIGTFPagoMerchant As Decimal = 0
                        If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                            ' This is the IGTF already entered as its own payment lines, compared
                            ' below with the tax just computed.
                            SumIGTFPagoMerchant = (From c In Cobros.Tables("LINE")
                                        Where Microsoft.VisualBasic.UCase(c.Field(Of String)("TipoCobro")) = "IGTF"
                                        Select c.Field(Of Decimal)("Monto")).Sum
                        End If

                        If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                            Txt_TpagarIGTF.Text = CDec(Txt_aPagar.Text) + CDec(Txt_IGTF.Text)
                            ' When no tax is due any more, or the IGTF lines already entered
                            ' exceed the new tax, every IGTF line is removed. For example,
                            ' deleting the only Efectivo OM line of 100 makes the tax 0, so an
                            ' existing IGTF line of 3 goes too.
                            If CDec(Txt_IGTF.Text) = 0 Or SumIGTFPagoMerchant > Txt_IGTF.Text Then
                                Dim lichtId As Integer

                                For indexIGTF As Integer = Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                    If Not Cobros.Tables("LINE").Rows(indexIGTF).RowState = DataRowState.Deleted Then
                                        If Cobros.Tables("LINE").Rows(indexIGTF).Item("TipoCobro") = "IGTF" Then
                                            ' The IGTF line's IDpagoOM is used to remove the cash
                                            ' denominations that were recorded for it.
                                            lichtId = Cobros.Tables("LINE").Rows(indexIGTF).Item("IDpagoOM")
                                            Cobros.Tables("LINE").Rows.RemoveAt(indexIGTF)
                                            For index2 = DenominacionEfectivoOM.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                                If Not DenominacionEfectivoOM.Tables("LINE").Rows(index2).RowState = DataRowState.Deleted Then
                                                    If CInt(DenominacionEfectivoOM.Tables("LINE").Rows(index2).Item("IDPagoOM")) = lichtId Then
                                                        DenominacionEfectivoOM.Tables("LINE").Rows.RemoveAt(index2)
                                                        DenominacionEfectivoOM.GetChanges()
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                Next

                                ' After IGTF lines are removed, numbering and Totalizar are
                                ' rebuilt from scratch. IGTF lines never enter the base, so the
                                ' recomputed base and tax only restate the values above, while
                                ' Totalizar drops the removed IGTF amounts.
                                cont = 0

                                Totalizar = 0

                                baseIGTF = 0

                                impIGTF = 0

                                For i = 0 To Cobros.Tables("LINE").Rows.Count - 1 Step 1
                                    If Not Cobros.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                        cont += 1
                                        Cobros.Tables("LINE").Rows(i).Item("NroLinea") = cont
                                        Totalizar += cobros.Tables("LINE").Rows(i).Item("Monto")
                                    End If
                                Next

                                Dim sumaPagosAplicanIGTF2 = From row In Cobros.Tables("LINE")
                                                            Let tipoCobroBase = row.Field(Of String)("TipoCobro")
                                                            Let comentarioUSD = row.Field(Of String)("ComentarioUSD")
                                                            Where tipoCobroBase = "Efectivo OM" OrElse (ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso (tipoCobroBase = "Transferencia OM" OrElse (tipoCobroBase = "Transferencia Merchant" AndAlso Not String.IsNullOrEmpty(comentarioUSD))))
                                                            Select row.Field(Of Decimal)("Monto")

                                baseIGTF = sumaPagosAplicanIGTF2.Sum()
                                impIGTF = (baseIGTF * ConfigPOS.IGTF.PorcIGTF) / 100

                                Txt_IGTF.Text = FormatNumber(impIGTF, -1, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                                Txt_baseIGTF.Text = baseIGTF

                            End If
                        End If

                        Dim montoIGTFPagoMerchant As Decimal = 0
                        If ConfigEmpresa.IGTF AndAlso ConfigCaja.IGTFCaja Then
                            ' The IGTF already paid is recomputed after any removal above, so the
                            ' outstanding IGTF below reflects the current lines.
                            montoIGTFPagoMerchant = (From c In Cobros.Tables("LINE")
                                        Where Microsoft.VisualBasic.UCase(c.Field(Of String)("TipoCobro")) = "IGTF"
                                        Select c.Field(Of Decimal)("Monto")).Sum
                        End If

                        ' This branch covers a sale whose base amount is already covered while
                        ' IGTF is still due, so Restan is measured against the total including
                        ' IGTF. For example, aPagar 100, IGTF 3 and Totalizar 100 give Restan 3.
                        If CDec(Txt_TpagarIGTF.Text) > CDec(Txt_aPagar.Text) And FormatNumber(Totalizar, 2) >= CDec(Txt_aPagar.Text) Then
                            Txt_Restan.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text) - Totalizar, 2)
                            Txt_Pagado.Text = FormatNumber(Totalizar, 2)
                            ' Outstanding IGTF is the computed tax minus the IGTF lines already
                            ' entered.
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - montoIGTFPagoMerchant, 2)
                            If montoIGTFPagoMerchant > 0 Then
                                Txt_Monto.Text = CDec(Txt_Restan.Text)
                            Else : Txt_Monto.Text = CDec(Txt_Restan.Text)
                            End If
                            ' The outstanding IGTF is also shown in USD at TasaUsd.
                            Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                            Txt_Monto1.Text = CDec(Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                            Txt_Monto1.Text = Txt_Restan.Text

                            ' TMontoIGTF is Restan alone once the base amount is paid; otherwise
                            ' the outstanding IGTF is added to it.
                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                            Else
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            End If

                        Else : Txt_Pagado.Text = FormatNumber(Totalizar, 2)
                            ' Here Restan is measured against the base amount only. For example,
                            ' aPagar 100, Totalizar 50, IGTF 3 and no IGTF lines give Restan 50,
                            ' Txt_Monto 53 and Txt_Monto1 50.
                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - Totalizar, 2)
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - montoIGTFPagoMerchant, 2)
                            ' When IGTF lines exist, the suggested amount excludes further IGTF.
                            ' Otherwise Txt_Monto includes it and Txt_Monto1 shows the amount
                            ' without it.
                            If montoIGTFPagoMerchant > 0 Then
                                Txt_Monto.Text = CDec(Txt_Restan.Text)
                                Txt_Monto1.Text = CDec(Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                            Else
                                Txt_Monto.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                                Txt_Monto1.Text = CDec(Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                            End If
                            Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)
                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text)
                            Else
                                Txt_TMontoIGTF.Text = CDec(Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            End If
                        End If

                        Try
                            ' The suggested amounts are converted to USD at TasaUsd, formatted to
                            ' 2 decimals and passed through Picardecimales with 2 places.
                            Dim usd As Decimal = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            If usd Mod 1 = 0 Then
                                usd = CDec(usd & ",00")
                            Else
                                usd = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            End If
                            usd = CDec(FormatNumber(usd, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            Dim usXX As Decimal = Globales.Picardecimales(usd, 2)
                            Txt_Usd.Text = usXX

                            Dim usd1 As Decimal = CDec(Txt_Monto1.Text) / ConfigPOS.TasaCambio.TasaUsd
                            If usd1 Mod 1 = 0 Then
                                usd1 = CDec(usd1 & ",00")
                            Else
                                usd1 = CDec(Txt_Monto1.Text) / ConfigPOS.TasaCambio.TasaUsd
                            End If
                            usd1 = CDec(FormatNumber(usd1, 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                            Dim usXX1 As Decimal = Globales.Picardecimales(usd1, 2)
                            Txt_Usd1.Text = usXX1

                        Catch
                        End Try

                        ' If the deleted line was "Efectivo OM", its cash denominations are
                        ' removed by matching IDPagoOM to the id saved before deletion.
                        If HayOm Then
                            For indexOM As Integer = DenominacionEfectivoOM.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                If Not DenominacionEfectivoOM.Tables("LINE").Rows(indexOM).RowState = DataRowState.Deleted Then
                                    If CInt(DenominacionEfectivoOM.Tables("LINE").Rows(indexOM).Item("IDPagoOM")) = gidpagOM Then
                                        DenominacionEfectivoOM.Tables("LINE").Rows.RemoveAt(indexOM)
                                        DenominacionEfectivoOM.GetChanges()
                                    End If
                                End If
                            Next

                        End If

                        ' Label10 is set to "Restan" here, so the reset of change state further
                        ' down always runs on this path.
                        Label10.Text = "Restan"

                        Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                        ' The remainder including IGTF is the total with IGTF minus what has been
                        ' paid.
                        Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(txt_Pagado.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                        ' The COP amount is the bolívar amount converted to USD, passed through
                        ' Picardecimales with 4 places, multiplied by the COP rate with its
                        ' currency symbol removed, and then brought to 2 places.
                        Dim valorMontoCop As Decimal = Picardecimales(Txt_Monto.Text / ConfigPOS.TasaCambio.TasaUsd, 4) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
                        valorMontoCop = Picardecimales(valorMontoCop, 2)
                        Txt_MontoCOP.Text = FormatNumber(CDec(valorMontoCop), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

                        ' When the grid has no rows left, every amount field is reset to the sale
                        ' totals shown on Frm_Main.
                        If Grd_Pagos.RowCount = 0 Then
                            Txt_aPagar.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_Restan.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_TpagarIGTF.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_TMontoIGTF.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(txt_Pagado.Text), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_Monto.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_Monto1.Text = FormatNumber(CDec(RemCurSymbol(Frm_Main.txt_total.Text)), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
                            Txt_Usd.Text = RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)
                            Txt_Usd1.Text = RemCurSymbol(Frm_Main.Txt_TotalUSD.Text)
                            Txt_MontoCOP.Text = RemCurSymbol(Frm_Main.Txt_totalCOP.Text)
                        End If

                        If Label10.Text = "Restan" Then
                            Btn_vuelto.Enabled = False
                            Txt_Monto.Enabled = True

                            ' Recorded change and its denominations are discarded, and the payment
                            ' snapshot is retaken from the current amounts, with ValorCambio reset
                            ' to 0.
                            DenominacionEfectivoVueltosOM.Clear()
                            Vueltos.Reset()

                            MontoApagarBS = Txt_Monto.Text
                            MontoApagarUSD = Txt_Usd.Text
                            ValorCambio = 0
                        End If

                        Me.KeyPreview = True

                        ' Once a credit-note payment is removed, its IGTF lines (IGTF with
                        ' NTransaccion filled) are deleted by selecting each one and clicking this
                        ' button again, with the flag set so that the guard above lets them
                        ' through. The index check is needed because each nested call shrinks the
                        ' table, and selecting by table index relies on grid rows being in the
                        ' same order as LINE rows.
                        If AplicaIGTFNC Then
                            For indexNC As Integer = Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                If indexNC < Cobros.Tables("LINE").Rows.Count AndAlso Cobros.Tables("LINE").Rows(indexNC).Item("TipoCobro") = "IGTF" AndAlso Cobros.Tables("LINE").Rows(indexNC).Item("NTransaccion") <> "" Then
                                    Grd_Pagos.ClearSelection()
                                    Grd_Pagos.CurrentCell = Grd_Pagos.Rows(indexNC).Cells("TipoCobro")
                                    Grd_Pagos.CurrentCell.Selected = True
                                    BanderaEliminarIGTFNC = True
                                    Btn_Eliminar.PerformClick()
                                End If
                            Next
                            ' The flag is cleared after the cascade, so a later manual deletion of
                            ' such an IGTF line is blocked again.
                            BanderaEliminarIGTFNC = False
                        End If

                        Dim montoMerchantCashea As Decimal

                        ' With no Cashea amount left, the merchant initial instalment is cleared.
                        montoMerchantCashea = (From s In Cobros.Tables("LINE")
                                                   Where Microsoft.VisualBasic.UCase(s.Field(Of String)("TipoCobro")) = Microsoft.VisualBasic.UCase("Cashea")
                                                   Select s.Field(Of Decimal)("Monto")).Sum

                        If montoMerchantCashea = 0 Then
                            CuotaInicialMerchant = 0
                        End If

                        Dim montoMerchantPagoMovil As Decimal
                        ' The Monto of every row in LINE is summed here; when that total is 0,
                        ' CuotaInicialMerchant is cleared as well.
                        montoMerchantPagoMovil = (From s In Cobros.Tables("LINE")
                                                  Select s.Field(Of Decimal)("Monto")).Sum

                        If montoMerchantPagoMovil = 0 Then
                            CuotaInicialMerchant = 0
                        End If

                        ' Save is enabled only when nothing remains to be paid, that is, when
                        ' Restan is exactly 0.
                        If CDec(Txt_Restan.Text) = 0 Then
                            Btn_guardar.Enabled = True
                        Else : Btn_guardar.Enabled = False
                        End If

                        ' An active payment-method promotion is checked again against the payments
                        ' that remain.
                        If CodPromocionFormaPago <> "" Then
                            VerificarPagoPromocionFormaPago()
                        End If

                        ' Deleting the loyalty-points payment, identified by the button's caption,
                        ' clears the points applied.
                        If cobro = Btn_PuntosFidelidad.Text Then
                            PuntosFidelidadFormaPago = 0
                        End If

                        ' A successful deletion returns here, so the tail after the Try runs only
                        ' when no line matched or an exception was caught.
                        Exit Sub
                    End If
                End If
            Next

        Catch ex As Exception
            ' Errors are shown to the user and execution continues into the tail, which restores
            ' the state of the form.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try
        ' The tail clears AplicaIGTFNC and the change data, retakes the payment snapshot and
        ' re-enables amount entry.
        AplicaIGTFNC = False
        DenominacionEfectivoVueltosOM.Clear()
        Vueltos.Reset()

        Txt_Monto.Enabled = True

        MontoApagarBS = Txt_Monto.Text
        MontoApagarUSD = Txt_Usd.Text
        ValorCambio = 0

        Me.KeyPreview = True

        Dim montoMerchantCashea2 As Decimal

        ' As in the success path, Cashea and total amounts of zero clear CuotaInicialMerchant.
        montoMerchantCashea2 = (From s In Cobros.Tables("LINE")
                   Where Microsoft.VisualBasic.UCase(s.Field(Of String)("TipoCobro")) = Microsoft.VisualBasic.UCase("Cashea")
                   Select s.Field(Of Decimal)("Monto")).Sum

        If montoMerchantCashea2 = 0 Then
            CuotaInicialMerchant = 0
        End If

        Dim montoMerchantPagoMovil2 As Decimal
        montoMerchantPagoMovil2 = (From s In Cobros.Tables("LINE")
                                  Select s.Field(Of Decimal)("Monto")).Sum

        If montoMerchantPagoMovil2 = 0 Then
            CuotaInicialMerchant = 0
        End If

        ' Save availability is re-derived from Restan here as well, since the early return above
        ' skips the tail.
        If CDec(Txt_Restan.Text) = 0 Then
            Btn_guardar.Enabled = True
        Else : Btn_guardar.Enabled = False
        End If

        ' The promotion check is repeated on this path too.
        If CodPromocionFormaPago <> "" Then
            VerificarPagoPromocionFormaPago()
        End If

    End Sub

End Class
