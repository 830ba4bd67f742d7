''' <summary>
''' Lets the user attach serial numbers and/or IMEIs to one article line of a sale document,
''' checking each entry against the web service before it is kept in a local table. The caller sets
''' the public fields before showing the form: Caso "1" works on Frm_Main.DatosFactura and Caso "2"
''' on Frm_NotaDeEntrega.DatosNotaEntrega. Text typed in Txt_Serial goes through AgregarSerial into
''' DtSeriales, which is bound to the grid, and Btn_Eliminar removes rows and renumbers the rest.
''' The document's SERIAL table is changed only by Btn_Confirmar, which replaces this line's rows
''' with DtSeriales and restores a copy of the DataSet if anything throws.
''' </summary>
Public Class Frm_Seriales

    ''' <summary>
    ''' Selects the target document in every Select Case below: "1" is the invoice in Frm_Main and
    ''' "2" is the delivery note in Frm_NotaDeEntrega. With any other value, the duplicate counts
    ''' stay at zero and new rows get none of their column values.
    ''' </summary>
    Public Caso As String = "1"

    Public CodArticulo As String = ""
    Public CodigoAlmacenArt As String = ""

    Public NLinea As Integer = 0
    Public ArtSerializado As Boolean
    Public ArtIMEI As Boolean
    ''' <summary>
    ''' Working list for this article line; it must already have the columns of the document's
    ''' SERIAL table, because DarFormato and AgregarSerial address them by name and Btn_Confirmar
    ''' imports its rows into that table.
    ''' </summary>
    Public DtSeriales As New DataTable
    Public NumFactura As String = ""
    ''' <summary>
    ''' Upper bound on rows in DtSeriales. With 3, a fourth entry is refused; with 0, every entry is
    ''' refused. A fractional value such as 2.5 still allows a third row, because the check is count
    ''' &gt;= CantidadMax and 2 is below 2.5.
    ''' </summary>
    Public CantidadMax As Decimal = 0
    Dim Loaded As Boolean = False

    Private Sub Frm_Seriales_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The form disposes itself on close, so an instance cannot be shown again once it has been
        ' closed.
        Me.Dispose()
    End Sub

    Private Sub Frm_Seriales_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        KLK_ComponentesVisuales.UI.UiUtils.ConfigurarAtajosGlobal(Me, ConfigPOS.Interfaces.AtajosVisibles)

        Timer1.Enabled = True
        Timer1.Interval = 100
        Timer1.Start()
        ' The grid is formatted first and bound afterwards, so DarFormato runs after binding and
        ' its settings apply to the columns generated from DtSeriales.
        FormatearGrid(Grd_Seriales)
        Loaded = True
        Grd_Seriales.DataSource = DtSeriales
        DarFormato()
    End Sub

    ''' <summary>
    ''' Hides every bound column and then shows only the line number plus the Serial and/or IMEI
    ''' column that the article flags ask for. A missing column name returns Nothing from the
    ''' Columns indexer and throws here.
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


        ' Visual header styles are turned off so that the custom header style below takes effect
        ' instead of the system theme.
        Grd_Seriales.EnableHeadersVisualStyles = False
        Grd_Seriales.ColumnHeadersHeight = 33
        Grd_Seriales.RowTemplate.Height = 38
        Grd_Seriales.ColumnHeadersDefaultCellStyle = GlobalStyles.EstiloCabeceraGrd("BentoAzul")
        Grd_Seriales.DefaultCellStyle = GlobalStyles.EstiloFilaGrd("BentoAzul")

    End Sub

    ''' <summary>
    ''' Opens the search dialog for this article and warehouse. The search mode comes from Caso
    ''' (invoice or delivery note) and ArtSerializado (search by serial, otherwise by IMEI). This
    ''' handler does not read a result back from the dialog.
    ''' </summary>
    Private Sub Btn_Buscar_Click(sender As Object, e As EventArgs) Handles Btn_Buscar.Click
        Dim _Busq As New Frm_BusquedaSerial
        Select Case Caso
            Case "1"
                If ArtSerializado Then
                    _Busq.StartPosition = FormStartPosition.CenterScreen
                    _Busq.Text = "Buscar número de serie"
                    _Busq.Lbl_Buscar.Text = "Serial"
                    _Busq.Caso = "BUSCAR_SERIAL_AGRUPADO"
                    _Busq.CodArticulo = Me.CodArticulo
                    _Busq.CodigoAlmacen = CodigoAlmacenArt
                    _Busq.ArtSerializado = ArtSerializado
                    _Busq.ArtIMEI = ArtIMEI
                    _Busq.CodigoCaja = ""
                    _Busq.CodigoApertura = ""
                    _Busq.NumFactura = ""
                    _Busq.TopMost = True
                    _Busq.txt_filtro.Focus()
                    _Busq.ShowDialog()
                Else
                    _Busq.StartPosition = FormStartPosition.CenterScreen
                    _Busq.Text = "Buscar número de serie"
                    _Busq.Lbl_Buscar.Text = "IMEI"
                    _Busq.Caso = "BUSCAR_IMEI_AGRUPADO"
                    _Busq.CodArticulo = Me.CodArticulo
                    _Busq.CodigoAlmacen = CodigoAlmacenArt
                    _Busq.ArtSerializado = ArtSerializado
                    _Busq.ArtIMEI = ArtIMEI
                    _Busq.CodigoCaja = ""
                    _Busq.CodigoApertura = ""
                    _Busq.NumFactura = ""
                    _Busq.TopMost = True
                    _Busq.txt_filtro.Focus()
                    _Busq.ShowDialog()
                End If

            Case "2"


                If ArtSerializado Then
                    _Busq.StartPosition = FormStartPosition.CenterScreen
                    _Busq.Text = "Buscar número de serie"
                    _Busq.Lbl_Buscar.Text = "Serial"
                    _Busq.Caso = "SERIAL_AGRUPADO_NOTA_ENTREGA"
                    _Busq.CodArticulo = Me.CodArticulo
                    _Busq.CodigoAlmacen = CodigoAlmacenArt
                    _Busq.ArtSerializado = ArtSerializado
                    _Busq.ArtIMEI = ArtIMEI
                    _Busq.CodigoCaja = ""
                    _Busq.CodigoApertura = ""
                    _Busq.NumFactura = ""
                    _Busq.TopMost = True
                    _Busq.txt_filtro.Focus()
                    _Busq.ShowDialog()
                Else
                    _Busq.StartPosition = FormStartPosition.CenterScreen
                    _Busq.Text = "Buscar número de serie"
                    _Busq.Lbl_Buscar.Text = "IMEI"
                    _Busq.Caso = "IMEI_AGRUPADO_NOTA_ENTREGA"
                    _Busq.CodArticulo = Me.CodArticulo
                    _Busq.CodigoAlmacen = CodigoAlmacenArt
                    _Busq.ArtSerializado = ArtSerializado
                    _Busq.ArtIMEI = ArtIMEI
                    _Busq.CodigoCaja = ""
                    _Busq.CodigoApertura = ""
                    _Busq.NumFactura = ""
                    _Busq.TopMost = True
                    _Busq.txt_filtro.Focus()
                    _Busq.ShowDialog()
                End If
        End Select
        ' The dialog is shown modally, so it has closed by this point and can be disposed.
        _Busq.Dispose()

    End Sub

    Private Sub Btn_Agregar_Click(sender As Object, e As EventArgs) Handles Btn_Agregar.Click
        If Txt_Serial.TextLength > 0 Then
            ' Same routing as the Enter key in Txt_Serial. When both flags are set, the same text
            ' is passed as both Serial and IMEI, and AgregarSerial decides which one it matches.
            AgregarSerial(IIf(ArtSerializado = True, Txt_Serial.Text, ""), IIf(ArtIMEI = True, Txt_Serial.Text, ""))
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un número de serie", "Información de Sistema")
        End If
    End Sub

    Private Sub Txt_Serial_KeyDown(sender As Object, e As KeyEventArgs) Handles Txt_Serial.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        If Txt_Serial.TextLength > 0 Then
            ' The typed text goes into the serial slot, the IMEI slot or both, depending on the
            ' article flags. Btn_Agregar passes it the same way.
            AgregarSerial(IIf(ArtSerializado = True, Txt_Serial.Text, ""), IIf(ArtIMEI = True, Txt_Serial.Text, ""))
        Else
            FrmMensaje_SoloAceptar.Show("Por favor indique un número de serie", "Información de Sistema")
        End If
    End Sub

    ''' <summary>
    ''' Validates one entry and appends it to DtSeriales. The branch depends on the article flags:
    ''' serial lookup, IMEI lookup, or serial first with IMEI as fallback. In each branch the lookup
    ''' fills in the other identifier, checks warehouse membership and availability, and rejects an
    ''' identifier already used on another line of the same article. Every rejection shows a
    ''' message, clears Txt_Serial and exits without adding anything.
    ''' </summary>
    Public Sub AgregarSerial(Serial As String, IMEI As String)

        Dim seriales As System.Data.DataRow()

        ' The limit is checked before any web service call, so a full list is refused without a
        ' lookup.
        If DtSeriales.Rows.Count >= CantidadMax Then
            FrmMensaje_SoloAceptar.Show("Cantidad de Seriales alcansada", "Información del sistema")
            Txt_Serial.Text = ""
            Exit Sub
        End If

        If ArtSerializado And ArtIMEI Then

            Dim CountSerial As Integer

            Dim ExisteEnVenta As Integer



            Dim Existe As Boolean = False
            Dim SerialIMEI_Search As New DataSet
            ' When both flags are set, the text is first tried as a serial. A hit replaces the
            ' IMEI argument with the IMEI stored for that serial.
            SerialIMEI_Search = Ws.Buscar_SerialIMEI_Articulo(Me.CodArticulo, Serial)
            If SerialIMEI_Search.Tables.Count > 0 Then
                If SerialIMEI_Search.Tables(0).Rows.Count > 0 Then
                    Existe = True
                    IMEI = SerialIMEI_Search.Tables(0).Rows(0)("Imei")


                    If Not Ws.IsSerialExists(CodArticulo, Serial, Me.CodigoAlmacenArt) Then
                        FrmMensaje_SoloAceptar.Show("El serial no corresponde a este artículo o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                        Txt_Serial.Text = ""
                        Exit Sub
                    End If

                    Dim NumPedido As String = ""
                    ' The number of a recovered document (its first row) is passed so that a
                    ' serial already reserved by that order still counts as available. It stays
                    ' empty when no document was recovered.
                    If Globales.DatosDocRecuperado.Rows.Count > 0 Then NumPedido = Globales.DatosDocRecuperado.Rows(0)("NumDoc")
                    If Not Ws.VerificaSerialDisponibleExcluyendoNumPedido(Me.CodArticulo, Me.CodigoAlmacenArt, Serial, NumPedido) Then
                        FrmMensaje_SoloAceptar.Show("El serial no está disponible", "Información del sistema")
                        Txt_Serial.Text = ""
                        Exit Sub
                    End If

                    ' Local matches in DtSeriales are kept in seriales; the final check after the
                    ' branches rejects the entry if any exist.
                    seriales = DtSeriales.Select(String.Format("Serial = '{0}'", Serial))

                    Select Case Caso
                        Case "1"
                            ' Counts the same serial for this article on other lines of the
                            ' document. NroLineaFactura <> NLinea excludes this line's own saved
                            ' rows, which Btn_Confirmar replaces anyway.
                            CountSerial = Frm_Main.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, Serial, Me.NLinea)).Count

                        Case "2"
                            CountSerial = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, Serial, Me.NLinea)).Count

                    End Select


                    If seriales.Count = 0 And CountSerial > 0 Then
                        FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                        Txt_Serial.Text = ""
                        Exit Sub
                    End If
                End If
            End If


            ' This is reached only when the serial lookup found nothing. IMEI is still the
            ' argument as passed, which is the typed text.
            If Not Existe Then
                SerialIMEI_Search = Ws.Buscar_IMEISerial_Articulo(Me.CodArticulo, IMEI)
                If SerialIMEI_Search.Tables.Count > 0 Then
                    If SerialIMEI_Search.Tables(0).Rows.Count > 0 Then
                        Existe = True
                        ' On an IMEI hit, the Serial argument is replaced by the serial stored
                        ' with that IMEI, so both columns of the new row are filled.
                        Serial = SerialIMEI_Search.Tables(0).Rows(0)("Serial")


                        If Not Ws.IsImeiExists(CodArticulo, IMEI, Me.CodigoAlmacenArt) Then
                            FrmMensaje_SoloAceptar.Show("El IMEI no existe o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                            Txt_Serial.Text = ""
                            Exit Sub
                        End If

                        ' Unlike the serial path, IMEI availability is checked without excluding a
                        ' recovered order.
                        If Not Ws.CheckIMEI_Disponible(IMEI) Then
                            FrmMensaje_SoloAceptar.Show("El IMEI no está disponible", "Información del sistema")
                            Txt_Serial.Text = ""
                            Exit Sub
                        End If

                        ' The duplicate search now uses the IMEI, because the match came from the
                        ' IMEI lookup.
                        seriales = DtSeriales.Select(String.Format("IMEI = '{0}'", IMEI))

                        Select Case Caso
                            Case "1"
                                ExisteEnVenta = Frm_Main.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, IMEI, Me.NLinea)).Count
                            Case "2"
                                ExisteEnVenta = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, IMEI, Me.NLinea)).Count
                        End Select

                        ' Same rule as the serial check above: reject when the IMEI is used by
                        ' another line of this article but is not yet in the local list.
                        If seriales.Count = 0 And ExisteEnVenta > 0 Then
                            FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                            Txt_Serial.Text = ""
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Neither lookup matched, so the text is neither a known serial nor a known IMEI for
            ' this article.
            If Not Existe Then
                FrmMensaje_SoloAceptar.Show("Número de Serie no encontrado porfavor verifique", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

        ElseIf ArtSerializado And Not ArtIMEI Then
            Dim SerialIMEI_Search As New DataSet
            ' Serial-only article: the lookup must return a row, and a missing table and an empty
            ' table give the same message. The IMEI taken from the row is stored in the IMEI
            ' column even though that column stays hidden in the grid.
            SerialIMEI_Search = Ws.Buscar_SerialIMEI_Articulo(Me.CodArticulo, Serial)
            If SerialIMEI_Search.Tables.Count > 0 Then
                If SerialIMEI_Search.Tables(0).Rows.Count > 0 Then
                    IMEI = SerialIMEI_Search.Tables(0).Rows(0)("Imei")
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

            ' These checks run only after the lookup succeeded, so each rejection message refers
            ' to a serial that does exist for the article.
            If Not Ws.IsSerialExists(CodArticulo, Serial, Me.CodigoAlmacenArt) Then
                FrmMensaje_SoloAceptar.Show("El serial no corresponde a este artículo o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

            Dim NumPedido As String = ""
            If Globales.DatosDocRecuperado.Rows.Count > 0 Then NumPedido = Globales.DatosDocRecuperado.Rows(0)("NumDoc")
            If Not Ws.VerificaSerialDisponibleExcluyendoNumPedido(Me.CodArticulo, Me.CodigoAlmacenArt, Serial, NumPedido) Then
                FrmMensaje_SoloAceptar.Show("El serial no está disponible", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

            ' Duplicate rules are the same as in the combined branch: a serial on another line of
            ' this article is refused here, and one already in the local list is refused after the
            ' branches.
            seriales = DtSeriales.Select(String.Format("Serial = '{0}'", Serial))
            Dim CountSerial As Integer
            Select Case Caso
                Case "1"
                    CountSerial = Frm_Main.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, Serial, Me.NLinea)).Count

                Case "2"
                    CountSerial = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and Serial = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, Serial, Me.NLinea)).Count

            End Select

            If seriales.Count = 0 And CountSerial > 0 Then
                FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

        Else ' NO SERIALIZADO E IMEI
            ' Reached whenever ArtSerializado is False, including when ArtIMEI is also False. In
            ' that case the IMEI argument is empty, because both callers pass an empty string when
            ' the flag is off.
            Dim SerialIMEI_Search As New DataSet

            ' The IMEI is the key here; the matching serial comes back from the lookup so that the
            ' stored row carries both.
            SerialIMEI_Search = Ws.Buscar_IMEISerial_Articulo(Me.CodArticulo, IMEI)

            If SerialIMEI_Search.Tables.Count > 0 Then
                If SerialIMEI_Search.Tables(0).Rows.Count > 0 Then
                    Serial = SerialIMEI_Search.Tables(0).Rows(0)("Serial")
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

            If Not Ws.IsImeiExists(CodArticulo, IMEI, Me.CodigoAlmacenArt) Then
                FrmMensaje_SoloAceptar.Show("El IMEI no existe o no pertenece al almacen de venta, por favor verifique", "Información del Sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

            If Not Ws.CheckIMEI_Disponible(IMEI) Then
                FrmMensaje_SoloAceptar.Show("El IMEI no está disponible", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

            ' Mirrors the serial-only branch with the IMEI as the key, for both the local list and
            ' the document's other lines.
            seriales = DtSeriales.Select(String.Format("IMEI = '{0}'", IMEI))
            Dim CountIMEI As Integer
            Select Case Caso
                Case "1"
                    CountIMEI = Frm_Main.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, IMEI, Me.NLinea)).Count

                Case "2"
                    CountIMEI = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and IMEI = '{1}' and NroLineaFactura <> {2}", Me.CodArticulo, IMEI, Me.NLinea)).Count

            End Select

            ' The message says serial number even though an IMEI is being checked; it is the same
            ' text the other branches use.
            If seriales.Count = 0 And CountIMEI > 0 Then
                FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
                Txt_Serial.Text = ""
                Exit Sub
            End If

        End If


        ' Every branch that reaches this point has assigned seriales, so this is the shared check
        ' for an entry already in this form's list.
        If seriales.Length > 0 Then
            FrmMensaje_SoloAceptar.Show("El número de serie ya se encuentra agregado", "Información del sistema")
            Txt_Serial.Text = ""
            Exit Sub
        Else
            ' The new row copies the document header values so that, once imported, it matches the
            ' other rows of the SERIAL table.
            Dim row As DataRow = DtSeriales.NewRow


            Select Case Caso

                Case "1"
                    row("NumFactura") = NumFactura
                    row("CodCaja") = ConfigCaja.CodCaja
                    row("CodApertura") = CodApertura
                    ' Provisional value only: with 4 rows already in the document's SERIAL table
                    ' this gives 5, and Btn_Confirmar renumbers NroLinea across the whole table
                    ' anyway.
                    row("NroLinea") = Frm_Main.DatosFactura.Tables("SERIAL").Rows.Count + 1
                    ' Local numbering 1..n. With 2 rows in the list the new one gets 3, which
                    ' holds only because Btn_Eliminar renumbers after each removal.
                    row("NroLineaSerial") = DtSeriales.Rows.Count + 1
                    row("NroLineaFactura") = Me.NLinea
                    ' -1 marks a row that was entered here rather than copied from a base
                    ' document.
                    row("NroLineaDocBase") = -1
                    row("CodArticulo") = CodArticulo
                    row("Serial") = Serial
                    row("IMEI") = IMEI
                    row("Devuelto") = False
                Case "2"
                    row("NumFactura") = NumFactura
                    row("CodCaja") = ConfigCaja.CodCaja
                    row("CodApertura") = CodApertura
                    row("NroLinea") = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Rows.Count + 1
                    row("NroLineaSerial") = DtSeriales.Rows.Count + 1
                    row("NroLineaFactura") = Me.NLinea
                    row("NroLineaDocBase") = -1
                    row("CodArticulo") = CodArticulo
                    row("Serial") = Serial
                    row("IMEI") = IMEI
                    row("Devuelto") = False
            End Select


            ' AcceptChanges leaves the row Unchanged, so DtSeriales holds no pending changes.
            DtSeriales.Rows.Add(row)
            DtSeriales.AcceptChanges()

            Txt_Serial.Text = ""
        End If
    End Sub

    Private Sub Btn_Eliminar_Click(sender As Object, e As EventArgs) Handles Btn_Eliminar.Click
        Try
            If Grd_Seriales.Rows.Count = 0 Then Exit Sub
            Dim NroLinea As Integer
            ' A grid index is not used to index DtSeriales directly; the row is found by its
            ' NroLineaSerial value, so sorting the grid does not remove the wrong row.
            NroLinea = Grd_Seriales.CurrentRow.Index
            Dim seriales = DtSeriales.Select(String.Format("NroLineaSerial = {0}", Grd_Seriales.Rows(NroLinea).Cells("NroLineaSerial").Value))
            ' First throws if no row carries that number, and the Catch below reports it.
            DtSeriales.Rows.Remove(seriales.First)
            DtSeriales.AcceptChanges()
            ' Recalcular NroLinea
            Dim x As Integer = 0
            ' Renumbering keeps NroLineaSerial contiguous from 1, which AgregarSerial relies on
            ' when it assigns count + 1 to the next row.
            For Each linea As DataRow In DtSeriales.Rows
                If linea.RowState <> DataRowState.Deleted Then
                    x += 1
                    linea("NroLineaSerial") = x
                End If
            Next
            DtSeriales.AcceptChanges()


        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show("Error al eliminar: " & ex.Message, "Información del sistema")
        End Try
    End Sub


    ''' <summary>
    ''' Writes this line's entries into the target document. All SERIAL rows for this article and
    ''' NLinea are removed, every row of DtSeriales is imported, and NroLinea is renumbered 1..n
    ''' over the whole table. A copy of the DataSet is taken first so the shared field can be put
    ''' back if any step throws.
    ''' </summary>
    Private Sub Btn_Confirmar_Click(sender As Object, e As EventArgs) Handles Btn_Confirmar.Click

        ' Copy duplicates both the structure and the data, so the backup is unaffected by the
        ' removals and imports below.
        Dim DatosBackup As New DataSet

        Select Case Caso

            Case "1"
                DatosBackup = Frm_Main.DatosFactura.Copy
            Case "2"
                DatosBackup = Frm_NotaDeEntrega.DatosNotaEntrega.Copy

        End Select


        Try
            Select Case Caso

                Case "1"
                    ' Only rows of this article on this line are replaced; other lines and
                    ' articles stay in the table.
                    Dim existing = Frm_Main.DatosFactura.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", Me.CodArticulo, Me.NLinea))
                    For Each row In existing
                        Frm_Main.DatosFactura.Tables("SERIAL").Rows.Remove(row)
                    Next

                    Frm_Main.DatosFactura.AcceptChanges()

                    ' ImportRow keeps each row's values, so the imported rows carry NroLinea
                    ' values set when they were added; the renumbering loop below overwrites them.
                    For Each row In DtSeriales.Rows


                        Frm_Main.DatosFactura.Tables("SERIAL").ImportRow(row)
                    Next

                    Frm_Main.DatosFactura.AcceptChanges()
                    ' Renumbers every row of the document's SERIAL table in table order. For
                    ' example, removing two rows from the middle of a five-row table and importing
                    ' three gives NroLinea 1..6.
                    Dim y As Integer = 0
                    For Each linea As DataRow In Frm_Main.DatosFactura.Tables("SERIAL").Rows
                        If linea.RowState <> DataRowState.Deleted Then
                            y += 1
                            linea("NroLinea") = y
                        End If
                    Next
                    Frm_Main.DatosFactura.AcceptChanges()
                Case "2"
                    Dim existing = Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Select(String.Format("CodArticulo='{0}' and NroLineaFactura = {1}", Me.CodArticulo, Me.NLinea))
                    For Each row In existing
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Rows.Remove(row)
                    Next

                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

                    For Each row In DtSeriales.Rows
                        Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").ImportRow(row)
                    Next

                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()
                    Dim y As Integer = 0
                    For Each linea As DataRow In Frm_NotaDeEntrega.DatosNotaEntrega.Tables("SERIAL").Rows
                        If linea.RowState <> DataRowState.Deleted Then
                            y += 1
                            linea("NroLinea") = y
                        End If
                    Next
                    Frm_NotaDeEntrega.DatosNotaEntrega.AcceptChanges()

            End Select

            ' The form closes only when the whole replacement succeeded; on error it stays open
            ' with DtSeriales intact.
            Me.Close()
            Me.Dispose()

        Catch ex As Exception
            ' The shared field is pointed at the backup DataSet, not refilled, so code holding a
            ' reference to the modified DataSet still sees the partial changes.
            Select Case Caso
                Case "1"
                    Frm_Main.DatosFactura = DatosBackup
                Case "2"
                    Frm_NotaDeEntrega.DatosNotaEntrega = DatosBackup
            End Select

            MessageBox.Show("Error al confirmar: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closes without writing to the document's SERIAL table, so entries added or removed here are
    ''' not applied to it.
    ''' </summary>
    Private Sub Btn_Cancelar_Click(sender As Object, e As EventArgs) Handles Btn_Cancelar.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
