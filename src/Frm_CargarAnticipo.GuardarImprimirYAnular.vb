' Handles the customer advance-payment form's buttons and amount boxes: removing a payment line,
' saving the advance, printing its receipt, voiding a saved advance, and keeping the Bs and USD
' amount boxes in step. All of them work on the shared DatosAnticipo dataset, whose "LINE" table
' holds the payment lines, "HDR" the header and "HIST" the receivable history row, with
' DenominacionEfectivoOM holding cash denominations tied to lines by IDPagoOM. Saving and voiding
' both fill HDR and HIST and send the whole dataset through Ws.CreateAnticipoCliente, where a
' result of "0" means success. Enter steps from the lot box to the transaction box to an amount
' box, and from an amount box it adds the line through Btn_Agregar.
Imports DevComponents.DotNetBar.Controls
Imports KLK_ComponentesVisuales.Buttons

Partial Public Class Frm_CargarAnticipo
    Inherits System.Windows.Forms.Form

    '****************************************************************************************
    '* ELIMINAR UNA LINEA DE PAGO DE ANTICIPO
    '****************************************************************************************
    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click

        ' KeyPreview is switched off while this runs and set back to True on every exit: denied
        ' authorization, after a deletion, and after the Try. Form-level key handling therefore
        ' cannot fire halfway through a deletion.
        Try
            Me.KeyPreview = False

            'DECLARACION DE VARIABLES
            Dim INT_NRO_LINEA As Integer
            ' Records whether the removed line was "Efectivo OM" cash, which decides whether its
            ' denomination rows must go too.
            Dim esefectivo As Boolean = False
            ' //////////////////////////////////////////////////////////////////////////

            'NRO DE LINEA
            For ee As Integer = DatosAnticipo.Tables("LINE").Rows.Count - 1 To 0 Step -1
                ' Walks LINE from the end so that RemoveAt on the match cannot shift rows not yet
                ' visited. Rows already in the Deleted state are skipped because their items
                ' cannot be read normally.
                If CBool(DatosAnticipo.Tables("LINE").Rows(ee).RowState <> DataRowState.Deleted) Then

                    ' Matches on the NroLinea shown in the grid's current row. If no row is
                    ' current, CurrentRow is Nothing and the resulting exception ends up in the
                    ' Catch message.
                    If DatosAnticipo.Tables("LINE").Rows(ee).Item("NroLinea") = Grd_Anticipos.CurrentRow.Cells("NroLinea").Value Then

                        If ms.MerchantConectado Then
                            ' A "Transferencia Merchant" or "Pago móvil" line can only be removed
                            ' while the merchant is connected if the user holds
                            ' FRONT_EliminarLineaCobroMerchant or someone authorizes it through
                            ' Frm_Autorizacion.
                            If (DatosAnticipo.Tables("LINE").Rows(ee).Item("TipoCobro") = "Transferencia Merchant" Or DatosAnticipo.Tables("LINE").Rows(ee).Item("TipoCobro") = "Pago móvil") And ms.MerchantConectado Then
                                Dim autorizadoPermiso As Boolean = Ws.HasAccessFRONT(Usuario, "FRONT_EliminarLineaCobroMerchant")
                                If Not autorizadoPermiso Then
                                    ' Autorizado is cleared before asking, so a value left over
                                    ' from an earlier request cannot count for this one.
                                    Autorizado = False
                                    If Not Frm_Autorizacion.Created Then
                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.Caso = "ELIMINA COBRO MERCHANT"
                                        Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA COBRO MERCHANT"
                                        ' ShowDialog blocks until the authorization form closes,
                                        ' so Autorizado is read only after the form has finished.
                                        Frm_Autorizacion.ShowDialog()
                                        Frm_Autorizacion.TopMost = True
                                    Else
                                        ' If the authorization form already exists, it is only
                                        ' relabeled and brought forward, not shown modally, so
                                        ' Autorizado is tested straight away.
                                        Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                                        Frm_Autorizacion.BringToFront()
                                        Frm_Autorizacion.Caso = "ELIMINA COBRO MERCHANT"
                                        Frm_Autorizacion.lbl_Permiso.Text = "ELIMINA COBRO MERCHANT"
                                        Frm_Autorizacion.TopMost = True
                                    End If

                                    ' Without authorization the line stays and key preview is
                                    ' restored. With authorization the flag is cleared again so it
                                    ' cannot carry over to the next deletion.
                                    If Not Autorizado Then
                                        Me.KeyPreview = True
                                        Exit Sub
                                    Else
                                        Autorizado = False
                                    End If
                                Else
                                    ' A user who holds the right is recorded as the authorizer.
                                    NombreAutorizado = Usuario
                                End If
                            End If
                        End If

                        ' IDpagoOM, not the displayed line number, links this line to its rows in
                        ' DenominacionEfectivoOM, so it is read before the row is removed.
                        INT_NRO_LINEA = CInt(DatosAnticipo.Tables("LINE").Rows(ee).Item("IDpagoOM"))

                        If DatosAnticipo.Tables("LINE").Rows(ee).Item("TipoCobro") = "Efectivo OM" Then esefectivo = True

                        ' RemoveAt takes the row out of the collection entirely instead of marking
                        ' it Deleted.
                        DatosAnticipo.Tables("LINE").Rows.RemoveAt(ee)

                        'RENUMERAR LA LINEA
                        Dim NewLine As Byte = 0
                        For jj As Integer = 0 To DatosAnticipo.Tables("LINE").Rows.Count - 1
                            If Not CBool(DatosAnticipo.Tables("LINE").Rows(jj).RowState = DataRowState.Deleted) Then
                                NewLine += 1
                                DatosAnticipo.Tables("LINE").Rows(jj).Item("NroLinea") = NewLine
                            End If
                        Next

                        'SI ES EFECTIVO OM ELIMINAR DE LA TABLA DE DENOMINACION DE EFECTIVO
                        If esefectivo Then
                            ' Runs backwards so each RemoveAt keeps the remaining indexes valid.
                            ' Every denomination row with the removed line's IDPagoOM is dropped,
                            ' not just the first one.
                            For k As Integer = CType(DenominacionEfectivoOM.Tables("LINE").Rows.Count - 1, Integer) To 0 Step -1
                                If DataRowState.Deleted <> DenominacionEfectivoOM.Tables("LINE").Rows(k).RowState Then
                                    If CInt(DenominacionEfectivoOM.Tables("LINE").Rows(k).Item("IDPagoOM")) = INT_NRO_LINEA Then
                                        DenominacionEfectivoOM.Tables("LINE").Rows.RemoveAt(k)
                                        DenominacionEfectivoOM.GetChanges()
                                    End If
                                End If
                            Next
                        End If

                        'CALCULAR TOTALES EN BS Y EN DOLARES
                        Dim TotalCordoba As Decimal = 0 : Dim totaldolar As Decimal = 0

                        ' Both totals are recomputed from all remaining LINE rows: Monto in Bs and
                        ' MontoUsd in dollars. Field(Of Decimal) throws on a null amount, which
                        ' ends in the Catch.
                        TotalCordoba = DatosAnticipo.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("Monto"))
                        totaldolar = DatosAnticipo.Tables("LINE").AsEnumerable().Sum(Function(r) r.Field(Of Decimal)("MontoUsd"))

                        Txt_TotalBs.Text = FormatNumber(TotalCordoba, 2)
                        Txt_TotalUsd.Text = FormatNumber(totaldolar, 2)

                        Me.KeyPreview = True
                        ' Only the first matching line is handled; leaving here ends the loop.
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            ' Any failure shows the exception text, and key preview is still restored below.
            FrmMensaje_SoloAceptar.Show(Err.Description, "Información de sistema")
        End Try

        Me.KeyPreview = True
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* Cargar anticipo a la base del cliente
    '****************************************************************************************
    Private Sub Btn_Guardar_Click(sender As Object, e As EventArgs) Handles Btn_Guardar.Click
        ' Cedula, name and a nonzero USD total are checked before anything is built or sent.
        If Txt_cedula.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar una cedula", "Información del Sistema")
            Txt_cedula.Focus()

            Exit Sub
        End If

        If Txt_nomcliente.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar un Nombre", "Información del Sistema")
            Txt_nomcliente.Focus()

            Exit Sub
        End If

        ' CDec runs outside the Try, so non-numeric text in the total box throws here.
        If CDec(Txt_TotalUsd.Text) = 0 Then
            FrmMensaje_SoloAceptar.Show("El monto abonado debe ser mayor a cero", "Información del Sistema")
            Exit Sub
        End If

        Try
            'LIMPIAR TABLAS TEMPORALES DE LA RECEPCION DEL ANTICIPO
            If DatosAnticipo.Tables("HDR").Rows.Count > 0 Then DatosAnticipo.Tables("HDR").Clear()
            ' HDR and HIST are emptied so that the dataset sent carries only the header and
            ' history rows built below, next to the existing LINE rows.
            If DatosAnticipo.Tables("HIST").Rows.Count > 0 Then DatosAnticipo.Tables("HIST").Clear()

            ' Si el saldo a favor  es mayor 0 , quiere decir que tiene cobros almacenados y NO a utilizado ese anticipo por lo cual no podemos modificar el valor anterior desde su POS
            Dim SaldoaFavorCliente As New DataSet
            Dim saldoanteriorFav As Decimal
            Dim nuevoSaldoFav As Decimal : nuevoSaldoFav = 0
            ' Reads the customer's current USD credit balance from the service and adds this
            ' advance to it. For example, a balance of 20.00 plus 15.50 gives a new balance of
            ' 35.50 for the history row.
            SaldoaFavorCliente = Ws.GetSaldoAFavorCliente(DatosCliente.Tables(0).Rows(0)("CodCliente"))
            saldoanteriorFav = CDec(SaldoaFavorCliente.Tables(0).Rows(0)("SaldoaFavorUSD"))
            nuevoSaldoFav = saldoanteriorFav + CDec(Txt_TotalUsd.Text)

            'TRASLADAR EL ANTICIPO A LA TABLA
            Dim newRow As DataRow = DatosAnticipo.Tables("HDR").NewRow
            newRow("NroDoc") = Lbl_AnticipoCliente.Text
            ' Customer code and RIF come from row 0 of DatosCliente, so a customer must already be
            ' loaded.
            newRow("CodCliente") = DatosCliente.Tables(0).Rows(0)("CodCliente")
            newRow("Rif") = DatosCliente.Tables(0).Rows(0)("RifCliente")
            newRow("NomCliente") = Txt_nomcliente.Text
            newRow("Telefono") = Txt_telefono.Text
            newRow("Direccion") = Txt_direccion.Text
            newRow("CodApertura") = CodApertura
            newRow("CodCaja") = ConfigCaja.CodCaja
            newRow("NombreVendedorPOS") = NombreVendedorPOS
            newRow("CodigoVendedorPOS") = CodigoVendedorPOS
            ' Balances and amounts are assigned as text from the boxes, and the DataTable converts
            ' them to each column's type.
            newRow("SaldoAnterior") = Txt_SaldoBs.Text
            newRow("SaldoAnteriorUSD") = Txt_SaldoUSD.Text
            newRow("Monto") = Txt_TotalBs.Text
            newRow("MontoUSD") = Txt_TotalUsd.Text
            newRow("Comentario") = Txt_comentario.Text
            newRow("Fecha") = Date.Today
            newRow("Hora") = Date.Now.TimeOfDay
            newRow("TasaUSD") = ConfigPOS.TasaCambio.TasaUsd
            newRow("TasaEUR") = ConfigPOS.TasaCambio.TasaEuro
            newRow("TasaCOP") = ConfigPOS.TasaCambio.TasaPesos

            ' "N" marks an advance that has not been voided. The void fields stay null until
            ' Btn_Anular fills them.
            newRow("Anulado") = "N"
            newRow("FechaAnulacion") = DBNull.Value
            newRow("NumDocAfectado") = DBNull.Value
            ' IDTrans joins the document number and CodApertura. A void later stores this value in
            ' IDTransDocAfec to point back to this advance.
            newRow("IDTrans") = Lbl_AnticipoCliente.Text & CodApertura
            newRow("IDTransDocAfec") = DBNull.Value
            newRow("NroTurno") = NroTurno

            DatosAnticipo.Tables("HDR").Rows.Add(newRow)

            'HISTORICO DE CUENTA POR COBRAR
            Dim newRowHist As DataRow = DatosAnticipo.Tables("HIST").NewRow
            newRowHist("CodCliente") = DatosCliente.Tables(0).Rows(0)("CodCliente")
            newRowHist("NomCliente") = Txt_nomcliente.Text
            newRowHist("Fecha") = Date.Today
            newRowHist("Hora") = Date.Now.TimeOfDay
            newRowHist("NumDoc") = Lbl_AnticipoCliente.Text
            ' History rows from both saving and voiding use TipoDoc "AC"; a void is told apart by
            ' its negative MontoUSD.
            newRowHist("TipoDoc") = "AC"
            newRowHist("CodApertura") = CodApertura
            newRowHist("CodCaja") = ConfigCaja.CodCaja
            newRowHist("MontoUSD") = CDec(Txt_TotalUsd.Text)
            newRowHist("SaldoAnteriorUSD") = saldoanteriorFav
            newRowHist("SaldoUSD") = nuevoSaldoFav
            newRowHist("Tasa") = ConfigPOS.TasaCambio.TasaUsd
            DatosAnticipo.Tables("HIST").Rows.Add(newRowHist)

            'MANDAR A CREAR EL ANTICIPO
            Resultado = Ws.CreateAnticipoCliente(DatosAnticipo, False)

        Catch ex As Exception

        End Try
        ' Only "0" from the service counts as saved. The receipt is then printed from the dataset
        ' before LimpiarControles clears the form.
        If Resultado = "0" Then
            FrmMensaje_SoloAceptar.Show("Anticipo guardado con exito", "Información del Sistema")
            Imprimir()
            LimpiarControles()
        Else
            FrmMensaje_SoloAceptar.Show("Error al guardar Anticipo", "Información del Sistema")
        End If
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* Procesa boton imprimir
    '****************************************************************************************
    Private Sub Btn_Imprimir_Click(sender As Object, e As EventArgs) Handles Btn_Imprimir.Click
        ' Reprints from the current DatosAnticipo and then clears the form, in the same order used
        ' after a save.
        Imprimir()
        LimpiarControles()
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* PROCEDIMIENTO PARA IMPRIMIR EL ANTICIPO
    '****************************************************************************************
    Private Sub Imprimir()
        ' The progress splash is closed again before the report window opens.
        Show_Progress(msg_loading, 30)

        'ASIGNAR VALORES AL REPORTE PARA SER ABIERTO 
        Data_Reporte = Nothing
        Reporte = "ReciboAnticipo"
        ' The report gets a copy of the dataset, so later changes to DatosAnticipo do not alter
        ' what it prints.
        Data_Reporte = DatosAnticipo.Copy()
        Dim rl As New ReportsLaunch

        Try
            ' Closing the splash is tried both before and after the report, and any error in
            ' closing it is ignored.
            CerrarSplashRobusto()
        Catch
        End Try


        If Not rl.Created Then
            ' With ImprimirDocAuto set, the report window is shown modeless and this method
            ' returns at once. Otherwise it waits modally and disposes the window once it closes.
            If ConfigPOS.ImprimirDocAuto Then
                rl.Show()
            Else
                rl.ShowDialog()
                rl.Dispose()
                rl = Nothing
            End If
        Else
            rl.Close()
            If ConfigPOS.ImprimirDocAuto Then
                rl.Show()
            Else
                rl.ShowDialog()
                rl.Dispose()
                rl = Nothing
            End If
        End If

        Try
            CerrarSplashRobusto()
        Catch
        End Try
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* PROCESA BOTON QUE ANULA UN ANTICIPO
    '****************************************************************************************
    Private Sub Btn_Anular_Click(sender As Object, e As EventArgs) Handles Btn_Anular.Click
        ' Only a header whose row 0 has Anulado "N" can be voided; any other value does nothing.
        ' An empty HDR makes this lookup throw.
        If DatosAnticipo.Tables("HDR").Rows(0)("Anulado") = "N" Then

            ' The original number and IDTrans are kept before the header row is overwritten, so
            ' they can be stored as NumDocAfectado and IDTransDocAfec.
            Dim numDoc As String = DatosAnticipo.Tables("HDR").Rows(0)("NroDoc")
            Dim Id As String = DatosAnticipo.Tables("HDR").Rows(0)("IDTrans")

            ' A new receipt number for this register becomes the void document's NroDoc and
            ' NumDoc.
            Correlativo = Ws.GetNextCorrelativoReciboAnticipoCliente(ConfigCaja.CodCaja)
            ' Si el saldo a favor  es mayor 0 , quiere decir que tiene cobros almacenados y NO a utilizado ese anticipo por lo cual no podemos modificar el valor anterior desde su POS
            Dim SaldoaFavorCliente As New DataSet
            Dim saldoanteriorFav As Decimal
            Dim nuevoSaldoFav As Decimal : nuevoSaldoFav = 0
            SaldoaFavorCliente = Ws.GetSaldoAFavorCliente(DatosAnticipo.Tables("HDR").Rows(0)("CodCliente"))
            saldoanteriorFav = CDec(SaldoaFavorCliente.Tables(0).Rows(0)("SaldoaFavorUSD"))
            ' The voided total is subtracted from the current credit balance; for example, 35.50
            ' minus 15.50 gives 20.00.
            nuevoSaldoFav = saldoanteriorFav - CDec(Txt_TotalUsd.Text)


            ' The current data is kept so it can be put back if the void is not saved.
            Dim respaldo As DataSet = DatosAnticipo.Copy()

            ' The same header row is rewritten as the void document; no second header row is
            ' added.
            DatosAnticipo.Tables("HDR").Rows(0)("NroDoc") = Correlativo
            DatosAnticipo.Tables("HDR").Rows(0)("CodApertura") = CodApertura
            DatosAnticipo.Tables("HDR").Rows(0)("CodCaja") = ConfigCaja.CodCaja
            DatosAnticipo.Tables("HDR").Rows(0)("NombreVendedorPOS") = NombreVendedorPOS
            DatosAnticipo.Tables("HDR").Rows(0)("CodigoVendedorPOS") = CodigoVendedorPOS
            DatosAnticipo.Tables("HDR").Rows(0)("SaldoAnterior") = CDec(Txt_SaldoBs.Text)
            DatosAnticipo.Tables("HDR").Rows(0)("SaldoAnteriorUSD") = CDec(Txt_SaldoUSD.Text)
            ' Amounts are negated, so 15.50 becomes -15.50.
            DatosAnticipo.Tables("HDR").Rows(0)("Monto") = CDec(Txt_TotalBs.Text) * -1
            DatosAnticipo.Tables("HDR").Rows(0)("MontoUSD") = CDec(Txt_TotalUsd.Text) * -1
            DatosAnticipo.Tables("HDR").Rows(0)("Comentario") = Txt_comentario.Text
            DatosAnticipo.Tables("HDR").Rows(0)("Fecha") = Date.Today
            DatosAnticipo.Tables("HDR").Rows(0)("Hora") = Date.Now.TimeOfDay
            ' "C" marks the void document, and NumDocAfectado names the advance it cancels.
            DatosAnticipo.Tables("HDR").Rows(0)("Anulado") = "C"
            DatosAnticipo.Tables("HDR").Rows(0)("FechaAnulacion") = Date.Today
            DatosAnticipo.Tables("HDR").Rows(0)("NumDocAfectado") = numDoc
            DatosAnticipo.Tables("HDR").Rows(0)("IDTrans") = Correlativo & CodApertura
            DatosAnticipo.Tables("HDR").Rows(0)("IDTransDocAfec") = Id
            DatosAnticipo.Tables("HDR").Rows(0)("NroTurno") = NroTurno

            ' HIST is cleared so that only the void's history row is sent.
            DatosAnticipo.Tables("HIST").Clear()

            'HISTORICO DE CUENTA POR COBRAR
            Dim newRowHist As DataRow = DatosAnticipo.Tables("HIST").NewRow
            newRowHist("CodCliente") = DatosAnticipo.Tables("HDR").Rows(0)("CodCliente")
            newRowHist("NomCliente") = DatosAnticipo.Tables("HDR").Rows(0)("NomCliente")
            newRowHist("Fecha") = Date.Today
            newRowHist("Hora") = Date.Now.TimeOfDay
            newRowHist("NumDoc") = Correlativo
            newRowHist("TipoDoc") = "AC"
            newRowHist("CodApertura") = CodApertura
            newRowHist("CodCaja") = ConfigCaja.CodCaja
            newRowHist("MontoUSD") = CDec(Txt_TotalUsd.Text) * -1
            newRowHist("SaldoAnteriorUSD") = saldoanteriorFav
            newRowHist("SaldoUSD") = nuevoSaldoFav
            ' The history rate is the TasaUSD stored on the header, not the current configured
            ' rate.
            newRowHist("Tasa") = DatosAnticipo.Tables("HDR").Rows(0)("TasaUSD")

            DatosAnticipo.Tables("HIST").Rows.Add(newRowHist)

            ' Every LINE row moves to the new document number and opening, and all six amount
            ' columns are negated.
            For Each wRow As DataRow In DatosAnticipo.Tables("LINE").Rows
                wRow("NroDoc") = Correlativo
                wRow("Fecha") = Date.Today
                wRow("CodApertura") = CodApertura
                wRow("CodCaja") = ConfigCaja.CodCaja
                wRow("NomCaja") = ConfigCaja.NomCaja
                wRow("Anulado") = "C"
                wRow("Monto") = wRow("Monto") * -1
                wRow("MontoUsd") = wRow("MontoUsd") * -1
                wRow("MontoOM") = wRow("MontoOM") * -1
                wRow("MontoCambio") = wRow("MontoCambio") * -1
                wRow("MontoCambioUsd") = wRow("MontoCambioUsd") * -1
                wRow("MontoCambioOM") = wRow("MontoCambioOM") * -1
            Next

            ' AcceptChanges marks every row as Unchanged, so the dataset carries no pending row
            ' states when it is sent.
            DatosAnticipo.AcceptChanges()
            Try
                Resultado = Ws.CreateAnticipoCliente(DatosAnticipo, False)
            Catch ex As Exception
                ' A service exception is treated as a failure through an empty result.
                Resultado = ""
            End Try

            If Resultado = "0" Then
                ' On success the form is cleared before the message appears.
                LimpiarControles()
                FrmMensaje_SoloAceptar.Show("Anticipo anulado", "Información de sistema")
            Else
                ' On failure the dataset is cleared and merged back from the backup, restoring the
                ' original header, history and lines so the void can be tried again.
                DatosAnticipo.Clear()
                DatosAnticipo.Merge(respaldo)
                FrmMensaje_SoloAceptar.Show("Error al anular Anticipo", "Información de sistema")
            End If
        Else
            'esta anulado
        End If

    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* OCULTAR SONIDO Y CONTROLAR PUNTO DECIMAL
    '****************************************************************************************
    Private Sub Txt_Monto_KeyPress(sender As Object, e As KeyPressEventArgs) Handles _
    Txt_MontoBs.KeyPress, Txt_MontoUsd.KeyPress
        ' Both amount boxes share this handler; DecimalPointComa decides what happens to each key.
        DecimalPointComa(sender, e)
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* PERMITE AGREGAR AL DESPACHO 
    '****************************************************************************************
    Private Sub Txt_Monto_KeyDown(sender As Object, e As KeyEventArgs) Handles _
    Txt_MontoBs.KeyDown, Txt_MontoUsd.KeyDown

        ' SoloNum runs first. Then Enter (key code 13) adds the line by clicking Btn_Agregar.
        SoloNum(sender, e)

        If e.KeyCode = 13 Then
            e.Handled = True
            Btn_Agregar.PerformClick()
        End If

    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* CALCULAR BS POR USD
    '****************************************************************************************
    Private Sub Txt_MontoBs_KeyUp(sender As Object, e As KeyEventArgs) Handles Txt_MontoBs.KeyUp
        'CONVIERTE CUANDO SE VA ESCRIBIENDO
        If Not Txt_MontoBs.ContainsFocus Then
            ' Conversion runs only while this box has focus.
            Exit Sub
        End If

        If IsNumeric(Txt_MontoBs.Text) Then
            MontoBS = CDec(Txt_MontoBs.Text)
            ' Bs are divided by the USD rate; for example, 365.00 Bs at 36.50 gives 10 USD. A zero
            ' rate makes the Decimal division throw.
            MontoUSD = MontoBS / ConfigPOS.TasaCambio.TasaUsd
            Txt_MontoUsd.Text = FormatNumber(MontoUSD, -1)
        Else
            ' Empty or non-numeric text resets both stored amounts and the USD box to zero.
            MontoBS = 0
            MontoUSD = 0
            Txt_MontoUsd.Text = FormatNumber(MontoUSD, -1)
        End If
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* CALCULAR USD POR BS
    '****************************************************************************************
    Private Sub Txt_MontoUsd_KeyUp(sender As Object, e As KeyEventArgs) Handles Txt_MontoUsd.KeyUp
        'CONVIERTE CUANDO SE VA ESCRIBIENDO
        If Not Txt_MontoUsd.ContainsFocus Then
            ' Conversion runs only while this box has focus.
            Exit Sub
        End If

        If IsNumeric(Txt_MontoUsd.Text) Then
            MontoUSD = CDec(Txt_MontoUsd.Text)
            ' USD are multiplied by the rate; for example, 10 USD at 36.50 gives 365.00 Bs.
            MontoBS = MontoUSD * ConfigPOS.TasaCambio.TasaUsd
            Txt_MontoBs.Text = FormatNumber(MontoBS, -1)
        Else
            ' Empty or non-numeric text resets both stored amounts and the Bs box to zero.
            MontoBS = 0
            MontoUSD = 0
            Txt_MontoBs.Text = FormatNumber(MontoBS, -1)
        End If
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* FORMATEAR DECIMALES
    '****************************************************************************************
    Private Sub Txt_Monto_Leave(sender As Object, e As EventArgs) Handles _
        Txt_MontoBs.Leave, Txt_MontoUsd.Leave
        ' A blank box is filled with a formatted zero on leaving, so later CDec calls on it have a
        ' number to read.
        If Trim(sender.text).Length = 0 Then sender.text = FormatNumber(0, 2)
    End Sub
    '****************************************************************************************

    '****************************************************************************************
    '* PROCESA EL TEXBOX DE NUMERO DE LOTE, SELECIONA EL RESULTADO
    '****************************************************************************************
    Private Sub Txt_Lote_Click(sender As Object, e As EventArgs) Handles txt_lote.Click
        ' Selecting everything lets new typing replace the old lot number.
        txt_lote.SelectAll()
    End Sub

    Private Sub Txt_Lote_GotFocus(sender As Object, e As EventArgs) Handles txt_lote.GotFocus
        ' Selecting on focus as well covers arrival by Tab or Enter, not just by click.
        txt_lote.SelectAll()
    End Sub

    Private Sub Txt_Lote_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_lote.KeyDown
        ' Enter moves from the lot box to the transaction number box.
        If e.KeyCode = 13 Then
            e.Handled = True
            Txt_NroTransaccion.Focus()
            Txt_NroTransaccion.SelectAll()
        End If
    End Sub

    Private Sub Txt_NroTransaccion_Click(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.Click
        ' Selecting everything lets new typing replace the old transaction number.
        Txt_NroTransaccion.SelectAll()
    End Sub

    Private Sub Txt_NroTransaccion_GotFocus(sender As Object, e As EventArgs) Handles Txt_NroTransaccion.GotFocus
        ' Selecting on focus as well covers arrival from the lot box by Enter.
        Txt_NroTransaccion.SelectAll()
    End Sub

    Private Sub Txt_NroTransaccion_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_NroTransaccion.KeyDown
        ' Enter moves on to the USD amount box when it is enabled, and to the Bs box otherwise.
        If e.KeyCode = 13 Then
            e.Handled = True
            If Txt_MontoUsd.Enabled Then
                Txt_MontoUsd.Focus()
                Txt_MontoUsd.SelectAll()
            Else
                Txt_MontoBs.Focus()
                Txt_MontoBs.SelectAll()
            End If

        End If
    End Sub
    '****************************************************************************************

End Class
