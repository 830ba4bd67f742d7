' Lets the user choose which serial numbers and/or IMEIs of one invoice line are being returned on
' a credit note. Each value is checked against the invoice's SERIAL rows that are not yet
' returned, and against the credit note's SERIAL rows on other note lines. Accepted values are
' held in DtSeriales, which is bound to the grid. On confirm, the rows stored for this article and
' note line in Frm_NotaCredito.DatosNotaCredito are replaced with DtSeriales and all SERIAL rows
' are renumbered. The caller must fill the public fields, including DtSeriales with its columns,
' before showing the form.
Imports EVSAZA.Globales
Imports KLK_ComponentesVisuales
Public Class Frm_SerialesNC
    Public CodArticulo As String = ""
    Public CodigoAlmacenArt As String = ""
    ''' <summary>
    ''' Credit note line being edited. Note SERIAL rows with this NroLineaNotaCred belong to this
    ''' form; rows with any other value count as used elsewhere.
    ''' </summary>
    Public NLinea As Integer = 0
    Public NLineaFactura As Integer = 0
    Public ArtSerializado As Boolean
    Public ArtIMEI As Boolean
    ''' <summary>
    ''' Working list for this line, bound to the grid on load. It must already have the columns
    ''' DarFormato shows and AgregarSerial fills.
    ''' </summary>
    Public DtSeriales As New DataTable
    Public NumNota As String = ""
    Public NumFactura As String = ""
    Public CodigoCajaFactura As String = ""
    Public CodigoAperturaFactura As String = ""
    ''' <summary>
    ''' Upper limit on rows in DtSeriales. Adding stops once the count reaches it, and confirm or
    ''' cancel refuse to close while the count exceeds it.
    ''' </summary>
    Public CantidadMax As Decimal = 0
    Private Loaded As Boolean = False

    Private Sub Frm_SerialesNC_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing on every close means an instance cannot be shown again after it closes.
        Me.Dispose()
    End Sub

    Private Sub Frm_SerialesNC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)
        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()
        FormatearGrid(Grd_Seriales)
        Loaded = True
        ' Binding must come before DarFormato, which looks up the columns generated from
        ' DtSeriales by name.
        Grd_Seriales.DataSource = DtSeriales
        DarFormato()
    End Sub

    Private Sub DarFormato()
        Dim i As Integer
        Dim CantColumnas As Integer
        ' Every column is hidden first, then only the line number and the columns matching the
        ' article flags are shown. An article with both flags shows Serial and IMEI, sharing the
        ' free width.
        CantColumnas = Grd_Seriales.Columns.Count - 1
        For i = 0 To CantColumnas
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

    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim frm_Buscar As New Frm_BusquedaSerial
        ' Articles with the serial flag, including those that also carry an IMEI, search by
        ' serial; only the others search by IMEI. Both branches pass the same article, warehouse,
        ' cash register, opening, invoice and line values; only the label and search case differ.
        If ArtSerializado Then
            frm_Buscar.StartPosition = FormStartPosition.CenterScreen
            frm_Buscar.Text = "Buscar número de serie"
            frm_Buscar.Lbl_Buscar.Text = "Serial"
            frm_Buscar.Caso = "BUSCAR_SERIAL_AGRUPADO_NC"
            frm_Buscar.CodArticulo = CodArticulo
            frm_Buscar.CodigoAlmacen = CodigoAlmacenArt
            frm_Buscar.ArtSerializado = ArtSerializado
            frm_Buscar.ArtIMEI = ArtIMEI
            frm_Buscar.CodigoCaja = CodigoCajaFactura
            frm_Buscar.CodigoApertura = CodigoAperturaFactura
            frm_Buscar.NumFactura = NumFactura
            frm_Buscar.NLineaFactura = NLineaFactura
            frm_Buscar.TopMost = True
            frm_Buscar.txt_filtro.Focus()
            frm_Buscar.ShowDialog()
        Else
            frm_Buscar.StartPosition = FormStartPosition.CenterScreen
            frm_Buscar.Text = "Buscar número de serie"
            frm_Buscar.Lbl_Buscar.Text = "IMEI"
            frm_Buscar.Caso = "BUSCAR_IMEI_AGRUPADO_NC"
            frm_Buscar.CodArticulo = CodArticulo
            frm_Buscar.CodigoAlmacen = CodigoAlmacenArt
            frm_Buscar.ArtSerializado = ArtSerializado
            frm_Buscar.ArtIMEI = ArtIMEI
            frm_Buscar.CodigoCaja = CodigoCajaFactura
            frm_Buscar.CodigoApertura = CodigoAperturaFactura
            frm_Buscar.NumFactura = NumFactura
            frm_Buscar.NLineaFactura = NLineaFactura
            frm_Buscar.TopMost = True
            frm_Buscar.txt_filtro.Focus()
            frm_Buscar.ShowDialog()
        End If
        ' ShowDialog blocks until the search form closes, so disposing here happens after the user
        ' is done with it.
        frm_Buscar.Dispose()
    End Sub

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Txt_Serial.TextLength > 0 Then
            ' With both flags set, the same text is passed as both Serial and IMEI, and
            ' AgregarSerial decides which one matches the invoice.
            AgregarSerial(If(ArtSerializado = True, Txt_Serial.Text, ""), If(ArtIMEI = True, Txt_Serial.Text, ""))
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un número de serie", "Información de Sistema")
            Exit Sub
        End If
    End Sub

    Private Sub Txt_Serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Serial.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Txt_Serial.TextLength > 0 Then
                ' Enter puts the typed text into Serial, IMEI or both according to the article
                ' flags. The Agregar button does the same.
                AgregarSerial(If(ArtSerializado = True, Txt_Serial.Text, ""), If(ArtIMEI = True, Txt_Serial.Text, ""))
            Else
                FrmMensaje_SoloAceptar.Show("Por favor indique un número de serie", "Información de Sistema")
                Exit Sub
            End If
        End If
    End Sub

    Public Sub AgregarSerial(ByVal Serial As String, ByVal IMEI As String)
        ' With CantidadMax 2 and two rows already listed, a third is refused before any lookup.
        If DtSeriales.Rows.Count >= CantidadMax Then
            FrmMensaje_SoloAceptar.Show("Cantidad de Seriales alcansada", "Información del sistema")
            Txt_Serial.Text = ""
            Exit Sub
        End If
        Dim rows() As DataRow
        ' Each case looks the value up among this article's invoice SERIAL rows not yet returned.
        ' It copies the companion value (IMEI or Serial) from the first match, then checks for
        ' duplicates.
        If (ArtSerializado = True And ArtIMEI = True) Then
            Dim Encontrado As Boolean = False
            Dim CantModificacionSerial As Integer
            Dim CantModificacionIMEI As Integer
            CantModificacionSerial = 0
            CantModificacionIMEI = 0
            ' With both flags set, the typed text is tried first as a serial and, only if no
            ' unreturned invoice row matches, as an IMEI.
            Dim Rows_Factura() As DataRow = Frm_NotaCredito.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and Devuelto = {2}", CodArticulo, EscaparFiltro(Serial), False))
            If Rows_Factura.Count > 0 Then
                Encontrado = True
                IMEI = Rows_Factura.First()("IMEI")

                rows = DtSeriales.Select(String.Format("Serial = '{0}'", EscaparFiltro(Serial)))
                ' rows finds the value in this form's own list, while this count finds it on other
                ' lines of the note. A value on another line is refused here; one already in the
                ' list reaches the duplicate message after the branches.
                CantModificacionIMEI = Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaNotaCred <> {2}", CodArticulo, EscaparFiltro(Serial), NLinea)).Count()
                If rows.Count = 0 And CantModificacionIMEI > 0 Then
                    FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                    Txt_Serial.Text = ""
                    Exit Sub
                End If
            End If
            If Encontrado = False Then
                ' Reached only when no serial matched. From the Agregar button or Enter, IMEI
                ' still holds the typed text here.
                Rows_Factura = Frm_NotaCredito.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and Devuelto = {2}", CodArticulo, EscaparFiltro(IMEI), False))
                If Rows_Factura.Count > 0 Then
                    Encontrado = True
                    Serial = Rows_Factura.First()("Serial")

                    rows = DtSeriales.Select(String.Format("IMEI = '{0}'", EscaparFiltro(IMEI)))
                    CantModificacionSerial = Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaNotaCred <> {2}", CodArticulo, EscaparFiltro(IMEI), NLinea)).Count
                    If rows.Count = 0 And CantModificacionSerial > 0 Then
                        FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                        Txt_Serial.Text = ""
                        Exit Sub
                    End If
                End If
            End If

            If Encontrado = False Then
                FrmMensaje_SoloAceptar.Show("Número de Serie no encontrado porfavor verifique", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If
        ElseIf (ArtSerializado = True And ArtIMEI = False) Then
            ' Serial-only article: the serial must be on the invoice, and the IMEI from that
            ' invoice row is stored with it.
            Dim Rows_Factura() As DataRow = Frm_NotaCredito.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and Devuelto = {2}", CodArticulo, EscaparFiltro(Serial), False))
            If Rows_Factura.Count > 0 Then
                IMEI = Rows_Factura.First()("IMEI")
            Else
                FrmMensaje_SoloAceptar.Show("El Serial ingresado no pernece a la factura, porfavor verifique", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If
            rows = DtSeriales.Select(String.Format("Serial = '{0}'", EscaparFiltro(Serial)))
            Dim CantModificacionSerial As Integer = Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaNotaCred <> {2}", CodArticulo, EscaparFiltro(Serial), NLinea)).Count()
            If rows.Count = 0 And CantModificacionSerial > 0 Then
                FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If
        Else
            ' IMEI-only article: the Serial column is filled from the matching invoice row.
            Dim Rows_Factura() As DataRow = Frm_NotaCredito.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and Devuelto = {2}", CodArticulo, EscaparFiltro(IMEI), False))
            If Rows_Factura.Count > 0 Then
                Serial = Rows_Factura.First()("Serial")
            Else
                FrmMensaje_SoloAceptar.Show("El IMEI ingresado no pernece a la factura", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

            rows = DtSeriales.Select(String.Format("IMEI = '{0}'", EscaparFiltro(IMEI)))
            Dim CantModificacionSerial As Integer = Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaNotaCred <> {2}", CodArticulo, EscaparFiltro(IMEI), NLinea)).Count()
            If rows.Count = 0 And CantModificacionSerial > 0 Then
                FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If
        End If

        ' rows was set by whichever branch ran and holds matches of the value in this form's own
        ' list.
        If rows.Length > 0 Then
            FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
            Txt_Serial.Text = ""
        Else
            Dim NewFila As DataRow = DtSeriales.NewRow
            NewFila.Item("NumNota") = NumNota
            NewFila.Item("CodCaja") = ConfigCaja.CodCaja
            NewFila.Item("CodApertura") = CodApertura
            ' Provisional value: the note's stored SERIAL count plus one. Every row added before
            ' confirming gets the same number until Btn_Confirmar renumbers the whole table.
            NewFila.Item("NroLinea") = Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Rows.Count + 1
            ' Numbers rows 1..n within this form; Btn_Eliminar uses it to find the selected row
            ' and restores the sequence after deleting.
            NewFila.Item("NroLineaSerial") = DtSeriales.Rows.Count + 1
            NewFila.Item("NroLineaNotaCred") = NLinea
            NewFila.Item("NroLineaDocBase") = NLineaFactura
            NewFila.Item("CodArticulo") = CodArticulo
            NewFila.Item("Serial") = Serial
            NewFila.Item("IMEI") = IMEI
            DtSeriales.Rows.Add(NewFila)
            DtSeriales.AcceptChanges()
            Txt_Serial.Text = ""
        End If
    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            If Grd_Seriales.Rows.Count = 0 Then Exit Sub
            Dim Actual As Integer = Grd_Seriales.CurrentRow.Index
            ' The selected grid row is matched back to DtSeriales through its NroLineaSerial,
            ' which is unique while the 1..n numbering holds.
            Dim rows() As DataRow = DtSeriales.Select(String.Format("NroLineaSerial = {0}", Grd_Seriales.Rows(Actual).Cells("NroLineaSerial").Value))
            DtSeriales.Rows.Remove(rows.First)
            DtSeriales.AcceptChanges()
            Dim NuevoNumLinea As Integer
            NuevoNumLinea = 0
            For Each fila As DataRow In DtSeriales.Rows
                If fila.RowState <> DataRowState.Deleted Then
                    NuevoNumLinea = NuevoNumLinea + 1
                    fila("NroLineaSerial") = NuevoNumLinea
                End If
            Next
            DtSeriales.AcceptChanges()
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al eliminar: " & ex.Message, "Información del sistema")
        End Try
    End Sub

    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click
        Dim CopiaDataNotaCredito As New DataSet
        ' A full copy is taken before any change so the catch block can put the previous note data
        ' back if a step fails midway.
        CopiaDataNotaCredito = Frm_NotaCredito.DatosNotaCredito.Copy()
        Try
            If DtSeriales.Rows.Count > CantidadMax Then
                FrmMensaje_SoloAceptar.Show("La Cantidad de Seriales es mayor a la seleccionada", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If
            ' Replaces rather than merges: all rows of this article and note line are removed,
            ' then every row of DtSeriales is imported, so rows deleted here also leave the note.
            Dim RowsSerialesViejos() As DataRow = Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaNotaCred = {1}", CodArticulo, NLinea))
            For Each Fila As DataRow In RowsSerialesViejos
                Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Rows.Remove(Fila)
            Next
            Frm_NotaCredito.DatosNotaCredito.AcceptChanges()
            For Each Fila In DtSeriales.Rows
                Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").ImportRow(Fila)
            Next
            Frm_NotaCredito.DatosNotaCredito.AcceptChanges()
            Dim NuevoNumLinea As Integer
            NuevoNumLinea = 0
            ' Every SERIAL row of the note, not only this line's, is renumbered 1..n in table
            ' order. This resolves the shared provisional NroLinea values set in AgregarSerial.
            For Each fila As DataRow In Frm_NotaCredito.DatosNotaCredito.Tables("SERIAL").Rows
                If fila.RowState <> DataRowState.Deleted Then
                    NuevoNumLinea = NuevoNumLinea + 1
                    fila("NroLinea") = NuevoNumLinea
                End If
            Next
            Frm_NotaCredito.DatosNotaCredito.AcceptChanges()

            Me.Close()
            Me.Dispose()
        Catch ex As Exception
            ' Assigning the copy replaces the whole DatosNotaCredito on Frm_NotaCredito. The form
            ' stays open so the user can retry or cancel.
            Frm_NotaCredito.DatosNotaCredito = CopiaDataNotaCredito
            MessageBox.Show("Error al confirmar: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        ' Cancel leaves DatosNotaCredito untouched; it only refuses to close while the list is
        ' over the limit.
        If DtSeriales.Rows.Count > CantidadMax Then
            FrmMensaje_SoloAceptar.Show("La Cantidad de Seriales es mayor a la seleccionada", "Información del sistema")
            Txt_Serial.Text = ""
            Exit Sub
        End If
        Me.Close()
        Me.Dispose()
    End Sub

    Private Function EscaparFiltro(ByVal Valor As String) As String
        ' Doubling single quotes keeps the value inside the quoted literal of a DataTable.Select
        ' filter, so O'Brien becomes O''Brien; Nothing is returned unchanged.
        If Valor Is Nothing Then Return Valor
        Return Valor.Replace("'", "''")
    End Function
End Class
