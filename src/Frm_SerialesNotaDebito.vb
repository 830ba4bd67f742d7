' Lets the user build the list of serial numbers and/or IMEIs for one article line of the debit
' note open in Frm_NotaDebito, working on a local DtSeriales table bound to the grid. The caller
' fills the public fields before the form loads. AgregarSerial checks each entry through the Ws
' service, and against serials held by other lines of the parent's SERIAL table, before adding a
' row. Btn_Eliminar removes a row and renumbers the rest. Btn_Confirmar swaps this line's rows in
' the parent's SERIAL table for the local ones and renumbers them there. The ArtSerializado and
' ArtIMEI flags decide which checks run.
Imports DevComponents.DotNetBar

Public Class Frm_SerialesNotaDebito
    ''' <summary>
    ''' Inputs set by the caller: the article, its warehouse, and NLinea, the debit-note line being
    ''' edited here; NLinea is matched against NroLineaNotaDebito in the parent's SERIAL table.
    ''' </summary>
    Public CodArticulo As String = ""
    Public CodigoAlmacenArt As String = ""
    Public NLinea As Integer = 0
    ''' <summary>
    ''' These two flags pick the validation branch in AgregarSerial and which grid columns
    ''' DarFormato shows; with both True an entry may be either a serial or an IMEI.
    ''' </summary>
    Public ArtSerializado As Boolean
    Public ArtIMEI As Boolean
    ''' <summary>
    ''' Must already carry every column that AgregarSerial writes, since rows are built with NewRow
    ''' and DarFormato looks columns up by name.
    ''' </summary>
    Public DtSeriales As New DataTable
    ''' <summary>
    ''' Upper limit on rows in DtSeriales; with 0 every entry is refused.
    ''' </summary>
    Public CantidadMax As Decimal = 0
    Dim Loaded As Boolean = False

    ''' <summary>
    ''' Disposes the form on every close, whether it comes from Confirmar, Cancelar or the window's
    ''' own close button.
    ''' </summary>
    Private Sub Frm_SerialesND_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub Frm_SerialesND_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ===== Atajos responsive =====
        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, Globales.ConfigPOS.Interfaces.AtajosVisibles)

        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()

        ' DarFormato runs only after the DataSource is set, because it looks up by name the
        ' columns that binding to DtSeriales creates.
        FormatearGrid(Grd_Seriales)

        Loaded = True

        Grd_Seriales.DataSource = DtSeriales

        DarFormato()


    End Sub

    ''' <summary>
    ''' Hides every column, then shows the line number plus whichever of the Serial and IMEI columns
    ''' match the article flags; a column name missing from DtSeriales makes the lookup return
    ''' Nothing and throws.
    ''' </summary>
    Private Sub DarFormato()
        For i As Integer = 0 To Grd_Seriales.Columns.Count - 1
            Grd_Seriales.Columns(i).Visible = False
        Next

        Grd_Seriales.Columns("NroLineaSerial").Visible = True
        Grd_Seriales.Columns("Serial").Visible = ArtSerializado
        Grd_Seriales.Columns("IMEI").Visible = ArtIMEI

        Grd_Seriales.Columns("NroLineaSerial").HeaderText = "Nro.Linea"
        Grd_Seriales.Columns("Serial").HeaderText = "Serial"
        Grd_Seriales.Columns("IMEI").HeaderText = "IMEI"

        Grd_Seriales.Columns("NroLineaSerial").Width = 60
        Grd_Seriales.Columns("Serial").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Grd_Seriales.Columns("IMEI").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

    End Sub

    ''' <summary>
    ''' Opens the serial lookup modally, in serial mode when the article is serialized and otherwise
    ''' in IMEI mode, with cash box, opening and invoice passed empty. No value is read back from
    ''' the lookup form here.
    ''' </summary>
    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click

        Dim Frm As New Frm_BusquedaSerial
        If ArtSerializado Then

            Frm.StartPosition = FormStartPosition.CenterScreen
            Frm.Text = "Buscar número de serie"
            Frm.Lbl_Buscar.Text = "Serial"
            Frm.Caso = "SERIAL_AGRUPADO_NOTA_DEBITO"
            Frm.CodArticulo = CodArticulo

            Frm.CodigoAlmacen = CodigoAlmacenArt
            Frm.ArtSerializado = ArtSerializado
            Frm.ArtIMEI = ArtIMEI
            Frm.CodigoCaja = ""
            Frm.CodigoApertura = ""
            Frm.NumFactura = ""
            Frm.TopMost = True
            Frm.txt_filtro.Focus()

            Frm.ShowDialog()
        Else
            Frm.StartPosition = FormStartPosition.CenterScreen
            Frm.Text = "Buscar número de serie"
            Frm.Lbl_Buscar.Text = "IMEI"
            Frm.Caso = "IMEI_AGRUPADO_NOTA_DEBITO"
            Frm.CodArticulo = CodArticulo

            Frm.CodigoAlmacen = CodigoAlmacenArt
            Frm.ArtSerializado = ArtSerializado
            Frm.ArtIMEI = ArtIMEI
            Frm.CodigoCaja = ""
            Frm.CodigoApertura = ""
            Frm.NumFactura = ""
            Frm.TopMost = True
            Frm.txt_filtro.Focus()

            Frm.ShowDialog()
        End If
        ' Disposed after ShowDialog returns, because a form shown modally is hidden rather than
        ' disposed when it closes.
        Frm.Dispose()

    End Sub

    ''' <summary>
    ''' Depending on the flags, the typed text goes into the Serial argument, the IMEI argument, or
    ''' both; the other argument is passed empty and is filled from the lookup in AgregarSerial.
    ''' </summary>
    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Txt_Serial.TextLength > 0 Then
            AgregarSerial(If(ArtSerializado, Txt_Serial.Text, ""), If(ArtIMEI, Txt_Serial.Text, ""))
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un número de serie", "Información de Sistema")
        End If
    End Sub

    ''' <summary>
    ''' Same as the Add button, triggered by Enter; any other key returns at once.
    ''' </summary>
    Private Sub Txt_Serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Serial.KeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        If Txt_Serial.TextLength > 0 Then
            AgregarSerial(If(ArtSerializado, Txt_Serial.Text, ""), If(ArtIMEI, Txt_Serial.Text, ""))
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un número de serie", "Información de Sistema")
        End If
    End Sub

    ''' <summary>
    ''' Validates one entry and appends it to DtSeriales. Each failure shows a message, clears
    ''' Txt_Serial and leaves the table unchanged. Duplicates are checked in two places. A value
    ''' held by another debit-note line of the parent's SERIAL table is rejected inside each branch.
    ''' A value already in DtSeriales is rejected after the branches.
    ''' </summary>
    Public Sub AgregarSerial(ByVal Serial As String, ByVal IMEI As String)
        Dim DRFiltro() As DataRow = Nothing

        ' For example, with CantidadMax = 3 and three rows present, 3 < 3 is False and the limit
        ' message is shown.
        If (DtSeriales.Rows.Count < CantidadMax) Then
            ' Both flags set: the text arrives in both arguments, so it is first tried as a serial
            ' and, if that lookup returns no row, tried again as an IMEI.
            If (ArtSerializado And ArtIMEI) Then
                Dim SerialValido As Boolean = False
                Dim Ds As New DataSet()
                Ds = Ws.Buscar_SerialIMEI_Articulo(CodArticulo, Serial)

                If Ds.Tables.Count > 0 Then
                    If Ds.Tables(0).Rows.Count > 0 Then
                        SerialValido = True
                        ' The service result supplies the IMEI paired with this serial, replacing
                        ' the typed text.
                        IMEI = Ds.Tables(0).Rows(0)("Imei")


                        ' Being known for the article is not enough; the serial must also exist in
                        ' the sale warehouse.
                        If Not Ws.IsSerialExists(CodArticulo, Serial, CodigoAlmacenArt) Then
                            FrmMensaje_SoloAceptar.Show("El serial no corresponde a este artículo o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                            Txt_Serial.Text = ""
                            Exit Sub
                        End If

                        Dim sqlFiltro1 As String = ""
                        DRFiltro = DtSeriales.Select(String.Format("Serial = '{0}'", Serial))
                        ' Counts rows with the same article and serial that belong to other
                        ' debit-note lines; rows of line NLinea itself are left out because
                        ' Confirmar replaces them.
                        Dim Cant As Integer = Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaNotaDebito <> {2}", CodArticulo, Serial, NLinea)).Count

                        ' Rejects only when another line holds the serial and it is not yet in the
                        ' local table; a local duplicate is caught after the branches.
                        If DRFiltro.Count = 0 And Cant > 0 Then
                            FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                            Txt_Serial.Text = ""
                            Exit Sub
                        End If

                    End If
                End If

                '************************************************************************************************'
                '                         SI EL SERIAL NO ESTA VALIDO POR SERIAL ENTONCES BUSCA POR IMEI           '
                '************************************************************************************************''

                If (Not SerialValido) Then

                    ' Uses the IMEI argument, which still holds the typed text because the serial
                    ' lookup found nothing and did not overwrite it.
                    Ds = Ws.Buscar_IMEISerial_Articulo(CodArticulo, IMEI)

                    If Ds.Tables.Count > 0 Then

                        If Ds.Tables(0).Rows.Count > 0 Then

                            ' Takes the serial paired with the IMEI, so both columns of the new
                            ' row get values.
                            Serial = Ds.Tables(0).Rows(0)("Serial")

                            If Not Ws.IsImeiExists(CodArticulo, IMEI, CodigoAlmacenArt) Then
                                FrmMensaje_SoloAceptar.Show("El IMEI no existe o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                                Txt_Serial.Text = ""
                                Exit Sub
                            End If

                            ' On the IMEI paths the service must also report the IMEI as
                            ' available, a check the serial-only path does not make.
                            If Not Ws.CheckIMEI_Disponible(IMEI) Then
                                FrmMensaje_SoloAceptar.Show("El IMEI no está disponible", "Información del sistema")
                                Txt_Serial.Text = ""
                                Exit Sub
                            End If

                            DRFiltro = DtSeriales.Select(String.Format("IMEI = '{0}'", IMEI))
                            Dim Cant As Integer = Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaNotaDebito <> {2}", CodArticulo, IMEI, NLinea)).Count

                            If DRFiltro.Count = 0 And Cant > 0 Then
                                FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                                Txt_Serial.Text = ""
                                Exit Sub
                            End If
                            SerialValido = True
                        End If
                    End If

                End If

                ' Reached with SerialValido False when neither the serial lookup nor the IMEI
                ' lookup returned a row.
                If Not SerialValido Then
                    FrmMensaje_SoloAceptar.Show("Número de Serie no encontrado porfavor verifique", "Información del sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If

                '************************************************************************************************'
                '                         SI EL ARTICULO ES SERIALIZABLE Y NO REQUIERE IMEI                        '
                '************************************************************************************************''

            ElseIf ArtSerializado And Not ArtIMEI Then

                ' Serialized without IMEI: the serial must be found by the lookup and exist in the
                ' sale warehouse, and the IMEI column still receives whatever IMEI the lookup
                ' returns.
                Dim Ds As New DataSet()
                Ds = Ws.Buscar_SerialIMEI_Articulo(CodArticulo, Serial)
                If Ds.Tables.Count > 0 Then

                    If Ds.Tables(0).Rows.Count > 0 Then
                        IMEI = Ds.Tables(0).Rows(0)("Imei")
                    Else
                        FrmMensaje_SoloAceptar.Show("Serial no encontrado porfavor verifique", "Información del sistema")
                        Txt_Serial.Text = ""
                        Exit Sub
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Serial no encontrado porfavor verifique", "Información del sistema")
                    Txt_Serial.Text = ""
                    Exit Sub

                End If

                If Not Ws.IsSerialExists(CodArticulo, Serial, CodigoAlmacenArt) Then
                    FrmMensaje_SoloAceptar.Show("El serial no corresponde a este artículo o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If

                Dim sqlFiltro1 As String = ""
                DRFiltro = DtSeriales.Select(String.Format("Serial = '{0}'", Serial))
                Dim Cant As Integer = Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaNotaDebito <> {2}", CodArticulo, Serial, NLinea)).Count

                If DRFiltro.Count = 0 And Cant > 0 Then
                    FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If

                '************************************************************************************************'
                '                       SI EL ARTICULO SE PUEDE IDENTIFICAR SOLO CON IMEI                          '
                '************************************************************************************************''
            Else
                ' Reached whenever ArtSerializado is False; the typed text is in the IMEI argument
                ' only when ArtIMEI is True, otherwise both arguments are empty.
                Dim Ds As New DataSet()
                Ds = Ws.Buscar_IMEISerial_Articulo(CodArticulo, IMEI)
                If Ds.Tables.Count > 0 Then
                    If Ds.Tables(0).Rows.Count > 0 Then
                        Serial = Ds.Tables(0).Rows(0)("Serial")
                    Else
                        FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                        Txt_Serial.Text = ""
                        Exit Sub
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("IMEI no encontrado porfavor verifique", "Información del sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If

                If Not Ws.IsImeiExists(CodArticulo, IMEI, CodigoAlmacenArt) Then
                    FrmMensaje_SoloAceptar.Show("El IMEI no existe o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If


                If Not Ws.CheckIMEI_Disponible(IMEI) Then
                    FrmMensaje_SoloAceptar.Show("El IMEI no está disponible", "Información del sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If

                DRFiltro = DtSeriales.Select(String.Format("IMEI = '{0}'", IMEI))
                Dim Cant As Integer = Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaNotaDebito <> {2}", CodArticulo, IMEI, NLinea)).Count

                If DRFiltro.Count = 0 And Cant > 0 Then
                    FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If

            End If

            ' DRFiltro holds the local matches found by whichever branch ran, by Serial or by
            ' IMEI, so a value already in the grid is rejected here.
            If DRFiltro.Length > 0 Then
                FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

            Dim DRNew As DataRow

            DRNew = DtSeriales.NewRow

            DRNew("NumNota") = Frm_NotaDebito.Lbl_NumNotaDebito.Text
            DRNew("CodCaja") = ConfigCaja.CodCaja
            DRNew("CodApertura") = CodApertura
            ' Provisional position in the parent's SERIAL table; Btn_Confirmar renumbers NroLinea
            ' across that whole table.
            DRNew("NroLinea") = Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Rows.Count + 1
            ' Numbering inside this form starts at 1: with two rows present the new one gets 3.
            DRNew("NroLineaSerial") = DtSeriales.Rows.Count + 1
            DRNew("NroLineaNotaDebito") = NLinea
            ' Rows created here are always given -1 for the base-document line.
            DRNew("NroLineaDocBase") = -1
            DRNew("CodArticulo") = CodArticulo
            DRNew("Serial") = Serial
            DRNew("IMEI") = IMEI
            DRNew("Devuelto") = False

            DtSeriales.Rows.Add(DRNew)

            ' Accepting leaves the row Unchanged, and ImportRow in Btn_Confirmar keeps that state
            ' when copying it to the parent.
            DtSeriales.AcceptChanges()

            Txt_Serial.Text = ""
        Else
            ' Reached when DtSeriales already holds CantidadMax rows or more.
            FrmMensaje_SoloAceptar.Show("Cantidad de Seriales alcansada", "Información del sistema")
            Txt_Serial.Text = ""
        End If

    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try

            If Grd_Seriales.Rows.Count = 0 Then
                Exit Sub
            End If

            Dim CodLn As Integer = Grd_Seriales.CurrentRow.Index

            ' The DataRow is found by its NroLineaSerial value rather than by grid index, because
            ' the grid's row order need not match DtSeriales once the grid is sorted.
            Dim DE() As DataRow = DtSeriales.Select(String.Format("NroLineaSerial = {0}", Grd_Seriales.Rows(CodLn).Cells("NroLineaSerial").Value))
            DtSeriales.Rows.Remove(DE.First)
            DtSeriales.AcceptChanges()

            Dim NroLn As Integer = 0

            For Each Fila As DataRow In DtSeriales.Rows
                If Fila.RowState <> DataRowState.Deleted Then
                    NroLn += 1
                    Fila("NroLineaSerial") = NroLn
                End If
            Next

            DtSeriales.AcceptChanges()

        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al eliminar: " & ex.Message, "Información del sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the parent's SERIAL rows for this article and debit-note line with the rows in
    ''' DtSeriales, then renumbers NroLinea over the whole SERIAL table in its current row order.
    ''' </summary>
    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click
        Dim dsOriginal As New DataSet
        dsOriginal = Frm_NotaDebito.DatosNotaDebito.Copy() 'guardo la version original de la ventana padre para proceder a recuperarla en caso de error
        Try
            Dim DR As DataRow()
            Dim Num As Integer

            ' Only rows for this article and line are removed; serials of other lines stay in
            ' place.
            DR = Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaNotaDebito = {1}", CodArticulo, NLinea))
            For Each Fila As DataRow In DR
                Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Rows.Remove(Fila)
            Next
            Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

            ' ImportRow copies each local row into the parent table, so the parent gets its own
            ' rows rather than the ones held by DtSeriales.
            For Each FilaSerial As DataRow In DtSeriales.Rows
                Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").ImportRow(FilaSerial)
            Next

            Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

            Num = 0
            For Each Fila2 As DataRow In Frm_NotaDebito.DatosNotaDebito.Tables("SERIAL").Rows
                If Fila2.RowState <> DataRowState.Deleted Then
                    Num += 1
                    Fila2("NroLinea") = Num
                End If
            Next
            Frm_NotaDebito.DatosNotaDebito.AcceptChanges()

            Me.Close()
            Me.Dispose()


        Catch ex As Exception
            ' Puts back the copy taken before any change, so a failure partway leaves the parent's
            ' data as it was; the form stays open for another try.
            Frm_NotaDebito.DatosNotaDebito = dsOriginal
            MessageBox.Show("Error al confirmar: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closes without writing anything to the parent's SERIAL table.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub

End Class
