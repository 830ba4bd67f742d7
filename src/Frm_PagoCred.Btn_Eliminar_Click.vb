' Removes the selected payment line from a credit-document collection form and recomputes every
' total shown on screen. A click first gates the removal: it confirms that registered vueltos will
' be discarded, checks user permissions, falls back to the Frm_Autorizacion dialog when a
' permission is missing, and records an audit entry. The matching row is then removed from the
' Cobros "LINE" table, together with its dependent data: gateway annulment, credit-note IGTF rows,
' and cash denomination rows in DenominacionEfectivoOM. The remaining lines are renumbered and
' re-summed, IGTF is recalculated and stale IGTF lines are dropped, and the paid, remaining, USD
' and COP text boxes are rewritten. Amounts travel between steps as text in those boxes, so each
' calculation reads back values that earlier lines wrote with FormatNumber.
Partial Public Class Frm_PagoCred
    Inherits System.Windows.Forms.Form

#Region " Efectivo "

    ''' <summary>
    ''' Handles a single removal per click, except that IGTF lines tied to a credit note are removed
    ''' by re-entering this same handler through Btn_Eliminar.PerformClick with
    ''' BanderaEliminarIGTFNC set. A successful removal leaves through the Exit Sub near the end of
    ''' the loop. The trailing reset block after the outer Try runs only when no table row matched
    ''' the grid selection or when an exception was caught.
    ''' </summary>
    Private Sub Btn_Eliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Eliminar.Click
        ' Declared outside the Try and starting at zero; it accumulates the Monto of every
        ' surviving line after the removal.
        Dim Pagado As Decimal
        Try
            ' An empty grid returns here before KeyPreview is touched, so nothing needs restoring.
            If Me.Grd_Pagos.Rows.Count = 0 Then Exit Sub

            ' Form-level key handling is switched off while dialogs may be open. Every early Exit
            ' Sub below sets KeyPreview back to True before leaving.
            KeyPreview = False
            Dim idOM As Integer
            Dim BorraEfectivoOM As Boolean = False
            Dim linenum As Integer = 0
            Try
                ' If no row is current, the swallowed exception leaves linenum at 0, so the
                ' payment type is read from the first grid row.
                linenum = Grd_Pagos.CurrentRow.Index
            Catch ex As Exception
            End Try

            ' The payment type is captured before the row is removed, because the loyalty-points
            ' check at the end needs it afterwards.
            Dim TipodeCobro As String = CStr(Grd_Pagos.Rows(linenum).Cells("TipoCobro").Value)

            ' Only applies when the Vueltos data set holds at least one row in its first table; an
            ' empty or Nothing data set skips the confirmation.
            If Vueltos IsNot Nothing AndAlso Vueltos.Tables.Count > 0 AndAlso Vueltos.Tables(0).Rows.Count > 0 Then
                ' Saca de algun modo los vueltos
                If FrmMensaje_AceptarCancelar.Show("Esta acción eliminara los vueltos registrados. ¿Desea eliminar la forma de pago?", "Información de sistema", "Aceptar", "Cancelar") = 1 Then

                    ' A dialog result of 1 reaches this point; any other result restores
                    ' KeyPreview and cancels the removal.
                    Dim hasAccessFRONT_EliminarVueltoEnCobro As Boolean
                    hasAccessFRONT_EliminarVueltoEnCobro = ws.HasAccessFRONT(Usuario, "FRONT_EliminarVueltoEnCobro")

                    ' Without the permission, Autorizado is cleared and Frm_Autorizacion is shown
                    ' with the case name "ELIMINAR VUELTOS COBRO". The removal continues only if
                    ' Autorizado reads True afterwards, and it is then cleared again so the next
                    ' check starts from False.
                    If hasAccessFRONT_EliminarVueltoEnCobro = False Then
                        Autorizado = False
                        ' When Frm_Autorizacion already exists, it is only brought forward and no
                        ' modal wait happens. Autorizado therefore stays False from the line
                        ' above, and the method exits.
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
                        If Autorizado = False Then
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    Else
                        ' A user who holds the permission is recorded as their own authorizer;
                        ' otherwise NombreAutorizado keeps whatever value the authorization step
                        ' left.
                        NombreAutorizado = Usuario
                    End If

                    ' The audit text takes the client id and name from Frm_CobroFactura and the
                    ' register name from ConfigCaja.
                    Dim ResJsonVuelto As String = $"Elimino Forma de Pago con Vueltos generados en Cobro de documento credito del cliente: {Frm_CobroFactura.lbl_idcliente.Text}/{Frm_CobroFactura.Lbl_nombrecliente.Text} en Caja: {ConfigCaja.NomCaja}"
                    CreateAuditoria(Usuario, "Cobros", ResJsonVuelto, Date.Now, "Cobros", NombreAutorizado)
                Else
                    KeyPreview = True
                    Exit Sub
                End If
            End If
            ' Only the two payment types named on the next line, and only while
            ' ms.MerchantConectado is True, need the extra permission and audit entry.
            If ms.MerchantConectado = True Then
                If (TipodeCobro = "Transferencia Merchant" Or TipodeCobro = "Pago móvil") And ms.MerchantConectado = True Then

                    Dim hasAccessFRONT_EliminarLineaCobroMerchant As Boolean

                    hasAccessFRONT_EliminarLineaCobroMerchant = ws.HasAccessFRONT(Usuario, "FRONT_EliminarLineaCobroMerchant")

                    ' Same authorization pattern as the vueltos block above, but with a notice
                    ' shown first and a different case name passed to Frm_Autorizacion.
                    If hasAccessFRONT_EliminarLineaCobroMerchant = False Then
                        FrmMensaje_SoloAceptar.Show("Se requiere autorzación para eliminar la forma de pago seleccionada.", "Información de sistema")
                        Autorizado = False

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

                        If Autorizado = False Then
                            KeyPreview = True
                            Exit Sub
                        Else
                            Autorizado = False
                        End If
                    Else
                        NombreAutorizado = Usuario
                    End If

                    Dim ResJsonMerchant As String = $"Elimino Forma de Pago: tipo: {TipodeCobro}, en Cobro de documento credito del cliente: {Frm_CobroFactura.lbl_idcliente.Text}/{Frm_CobroFactura.Lbl_nombrecliente.Text} en Caja: {ConfigCaja.NomCaja}"
                    CreateAuditoria(Usuario, "Cobros", ResJsonMerchant, Date.Now, "Cobros", NombreAutorizado)
                End If
            End If
            ' Iterates in reverse because RemoveAt detaches rows and shifts later indexes. The
            ' target row is found by matching NroLinea with the selected grid row, not by grid
            ' index.
            For i As Integer = Me.Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
                If Cobros.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                    ' The comparison is between Object values, so it relies on late-bound equality
                    ' between the table cell and the grid cell.
                    If Cobros.Tables("LINE").Rows(i).Item("NroLinea") = Me.Grd_Pagos.CurrentRow.Cells("NroLinea").Value Then

                        ' An IGTF line carrying a non-empty NTransaccion belongs to a credit-note
                        ' payment. It cannot be removed directly; only the cascade further down,
                        ' which sets BanderaEliminarIGTFNC, gets past this check.
                        If AplicaIGTFNC And Cobros.Tables("LINE").Rows(i).Item("TipoCobro") = "IGTF" And Cobros.Tables("LINE").Rows(i).Item("NTransaccion") <> "" And BanderaEliminarIGTFNC = False Then
                            FrmMensaje_SoloAceptar.Show("No se puede eliminar el IGTF de un pago con nota de crédito", "Información de sistema")
                            KeyPreview = True
                            Exit Sub
                        End If

                        ' IDpagoOM is saved before the row is removed, because the denomination
                        ' cleanup after the totals still needs it.
                        idOM = CInt(Cobros.Tables("LINE").Rows(i).Item("IDpagoOM"))
                        If Cobros.Tables("LINE").Rows(i).Item("TipoCobro") = "Efectivo OM" Then
                            BorraEfectivoOM = True
                        End If
                        ' For this payment type, and only when ValidarCasheaPorPasarelaDePago is
                        ' on, the transaction is annulled through the gateway selected by
                        ' ConfigCaja.TipoPasarelaPago.
                        If Cobros.Tables("LINE").Rows(i).Item("TipoCobro") = "Cashea" And ValidarCasheaPorPasarelaDePago Then
                            ' The configured letter is upper-cased, so "m", "s" and "i" select the
                            ' same branches. Any other letter annuls nothing and the line is still
                            ' removed.
                            Dim TipoPasarela As String = ConfigCaja.TipoPasarelaPago.ToUpper() ' Cambiamos el valor a mayúsculas en la variable donde se evalúa
                            Select Case TipoPasarela
                                Case "M"
                                    ' Each gateway reads the transaction code from a different
                                    ' column: TarjetaCredito for "M" and "S", NTransaccion for
                                    ' "I". The last two also pass the RifTrasnferencia value.
                                    Dim CodigoTransaccion As String = CStr(Cobros.Tables("LINE").Rows(i).Item("TarjetaCredito"))
                                    AnularCasheaMegasoft(CodigoTransaccion)
                                Case "S"
                                    Dim CodigoTransaccion As String = CStr(Cobros.Tables("LINE").Rows(i).Item("TarjetaCredito"))
                                    Dim Banco As String = CStr(Cobros.Tables("LINE").Rows(i).Item("RifTrasnferencia"))
                                    AnularCasheaSitef(CodigoTransaccion, Banco)
                                Case "I"
                                    Dim CodigoTransaccion As String = CStr(Cobros.Tables("LINE").Rows(i).Item("NTransaccion"))
                                    Dim Banco As String = CStr(Cobros.Tables("LINE").Rows(i).Item("RifTrasnferencia"))
                                    AnularCasheaInstaPago(CodigoTransaccion, Banco)
                            End Select
                        End If

                        ' Removing a credit-note payment also removes what it contributed to the
                        ' credit-note IGTF: matching rows in DatosCobroIGTF and matching tuples in
                        ' ListNotaCredFormaPago.
                        If Cobros.Tables("LINE").Rows(i).Item("TipoCobro") = "Pago Nota de crédito" Then

                            If AplicaIGTFNC AndAlso DatosCobroIGTF.Tables.Count > 0 Then
                                ' Reverse loop, because rows are removed while iterating. Each
                                ' DatosCobroIGTF row whose NumFactFiscal equals this line's
                                ' NTransaccion has its Monto subtracted from BaseIGTFNC before it
                                ' is removed.
                                For x As Integer = DatosCobroIGTF.Tables(0).Rows.Count - 1 To 0 Step -1
                                    If DatosCobroIGTF.Tables(0).Rows(x).RowState <> DataRowState.Deleted Then
                                        If DatosCobroIGTF.Tables(0).Rows(x).Item("NumFactFiscal") = Cobros.Tables("LINE").Rows(i).Item("NTransaccion") Then
                                            BaseIGTFNC -= DatosCobroIGTF.Tables(0).Rows(x).Item("Monto")
                                            DatosCobroIGTF.Tables(0).Rows.RemoveAt(x)
                                        End If
                                    End If
                                Next
                            End If

                            ' Tuples are matched on Item4 against the line's NTransaccion;
                            ' RemoveAll drops every match, not just the first.
                            If ListNotaCredFormaPago.Any(Function(c) c.Item4 = Cobros.Tables("LINE").Rows(i).Item("NTransaccion")) Then
                                ListNotaCredFormaPago.RemoveAll(Function(c) c.Item4 = Cobros.Tables("LINE").Rows(i).Item("NTransaccion"))
                            End If
                        End If
                        ' The row is detached outright rather than marked Deleted, so the table
                        ' shrinks by one and later index-based loops see the new count.
                        Cobros.Tables("LINE").Rows.RemoveAt(i)

                        Dim nline As Integer = 0
                        For j As Integer = 0 To Cobros.Tables("LINE").Rows.Count - 1 Step 1
                            If Cobros.Tables("LINE").Rows(j).RowState <> DataRowState.Deleted Then
                                nline += 1
                                Cobros.Tables("LINE").Rows(j).Item("NroLinea") = nline
                                Pagado += Cobros.Tables("LINE").Rows(j).Item("Monto")
                            End If
                        Next

                        'Este bloque de código calcula el Impuesto para las Grandes Transacciones Financieras (IGTF) 
                        'basado en las transacciones seleccionadas, extendiendo la validación a nivel nacional.

                        Dim IgtfCalculado As Decimal = 0
                        ' Both stay 0 unless the company and the register both have IGTF enabled,
                        ' in which case the text boxes below are set to zero IGTF.
                        Dim BaseImponible As Decimal = 0

                        If Globales.ConfigEmpresa.IGTF AndAlso Globales.ConfigCaja.IGTFCaja Then

                            ' Se seleccionan y **filtran** las transacciones de tipo 'Efectivo OM', 'Transferencia OM' o 'Transferencia Merchant'.
                            Dim TransaccionesFiltradas = Cobros.Tables("LINE").AsEnumerable().Where(Function(row)
                                                                                                          ' Efectivo OM always counts toward the base.
                                                                                                          ' Transferencia OM counts only when
                                                                                                          ' CobrarIGTFEnTransfOM is on, and Transferencia
                                                                                                          ' Merchant also needs a non-empty ComentarioUSD.
                                                                                                          ' Example: 100 in Efectivo OM at PorcIGTF 3 gives
                                                                                                          ' (100 × 3) / 100 = 3.
                                                                                                          Dim TipoCobro As String = row.Field(Of String)("TipoCobro")
                                                                                                          Dim ComentarioUSD As String = row.Field(Of String)("ComentarioUSD")
                                                                                                          Return TipoCobro = "Efectivo OM" OrElse _
                                                                                                              (Globales.ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso _
                                                                                                              (TipoCobro = "Transferencia OM" OrElse _
                                                                                                              (TipoCobro = "Transferencia Merchant" AndAlso Not String.IsNullOrEmpty(ComentarioUSD))))
                                                                                                      End Function)

                            ' Se suma la propiedad 'Monto' de las transacciones filtradas para obtener la Base Imponible.
                            BaseImponible = TransaccionesFiltradas.Sum(Function(row) row.Field(Of Decimal)("Monto"))

                            ' Se calcula el monto del IGTF.
                            IgtfCalculado = (BaseImponible * ConfigPOS.IGTF.PorcIGTF) / 100

                        End If

                        ' Se asigna el valor calculado al control de texto.
                        Txt_IGTF.Text = FormatNumber(IgtfCalculado)

                        ' The base is written unformatted, unlike the IGTF amount above it.
                        Txt_baseIGTF.Text = BaseImponible

                        'FIN Este bloque de código calcula el Impuesto para las Grandes Transacciones Financieras (IGTF) 

                        Dim baseIGTF As Decimal = 0
                        ' Sums the IGTF lines that remain after the removal, matched
                        ' case-insensitively through UCase, for comparison with the freshly
                        ' computed IGTF.
                        If Globales.ConfigEmpresa.IGTF AndAlso Globales.ConfigCaja.IGTFCaja Then
                            ' Calcular el baseIGTF
                            baseIGTF = Me.Cobros.Tables("LINE").AsEnumerable() _
                                .Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) = "IGTF") _
                                .Sum(Function(c) c.Field(Of Decimal)("Monto"))
                        End If

                        'Si se borra los IGTF se recalcula sin la línia del IGTF
                        If Globales.ConfigEmpresa.IGTF AndAlso Globales.ConfigCaja.IGTFCaja Then
                            ' Establece el TpagarIGTF
                            Me.Txt_TpagarIGTF.Text = CDec(Me.Txt_aPagar.Text) + CDec(Me.Txt_IGTF.Text)

                            ' Comprobar si el IGTF está en CERO o Si el baseIGTF es mayor que el IGTF
                            If CDec(Me.Txt_IGTF.Text) = 0 Or CDbl(baseIGTF) > CDbl(Me.Txt_IGTF.Text) Then
                                ' Eliminar la linea de IGTF de la Grid y Localmente.
                                ' Buscar y eliminar el IGTF de la Grid y Localmente.
                                For index As Integer = Me.Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                    ' This loop runs when the new IGTF is zero or smaller than the
                                    ' IGTF lines already recorded. It removes every IGTF line
                                    ' along with its denomination rows. Example: with an IGTF line
                                    ' of 3 still present, removing the only Efectivo OM line gives
                                    ' a computed IGTF of 0, so that IGTF line is removed too.
                                    If Me.Cobros.Tables("LINE").Rows(index).RowState <> DataRowState.Deleted Then
                                        ' Verificar si el TipoCobro es "IGTF"
                                        If Me.Cobros.Tables("LINE").Rows(index).Item("TipoCobro") = "IGTF" Then
                                            ' The id is read before RemoveAt, because the removed
                                            ' row's values are needed to find its denomination
                                            ' rows.
                                            Dim rowIdIGTF As Integer = Me.Cobros.Tables("LINE").Rows(index).Item("IDpagoOM")
                                            ' Eliminar la fila de Cobros.LINE
                                            Me.Cobros.Tables("LINE").Rows.RemoveAt(index)
                                            ' Buscar la fila correspondiente en DenominacionEfectivoOM
                                            For indexIGTF As Integer = DenominacionEfectivoOM.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                                ' Denomination rows are matched to the removed IGTF
                                                ' line by IDPagoOM; all matches are removed.
                                                If DenominacionEfectivoOM.Tables("LINE").Rows(indexIGTF).RowState <> DataRowState.Deleted Then
                                                    ' Comprobar si IDPagoOM es igual a idPagoOM
                                                    If CInt(DenominacionEfectivoOM.Tables("LINE").Rows(indexIGTF).Item("IDPagoOM")) = rowIdIGTF Then
                                                        ' Eliminar la fila de DenominacionEfectivoOM
                                                        DenominacionEfectivoOM.Tables("LINE").Rows.RemoveAt(indexIGTF)
                                                        ' Realizar GetChanges()
                                                        DenominacionEfectivoOM.GetChanges()
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                Next
                                'Código para recalcular el IGTF y base cuando en la forma de pago es bs y se seleccionan varias en divisas
                                nline = 0
                                ' Because IGTF lines were just removed, numbering, Pagado and the
                                ' IGTF base are rebuilt from zero with the same rules used above.
                                Pagado = 0
                                IgtfCalculado = 0
                                BaseImponible = 0
                                ' Recalcular Pagado
                                For j As Integer = 0 To Cobros.Tables("LINE").Rows.Count - 1 Step 1
                                    If Cobros.Tables("LINE").Rows(j).RowState <> DataRowState.Deleted Then
                                        nline += 1
                                        Cobros.Tables("LINE").Rows(j).Item("NroLinea") = nline
                                        Pagado += Cobros.Tables("LINE").Rows(j).Item("Monto")
                                    End If
                                Next
                                'Recalcular IGTF Y Baseigtf
                                Dim TransaccionesFiltradasBs = Cobros.Tables("LINE").AsEnumerable().Where(Function(row)
                                                                                                                Dim TipoCobro As String = row.Field(Of String)("TipoCobro")
                                                                                                                Dim ComentarioUSD As String = row.Field(Of String)("ComentarioUSD")
                                                                                                                Return TipoCobro = "Efectivo OM" OrElse _
                                                                                                                    (Globales.ConfigPOS.IGTF.CobrarIGTFEnTransfOM AndAlso _
                                                                                                                    (TipoCobro = "Transferencia OM" OrElse _
                                                                                                                    (TipoCobro = "Transferencia Merchant" AndAlso Not String.IsNullOrEmpty(ComentarioUSD))))
                                                                                                            End Function)

                                ' Se suma la propiedad 'Monto' de las transacciones filtradas para obtener la Base Imponible.
                                BaseImponible = TransaccionesFiltradasBs.Sum(Function(row) row.Field(Of Decimal)("Monto"))

                                ' Se calcula el monto del IGTF.
                                IgtfCalculado = (BaseImponible * ConfigPOS.IGTF.PorcIGTF) / 100

                                ' Se asigna el valor calculado al control de texto.
                                Txt_IGTF.Text = FormatNumber(IgtfCalculado)
                                ' This overwrites the base and IGTF shown earlier, so the text
                                ' boxes reflect the table without its stale IGTF lines.
                                Txt_baseIGTF.Text = BaseImponible


                            End If


                        End If


                        ' Calcular el baseIGTFSum
                        Dim baseIGTFSum As Decimal = 0

                        ' Computed after the optional IGTF cleanup, so it only counts IGTF lines
                        ' still present. It stays 0 when IGTF is disabled.
                        If Globales.ConfigEmpresa.IGTF AndAlso Globales.ConfigCaja.IGTFCaja Then
                            baseIGTFSum = Me.Cobros.Tables("LINE").AsEnumerable() _
                                .Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) = "IGTF") _
                                .Sum(Function(c) c.Field(Of Decimal)("Monto"))
                        End If

                        ' Calcular el baseIGTF
                        Dim PagadoMenosbaseIGTF As Decimal = 0
                        ' Sums every line except IGTF lines, whether or not IGTF is enabled.
                        PagadoMenosbaseIGTF = Me.Cobros.Tables("LINE").AsEnumerable() _
                            .Where(Function(c) UCase(c.Field(Of String)("TipoCobro")) <> "IGTF") _
                            .Sum(Function(c) c.Field(Of Decimal)("Monto"))


                        ' While the non-IGTF lines still fall short of the amount due, IGTF lines
                        ' are left out of Pagado. Example: with aPagar 500 and lines of 300 cash
                        ' plus 9 IGTF, Pagado becomes 300 rather than 309.
                        If PagadoMenosbaseIGTF < CDec(Me.Txt_aPagar.Text) Then Pagado = PagadoMenosbaseIGTF


                        ' This branch applies when IGTF raises the total and the base amount is
                        ' already covered, so the remainder is measured against the total
                        ' including IGTF. Example: with aPagar 500, TpagarIGTF 515 and Pagado 500,
                        ' Restan becomes 15.
                        If CDec(Me.Txt_TpagarIGTF.Text) > CDec(Me.Txt_aPagar.Text) And CDbl(FormatNumber(Pagado, 2)) >= CDec(Me.Txt_aPagar.Text) Then

                            Txt_Restan.Text = FormatNumber(CDec(Me.Txt_TpagarIGTF.Text) - Pagado, 2)
                            Txt_Pagado.Text = FormatNumber(Pagado, 2)
                            ' The IGTF still owed is the computed IGTF minus the IGTF lines
                            ' already recorded.
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Me.Txt_IGTF.Text) - baseIGTFSum, 2)

                            If baseIGTFSum > 0 Then
                                Txt_Monto.Text = CDec(Me.Txt_Restan.Text)

                            Else
                                Txt_Monto.Text = CDec(Me.Txt_Restan.Text)
                            End If

                            ' Bolívar amounts are converted to USD by dividing by
                            ' ConfigPOS.TasaCambio.TasaUsd.
                            Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)

                            Txt_Monto1.Text = CDec(Me.Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                            Txt_Monto1.Text = Me.Txt_Restan.Text

                            ' Once the base is fully paid, the total shown with IGTF equals the
                            ' remainder; otherwise the outstanding IGTF is added to it.
                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                                Me.Txt_TMontoIGTF.Text = CDec(Me.Txt_Restan.Text)
                            Else
                                Txt_TMontoIGTF.Text = CDec(Me.Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                            End If
                        Else
                            ' This branch applies when IGTF adds nothing or the base is not yet
                            ' covered, so Restan is measured against aPagar alone.
                            Txt_Pagado.Text = FormatNumber(Pagado, 2)

                            Txt_Restan.Text = FormatNumber(CDec(Txt_aPagar.Text) - Pagado, 2)
                            Txt_MontoIGTF.Text = FormatNumber(CDec(Txt_IGTF.Text) - baseIGTFSum, 2)

                            ' When IGTF lines already exist, Txt_Monto is just the remainder;
                            ' otherwise the outstanding IGTF is added. Example: with Restan 200,
                            ' MontoIGTF 6 and no IGTF line, Txt_Monto is 206 and Txt_Monto1 is
                            ' 200.
                            If baseIGTFSum > 0 Then
                                Txt_Monto.Text = CDec(Me.Txt_Restan.Text)
                                Txt_Monto1.Text = CDec(Me.Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                            Else
                                Txt_Monto.Text = CDec(Me.Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)
                                Txt_Monto1.Text = CDec(Me.Txt_Monto.Text) - CDec(Txt_MontoIGTF.Text)
                            End If

                            Txt_MontoIGTF_usd.Text = FormatNumber(CDec(Txt_MontoIGTF.Text) / ConfigPOS.TasaCambio.TasaUsd, 2)

                            If CDec(Txt_Pagado.Text) >= CDec(Txt_aPagar.Text) Then
                                Me.Txt_TMontoIGTF.Text = CDec(Me.Txt_Restan.Text)

                            Else
                                Txt_TMontoIGTF.Text = CDec(Me.Txt_Restan.Text) + CDec(Txt_MontoIGTF.Text)

                            End If
                        End If

                        ' Any conversion failure here, such as a zero TasaUsd or unparsable text,
                        ' is swallowed, and both USD boxes keep their previous values.
                        Try
                            Dim VentaTotal As Decimal = (CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd)
                            ' Mod 1 = 0 tests for a whole quotient. Both branches end by rounding
                            ' with FormatNumber and then passing the value through PicarDecimales
                            ' with 2. Example: a Txt_Monto of 360 at a TasaUsd of 36 gives 10.
                            If VentaTotal Mod 1 = 0 Then
                                VentaTotal = (VentaTotal & ",00")
                            Else
                                VentaTotal = CDec(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd
                            End If
                            VentaTotal = FormatNumber(VentaTotal, 2)
                            Dim VentaTotal2 As Decimal = PicarDecimales(VentaTotal, 2)
                            Txt_Usd.Text = VentaTotal2
                            ' The same conversion is applied to Txt_Monto1 to fill the second USD
                            ' box.
                            Dim Faltante As Decimal = CDec(Txt_Monto1.Text) / ConfigPOS.TasaCambio.TasaUsd
                            If Faltante Mod 1 = 0 Then
                                Faltante = Faltante & ",00"
                            Else
                                Faltante = CDec(Txt_Monto1.Text) / ConfigPOS.TasaCambio.TasaUsd
                            End If
                            Faltante = FormatNumber(Faltante, 2)
                            Dim Faltante2 As Decimal = PicarDecimales(Faltante, 2)
                            Txt_Usd1.Text = Faltante2

                        Catch
                        End Try

                        ' When the removed line was Efectivo OM, its cash denomination rows are
                        ' removed by the IDpagoOM captured before the row was removed.
                        If BorraEfectivoOM = True Then

                            For j As Integer = DenominacionEfectivoOM.Tables("LINE").Rows.Count - 1 To 0 Step -1

                                If DenominacionEfectivoOM.Tables("LINE").Rows(j).RowState <> DataRowState.Deleted Then
                                    If CInt(DenominacionEfectivoOM.Tables("LINE").Rows(j).Item("IDPagoOM")) = idOM Then
                                        DenominacionEfectivoOM.Tables("LINE").Rows.RemoveAt(j)
                                        DenominacionEfectivoOM.GetChanges()
                                    End If
                                End If
                            Next
                        End If

                        ' The label is set here unconditionally, so the block that checks for
                        ' "Restan" further down always runs on this path.
                        Me.Label10.Text = "Restan"

                        ' The total including IGTF and the remainder including IGTF are refreshed
                        ' from the boxes written above.
                        Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                        Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

                        ' The COP amount is the bolívar amount converted to USD and truncated to 4
                        ' places, multiplied by the COP rate once RemCurSymbol has removed its
                        ' currency symbol, then truncated to 2 places. Example: 360 / 36 = 10,
                        ' times a rate of 4000 gives 40000.
                        Dim MonCOP As Decimal = PicarDecimales(CDec(CDbl(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd), 4) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
                        MonCOP = PicarDecimales(MonCOP, 2)
                        Txt_MontoCOP.Text = FormatNumber(MonCOP, 2)

                        ' ==============================================================================
                        '   Actualizar lo mostrado en la pantalla de Cobro de Factura
                        ' HELP: Solo funciona cuando una de las propiedades de Combobox fue modificada
                        ' ==============================================================================
                        If Grd_Pagos.RowCount = 0 Then

                            ' With no payment lines left, every amount box is reset from the
                            ' amounts due shown on Frm_CobroFactura, discarding the values
                            ' computed above.
                            Txt_Usd.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrarUsd.Text), 2)
                            Txt_Monto.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrar.Text), 2)
                            Txt_aPagar.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrar.Text), 2)
                            Txt_Restan.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrar.Text), 2)
                            Txt_TpagarIGTF.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrar.Text), 2)
                            Txt_TMontoIGTF.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrar.Text), 2)
                            Txt_aPagarMasIGTF.Text = FormatNumber(CDec(Txt_TpagarIGTF.Text), 2)
                            Txt_RestanMasIGTF.Text = FormatNumber(CDec(Txt_aPagarMasIGTF.Text) - CDec(Txt_Pagado.Text), 2)

                            Txt_Monto.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrar.Text), 2)
                            Txt_Monto1.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrar.Text), 2)

                            Txt_Usd.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrarUsd.Text), 2)
                            Txt_Usd1.Text = FormatNumber(CDec(Frm_CobroFactura.Txt_aCobrarUsd.Text), 2)

                            MonCOP = PicarDecimales(CDec(CDbl(Txt_Monto.Text) / ConfigPOS.TasaCambio.TasaUsd), 4) * CDec(RemCurSymbol(Txt_tasaCOP.Text))
                            MonCOP = PicarDecimales(MonCOP, 2)
                            Txt_MontoCOP.Text = FormatNumber(MonCOP, 2)
                        End If
                        '---------------------------------------------------------------------------------

                        If Me.Label10.Text = "Restan" Then
                            ' Removing a line discards any registered vueltos. The amounts due in
                            ' bolívars and USD are snapshotted from the boxes, and ValorCambio is
                            ' reset.
                            Btn_vuelto.Enabled = False
                            Txt_Monto.Enabled = True
                            DenominacionEfectivoVueltosOM.Clear()
                            Vueltos.Reset()
                            MontoApagarBS = CDec(Txt_Monto.Text)
                            MontoApagarUSD = CDec(Txt_Usd.Text)
                            ValorCambio = 0
                        End If

                        ' KeyPreview is restored before the cascade below, so nested calls start
                        ' with the form's key handling enabled.
                        KeyPreview = True

                        ' Each IGTF line tied to a credit note is selected in the grid and removed
                        ' through a nested click with BanderaEliminarIGTFNC set, which lets it
                        ' past the guard near the top. The j < Count recheck is needed because
                        ' each nested call shrinks the table. The selection uses grid row j, so it
                        ' relies on the grid rows being in the same order as the table rows.
                        If AplicaIGTFNC Then
                            For j As Integer = Cobros.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                If j < Cobros.Tables("LINE").Rows.Count AndAlso Cobros.Tables("LINE").Rows(j).Item("TipoCobro") = "IGTF" AndAlso Cobros.Tables("LINE").Rows(j).Item("NTransaccion") <> "" Then
                                    Grd_Pagos.ClearSelection()
                                    Grd_Pagos.CurrentCell = Grd_Pagos.Rows(j).Cells("TipoCobro")
                                    Grd_Pagos.CurrentCell.Selected = True
                                    BanderaEliminarIGTFNC = True
                                    Btn_Eliminar.PerformClick()
                                End If
                            Next
                            ' The flag is cleared once the cascade finishes, so later manual
                            ' clicks are blocked by the guard again.
                            BanderaEliminarIGTFNC = False
                        End If

                        ' When no line of that payment type remains (case-insensitive match),
                        ' CuotaInicialMerchant is reset.
                        Dim SumTotalCashea As Decimal = (From s As DataRow In Cobros.Tables("LINE") _
                                Where UCase(s.Field(Of String)("TipoCobro")) = UCase("Cashea") _
                                Select s.Field(Of Decimal)("Monto")).Sum

                        If SumTotalCashea = 0 Then
                            CuotaInicialMerchant = 0
                        End If

                        ' Sums every line's Monto regardless of type; a zero total also resets
                        ' CuotaInicialMerchant.
                        Dim SumTotalCashea2 As Decimal = (From s As DataRow In Cobros.Tables("LINE") _
                                Select s.Field(Of Decimal)("Monto")).Sum

                        If SumTotalCashea2 = 0 Then
                            CuotaInicialMerchant = 0
                        End If

                        ' Saving is enabled only when the remaining amount is exactly zero.
                        If CDec(Txt_Restan.Text) = 0 Then
                            Me.Btn_guardar.Enabled = True
                        Else
                            Me.Btn_guardar.Enabled = False
                        End If


                        ' Loyalty points used as payment are cleared when the removed line's type
                        ' equals the caption of Btn_PuntosFidelidad.
                        If TipodeCobro = Btn_PuntosFidelidad.Text Then
                            PuntosFidelidadFormaPago = 0
                        End If

                        ' Leaving here skips the trailing reset block, which is reached only after
                        ' an exception or when no row matched.
                        Exit Sub
                    End If
                End If
            Next

        Catch ex As Exception

            ' The error text is shown and execution falls through to the reset block below rather
            ' than leaving the method.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información de sistema")
        End Try
        ' Unlike the success path, this path also clears AplicaIGTFNC, alongside the vueltos data.
        AplicaIGTFNC = False
        DenominacionEfectivoVueltosOM.Clear()
        Vueltos.Reset()

        Txt_Monto.Enabled = True
        ' The amounts due are snapshotted from the current text boxes; CDec throws here if they
        ' hold unparsable text, since this block is outside the Try.
        MontoApagarBS = CDec(Txt_Monto.Text)
        MontoApagarUSD = CDec(Txt_Usd.Text)
        ValorCambio = 0

        ' KeyPreview is restored on this path as well, including after a caught exception.
        KeyPreview = True

        'Esto se hace en caso que se quiera eliminar una forma de cobro con MerchantPro
        Dim SumCashea As Decimal = (From s As DataRow In Cobros.Tables("LINE") _
                Where UCase(s.Field(Of String)("TipoCobro")) = UCase("Cashea") _
                Select s.Field(Of Decimal)("Monto")).Sum

        ' The same check as in the success path: if no line of that payment type remains,
        ' CuotaInicialMerchant is reset.
        If SumCashea = 0 Then
            CuotaInicialMerchant = 0
        End If

        Dim SumCobros As Decimal = (From s As DataRow In Cobros.Tables("LINE") _
                Select s.Field(Of Decimal)("Monto")).Sum

        ' An empty or zero-total table also resets CuotaInicialMerchant.
        If SumCobros = 0 Then
            CuotaInicialMerchant = 0
        End If

        ' The save button follows the remaining amount, enabled only at exactly zero.
        If CDec(Txt_Restan.Text) = 0 Then
            Me.Btn_guardar.Enabled = True
        Else
            Me.Btn_guardar.Enabled = False
        End If
    End Sub

#End Region

End Class
