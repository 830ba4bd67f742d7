' The code checks that serialized and IMEI items on a credit note have their codes before the note
' moves on, and it routes barcode and search input to lookups for products or financial concepts.
' ValidarSerialesAsignados reads the DatosNotaCredito tables HDR, LINE and SERIAL together with
' the grd_articulos grid. Depending on configuration flags, it opens Frm_SerialesNC,
' Frm_VerificarSerial or Frm_VerificarImei so the user can supply missing codes. It then uses
' TieneCodigoSerialDuplicado to reject a code given to more than one line. The button and
' txt_barra handlers require a note type and a loaded DatosFactura before they dispatch by note
' type.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class Frm_NotaCredito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when a line still lacks codes or repeats a code, and True otherwise. If
    ''' AgruparArtSerializados is on, the quantity-based block runs alone and returns at its end, so
    ''' the serial, IMEI and duplicate checks after it are skipped. Otherwise those three checks run
    ''' in that order, and the first failure returns.
    ''' </summary>
    Private Function ValidarSerialesAsignados() As Boolean
        ' Starts as True, and the grouping block sets it to False only when a line stays short of
        ' serials after the dialog.
        ValidarSerialesAsignados = True

        'Si la variable de configuración esta activa se verifican las cantidades de seriales que hay almacenados.
        If Globales.ConfigPOS.AgruparArtSerializados Then
            Dim rowFiltro As DataRow()

            ' The line rows flagged IMEI or serialized. Field(Of Boolean) throws on DBNull, so
            ' both flag columns must hold values on every LINE row.
            rowFiltro = DatosNotaCredito.Tables("LINE").AsEnumerable().Where(Function(b) b.Field(Of Boolean)("ArtIMEI") = True Or b.Field(Of Boolean)("ArtSerializado") = True).ToArray()

            Dim dtSeriales As New DataSet

            ' Assumes HDR has a row 0. The service call is keyed by the affected invoice's number,
            ' box code and opening code, and returns per-invoice-line quantities read later as
            ' CantidadDisponible.
            dtSeriales = Globales.Ws.GetCantidadSerialesDespachadosByNumfacturaNC(DatosNotaCredito.Tables("HDR").Rows.Item(0)("FacturaAfectada"), DatosNotaCredito.Tables("HDR").Rows.Item(0)("CodCajaFactAfectada"), DatosNotaCredito.Tables("HDR").Rows.Item(0)("CodAperturaFactAfectada"))

            For Each row As DataRow In rowFiltro
                Dim _Cantidad As Decimal
                Dim _CantSerialLine As Decimal
                Dim _CantSerialFact As Decimal

                _Cantidad = row("Cantidad")
                _CantSerialLine = 0
                _CantSerialFact = 0

                ' Counts the serials already attached to this note line, matched by article code
                ' and the note's own line number (NroLineaNotaCred against NumLineas).
                _CantSerialLine = DatosNotaCredito.Tables("SERIAL").AsEnumerable().Where(Function(b) b.Field(Of String)("CodArticulo") = row("CodArticulo") AndAlso
                                                                                               b.Field(Of Decimal)("NroLineaNotaCred") = row("NumLineas")).Count()

                ' Matches the invoice data by invoice line (NumLineaFacturaAfectada) rather than
                ' the note line, because the service rows are keyed by the original invoice's line
                ' numbers.
                Dim rowFactSeriales As DataRow() = dtSeriales.Tables(0).AsEnumerable().Where(Function(b) b.Field(Of String)("CodArticulo") = row("CodArticulo") AndAlso
                                                                                               b.Field(Of Decimal)("NroLinea") = row("NumLineaFacturaAfectada")).ToArray()

                ' When the invoice data has no row for this line, _CantSerialFact stays 0.
                ' _Cantidad then drops to 0, and the check at 45 can never open the dialog for
                ' this line.
                If rowFactSeriales.Count > 0 Then
                    _CantSerialFact = rowFactSeriales.First()("CantidadDisponible")
                End If

                ' Caps the required count at what the invoice still has available. Example: with
                ' quantity 5 and 3 available, 3 serials are required, so a line with 2 attached
                ' opens the dialog and a line with 3 does not.
                If _CantSerialFact < _Cantidad Then
                    _Cantidad = _CantSerialFact 'La cantidad maxima que se puede asignar a la nota de credito por seriales.
                End If

                If _CantSerialLine < _Cantidad Then
                    Dim dtSerials As New DataTable
                    dtSerials = DatosNotaCredito.Tables("SERIAL").Clone

                    ' The filter text wraps the article code in quotes and compares
                    ' NroLineaNotaCred as a number.
                    Dim rowSerial As DataRow() = DatosNotaCredito.Tables("SERIAL").Select($"CodArticulo='{row("CodArticulo")}' and NroLineaNotaCred = {row("NumLineas")}")
                    If rowSerial.Count > 0 Then
                        dtSerials = rowSerial.CopyToDataTable
                    End If

                    ' Uses the default form instance. When it is not open, the code fills it and
                    ' shows it modally, so the recount at 92 runs only after the user closes it.
                    ' When it is already open, the code only refills it and brings it forward, and
                    ' the recount runs at once.
                    If Not Frm_SerialesNC.Created Then
                        Frm_SerialesNC.StartPosition = FormStartPosition.CenterScreen
                        Frm_SerialesNC.Lbl_CodArt.Text = row("CodArticulo")
                        Frm_SerialesNC.Txt_Descripcion.Text = row("Descripcion")
                        Frm_SerialesNC.CodArticulo = row("CodArticulo")
                        Frm_SerialesNC.CodigoAlmacenArt = row("CodigoAlmacen")
                        Frm_SerialesNC.NLinea = row("NumLineas")
                        Frm_SerialesNC.NLineaFactura = row("NumLineaFacturaAfectada")
                        Frm_SerialesNC.ArtSerializado = row("ArtSerializado")
                        Frm_SerialesNC.ArtIMEI = row("ArtIMEI")
                        ' The dialog's maximum is the raw line quantity, not the value capped by
                        ' invoice availability at 42.
                        Frm_SerialesNC.CantidadMax = row("Cantidad")
                        Frm_SerialesNC.NumNota = Lbl_NumNotaCredito.Text
                        Frm_SerialesNC.NumFactura = DatosNotaCredito.Tables("HDR").Rows.Item(0)("FacturaAfectada")
                        Frm_SerialesNC.CodigoCajaFactura = DatosNotaCredito.Tables("HDR").Rows.Item(0)("CodCajaFactAfectada")
                        Frm_SerialesNC.CodigoAperturaFactura = DatosNotaCredito.Tables("HDR").Rows.Item(0)("CodAperturaFactAfectada")
                        Frm_SerialesNC.DtSeriales = dtSerials
                        Frm_SerialesNC.TopMost = True
                        Frm_SerialesNC.ShowDialog()
                    Else
                        Frm_SerialesNC.BringToFront()
                        Frm_SerialesNC.TopMost = True
                        Frm_SerialesNC.Lbl_CodArt.Text = row("CodArticulo")
                        Frm_SerialesNC.Txt_Descripcion.Text = row("Descripcion")
                        Frm_SerialesNC.CodArticulo = row("CodArticulo")
                        Frm_SerialesNC.CodigoAlmacenArt = row("CodigoAlmacen")
                        Frm_SerialesNC.NLinea = row("NumLineas")
                        Frm_SerialesNC.NLineaFactura = row("NumLineaFacturaAfectada")
                        Frm_SerialesNC.ArtSerializado = row("ArtSerializado")
                        Frm_SerialesNC.ArtIMEI = row("ArtIMEI")
                        Frm_SerialesNC.CantidadMax = row("Cantidad")
                        Frm_SerialesNC.NumNota = Lbl_NumNotaCredito.Text
                        Frm_SerialesNC.NumFactura = DatosNotaCredito.Tables("HDR").Rows.Item(0)("FacturaAfectada")
                        Frm_SerialesNC.CodigoCajaFactura = DatosNotaCredito.Tables("HDR").Rows.Item(0)("CodCajaFactAfectada")
                        Frm_SerialesNC.CodigoAperturaFactura = DatosNotaCredito.Tables("HDR").Rows.Item(0)("CodAperturaFactAfectada")
                        ' Refills the dialog's existing DtSeriales in place instead of assigning a
                        ' new table, so the reference the open form already holds keeps pointing
                        ' at current data.
                        Frm_SerialesNC.DtSeriales.Clear()
                        Frm_SerialesNC.DtSeriales.Merge(dtSerials)
                    End If

                    ' Recounts after the dialog so that serials added to SERIAL while it was open
                    ' are counted.
                    _CantSerialLine = DatosNotaCredito.Tables("SERIAL").AsEnumerable().Where(Function(b) b.Field(Of String)("CodArticulo") = row("CodArticulo") AndAlso
                                                                                                   b.Field(Of Decimal)("NroLineaNotaCred") = row("NumLineas")).Count()

                    ' Stops at the first line that is still short, so the remaining lines are left
                    ' for a later call.
                    If _CantSerialLine < _Cantidad Then
                        ValidarSerialesAsignados = False
                        Exit For
                    End If
                End If
            Next
            ' Returning here keeps the grid-based serial, IMEI and duplicate checks from running
            ' in grouping mode.
            Return ValidarSerialesAsignados

        End If

        'Se verifica que el serial o IMEI coincida con el item seleccionado.
        If Globales.ConfigPOS.VentArticSerializado Then
            ' Set when some serialized grid row has no serial. The variable is reused from the
            ' IMEI block's pattern.
            Dim IngresoIMEI As Boolean = False
            Dim codigoArt As String = ""
            Dim descripcionArt As String = ""
            Dim Index As Integer = 0

            ' Reads the visible grid, not the LINE table. A row qualifies when its ArtSerializado
            ' cell holds boxed True and its Serial cell is null, empty or whitespace.
            Dim rowFiltrados As List(Of DataGridViewRow) = (From row As DataGridViewRow In grd_articulos.Rows
                                                            Where (row.Cells("ArtSerializado").Value IsNot Nothing AndAlso row.Cells("ArtSerializado").Value.Equals(True)) AndAlso
                                                            (row.Cells("Serial").Value Is Nothing OrElse String.IsNullOrWhiteSpace(row.Cells("Serial").Value?.ToString())) Select row).ToList


            If rowFiltrados.Count > 0 Then
                IngresoIMEI = True
                ' Only the first offending row is handled. Each call to this validation fixes at
                ' most one missing serial.
                Index = grd_articulos.Rows.IndexOf(rowFiltrados.First)
                codigoArt = rowFiltrados.First.Cells("CodArticulo").Value
                descripcionArt = rowFiltrados.First.Cells("Descripcion").Value
                FrmMensaje_SoloAceptar.Show($"El artículo '{descripcionArt}' requiere un serial para poder continuar", "Serial faltante")
            End If

            If IngresoIMEI = True Then
                ' Passes the grid index of the offending row to the verification form before it is
                ' shown or refreshed.
                Frm_VerificarSerial.RowSelected = Index
                If Not Frm_VerificarSerial.Created Then
                    Frm_VerificarSerial.StartPosition = FormStartPosition.CenterScreen
                    Frm_VerificarSerial.Lbl_CodigoArticulo.Text = codigoArt
                    Frm_VerificarSerial.Lbl_Descripcion.Text = descripcionArt
                    Frm_VerificarSerial.Caso = "NCREDITO"
                    Frm_VerificarSerial.CodAlmacen = grd_articulos.Rows.Item(Index).Cells("CodigoAlmacen").Value
                    Frm_VerificarSerial.CodCombo = grd_articulos.Rows.Item(Index).Cells("CodCombo").Value
                    Frm_VerificarSerial.ShowDialog()
                Else
                    Frm_VerificarSerial.Lbl_CodigoArticulo.Text = codigoArt
                    Frm_VerificarSerial.Lbl_Descripcion.Text = descripcionArt
                    Frm_VerificarSerial.Caso = "NCREDITO"
                    Frm_VerificarSerial.CodAlmacen = grd_articulos.Rows.Item(Index).Cells("CodigoAlmacen").Value
                    Frm_VerificarSerial.CodCombo = grd_articulos.Rows.Item(Index).Cells("CodCombo").Value
                    Frm_VerificarSerial.BringToFront()
                End If
                ' Returns False even after the modal dialog closes, so the caller must validate
                ' again to confirm the entered serial.
                Return False
            End If
        End If

        ' Same flow as the serial block, but for ArtIMEI rows with an empty Imei cell. It is
        ' reached only when the serial block found nothing missing.
        If Globales.ConfigPOS.VentArticIMEI Then

            Dim IngresoIMEI As Boolean = False
            Dim codigoArt As String = ""
            Dim descripcionArt As String = ""
            Dim Index As Integer = 0

            Dim rowFiltrados As List(Of DataGridViewRow) = (From row As DataGridViewRow In grd_articulos.Rows
                                                            Where (row.Cells("ArtIMEI").Value IsNot Nothing AndAlso row.Cells("ArtIMEI").Value.Equals(True)) AndAlso
                                                            (row.Cells("Imei").Value Is Nothing OrElse String.IsNullOrWhiteSpace(row.Cells("Imei").Value?.ToString())) Select row).ToList

            If rowFiltrados.Count > 0 Then
                IngresoIMEI = True
                Index = grd_articulos.Rows.IndexOf(rowFiltrados.First)
                codigoArt = rowFiltrados.First.Cells("CodArticulo").Value
                descripcionArt = rowFiltrados.First.Cells("Descripcion").Value
                ' The message asks for an IMEI, although the title is the same as in the serial
                ' block.
                FrmMensaje_SoloAceptar.Show($"El artículo '{descripcionArt}' requiere un IMEI para poder continuar", "Serial faltante")
            End If

            If IngresoIMEI = True Then
                Frm_VerificarImei.RowSelected = Index
                If Not Frm_VerificarImei.Created Then
                    Frm_VerificarImei.StartPosition = FormStartPosition.CenterScreen
                    Frm_VerificarImei.Lbl_CodigoArticulo.Text = codigoArt
                    Frm_VerificarImei.Lbl_Descripcion.Text = descripcionArt
                    Frm_VerificarImei.Caso = "NCREDITO"
                    Frm_VerificarImei.CodAlmacen = grd_articulos.Rows.Item(Index).Cells("CodigoAlmacen").Value
                    Frm_VerificarImei.CodCombo = grd_articulos.Rows.Item(Index).Cells("CodCombo").Value
                    Frm_VerificarImei.ShowDialog()
                Else
                    Frm_VerificarImei.Lbl_CodigoArticulo.Text = codigoArt
                    Frm_VerificarImei.Lbl_Descripcion.Text = descripcionArt
                    Frm_VerificarImei.Caso = "NCREDITO"
                    Frm_VerificarImei.CodAlmacen = grd_articulos.Rows.Item(Index).Cells("CodigoAlmacen").Value
                    Frm_VerificarImei.CodCombo = grd_articulos.Rows.Item(Index).Cells("CodCombo").Value
                    Frm_VerificarImei.BringToFront()
                End If
                ' As with serials, this returns False regardless of what the dialog did.
                Return False
            End If

        End If

        'Se verifica que no se asigne un mismo código de serial existente a mas items a la hora de la facturación.
        Dim dt As List(Of DataRow) = New List(Of DataRow)(DatosNotaCredito.Tables("LINE").Select($"ArtIMEI = {True} or ArtSerializado = {True}").ToList())
        ' Receives, through the ByRef parameter, the NumLineas value of the line found to repeat a
        ' code.
        Dim index2 As Integer = 0

        If dt.Count > 0 Then
            If TieneCodigoSerialDuplicado(dt, index2) Then
                ' First() throws if no LINE row carries that number. The number comes from the
                ' same table, so a match is expected.
                Dim drIndex As DataRow = DatosNotaCredito.Tables("LINE").Select($"NumLineas ={index2}").First()
                Dim codigoArticulo As String = ""
                Dim codigoSerial As String = ""
                Dim codigoIMEI As String = ""

                codigoArticulo = drIndex("CodArticulo")
                ' Assigning DBNull to a String would throw here. TieneCodigoSerialDuplicado only
                ' flags rows whose article, Serial and Imei are all strings, so these reads are
                ' non-null.
                codigoSerial = drIndex("Serial")
                codigoIMEI = drIndex("Imei")

                ' The ArtIMEI flag decides whether the message names the IMEI or the serial.
                If drIndex("ArtIMEI") Then
                    FrmMensaje_SoloAceptar.Show($"El IMEI:{codigoIMEI} del articulo:{codigoArticulo} en la linea:{index2} ya se encuentra asignado en otra linea", "Información del sistema")
                Else
                    FrmMensaje_SoloAceptar.Show($"El serial:{codigoSerial} del articulo:{codigoArticulo} en la linea:{index2} ya se encuentra asignado en otra linea", "Información del sistema")
                End If
                Return False
            End If

        End If
        Return True
    End Function

    ''' <summary>
    ''' Walks the rows in order and remembers each (article, serial, IMEI) triple in a HashSet.
    ''' Tuple equality compares the contents with case-sensitive string equality. On the first
    ''' repeat it writes that row's NumLineas to NumLinea and returns True. When it returns False,
    ''' NumLinea is left unchanged. Rows where any of the three values is DBNull are skipped,
    ''' because TryCast yields Nothing for them. Example: two lines with article A, serial S1 and
    ''' IMEI "" flag the second line. Article A with serial S1 and IMEIs X and Y is not flagged,
    ''' because all three parts must match.
    ''' </summary>
    Public Function TieneCodigoSerialDuplicado(ByVal dataRows As List(Of DataRow), ByRef NumLinea As Integer) As Boolean
        Dim codigosEscaneados As HashSet(Of Tuple(Of String, String, String)) = New HashSet(Of Tuple(Of String, String, String))()

        For Each row As DataRow In dataRows
            Dim codigoArticulo As String = TryCast(row("CodArticulo"), String)
            Dim codigo As String = TryCast(row("Serial"), String)
            Dim codigo1 As String = TryCast(row("Imei"), String)

            If codigoArticulo IsNot Nothing AndAlso codigo IsNot Nothing AndAlso codigo1 IsNot Nothing Then

                Dim codigosLinea As Tuple(Of String, String, String) = New Tuple(Of String, String, String)(codigoArticulo, codigo, codigo1)

                If codigosEscaneados.Contains(codigosLinea) Then
                    ' Reports the later of the two duplicate lines, since the earlier one was
                    ' added to the set first.
                    NumLinea = row("NumLineas")
                    Return True
                End If

                codigosEscaneados.Add(codigosLinea)
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Opens a search form for the chosen note type once the type, the invoice and the loaded
    ''' invoice data pass their checks. Total notes are refused here because they take no per-item
    ''' selection.
    ''' </summary>
    Private Sub Btn_Buscarproducto_Click(sender As Object, e As EventArgs) Handles Btn_Buscarproducto.Click

        If Cbo_TipoNotaCredito.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de crédito", "Información de sistema")
            Cbo_TipoNotaCredito.Focus()
            Exit Sub
        End If

        If Cbo_TipoNotaCredito.Text = "Total" Then
            FrmMensaje_SoloAceptar.Show("Esta opción solo es valida para las notas de crédito parciales", "Información de sistema")
            Exit Sub
        End If

        If txt_cedula.Text = "" Then
            FrmMensaje_SoloAceptar.Show("Debe ingresar el número de factura", "Información de sistema")
            txt_factura.Focus()
            txt_factura.SelectAll()
            Exit Sub
        End If

        ' Requires DatosFactura to hold at least one table whose first table has rows, and shows
        ' the same message when no table is present at all.
        If DatosFactura.Tables.Count > 0 Then
            If DatosFactura.Tables(0).Rows.Count <= 0 Then
                FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                txt_factura.Focus()
                txt_factura.SelectAll()
                Exit Sub
            End If
        Else
            FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
            txt_factura.Focus()
            txt_factura.SelectAll()
            Exit Sub
        End If

        If Cbo_TipoNotaCredito.Text = "Parcial" Then

            ' Creates a new search form on each click and shows it without a modal loop. The
            ' handler returns right away, and the Caso value tells the search form which lookup to
            ' perform.
            Dim Frm_buscador As New Frm_Busqueda
            Frm_buscador.StartPosition = FormStartPosition.CenterScreen
            Frm_buscador.Caso = "BUSCARPRODUCTONC"
            Frm_buscador.Text = "Buscar producto"
            Frm_buscador.Lbl_Buscar.Text = "Código/Nombre"
            Frm_buscador.Show()
            Frm_buscador.txt_filtro.Focus()

        ElseIf Cbo_TipoNotaCredito.Text = "Financiera" Then

            Dim Frm_buscador As New Frm_Busqueda
            Frm_buscador.StartPosition = FormStartPosition.CenterScreen
            ' The Financiera branch differs only in Caso and captions, and searches credit note
            ' concepts instead of products.
            Frm_buscador.Caso = "BUSCAR_CONCEPTO_NOTA_CREDITO_FINANCIERA"
            Frm_buscador.Text = "Buscar Concepto"
            Frm_buscador.Lbl_Buscar.Text = "Código/Nombre"
            Frm_buscador.Show()
            Frm_buscador.txt_filtro.Focus()

        Else
            ' Reached for any type text other than Parcial or Financiera. Total was already
            ' refused at 248.
            FrmMensaje_SoloAceptar.Show("Esta opción solo es valida para las notas de crédito parciales", "Información de sistema")
        End If

    End Sub

    ''' <summary>
    ''' Acts only on Enter with non-blank text. It checks the note type and the invoice data in the
    ''' same order as the button, then dispatches by type. Unlike the Leave handler, it gives "*" no
    ''' special meaning.
    ''' </summary>
    Private Sub txt_barra_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_barra.KeyDown

        If txt_barra.Text.Trim.Length > 0 Then
            If e.KeyCode = Keys.Enter Then
                ' Marks the key as processed before any check runs, so Enter is consumed even when
                ' a later check exits early.
                e.Handled = True

                If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                    e.Handled = True
                    Return
                End If

                If Cbo_TipoNotaCredito.Text = "" Then
                    FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de crédito", "Información de sistema")
                    txt_barra.Text = ""
                    Cbo_TipoNotaCredito.Focus()
                    Exit Sub
                End If

                If DatosFactura.Tables.Count > 0 Then
                    If DatosFactura.Tables(0).Rows.Count <= 0 Then
                        FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                        txt_barra.Text = ""
                        txt_factura.Focus()
                        txt_factura.SelectAll()
                        Exit Sub
                    End If
                Else
                    FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                    txt_barra.Text = ""
                    txt_factura.Focus()
                    txt_factura.SelectAll()
                    Exit Sub
                End If

                ' Parcial runs the product lookup, and Financiera passes the typed text as the
                ' concept to look up.
                If Cbo_TipoNotaCredito.Text = "Parcial" Then
                    BuscarProducto()
                ElseIf Cbo_TipoNotaCredito.Text = "Financiera" Then
                    BuscarMotivoNotaFinaciera(txt_barra.Text)
                Else
                    ' Any other type, including Total, clears the input without a message.
                    txt_barra.Text = ""
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the same checks when focus leaves the box with text still in it. The exception is
    ''' Total, which clears the text without a message, and a lone "*" opens the search form instead
    ''' of a lookup.
    ''' </summary>
    Private Sub txt_barra_Leave(sender As Object, e As EventArgs) Handles txt_barra.Leave

        If txt_barra.Text.Trim.Length > 0 Then

            If String.IsNullOrWhiteSpace(txt_barra.Text) Then
                Exit Sub
            End If

            If Cbo_TipoNotaCredito.Text = "" Then
                FrmMensaje_SoloAceptar.Show("Debe seleccionar el tipo de nota de crédito", "Información de sistema")
                txt_barra.Text = ""
                Cbo_TipoNotaCredito.Focus()
                Exit Sub
            End If

            ' Total notes clear the input without a message, because they accept no per-item
            ' entry.
            If Cbo_TipoNotaCredito.Text = "Total" Then
                txt_barra.Text = ""
                Exit Sub
            End If

            If DatosFactura.Tables.Count > 0 Then
                If DatosFactura.Tables(0).Rows.Count <= 0 Then
                    FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                    txt_barra.Text = ""
                    txt_factura.Focus()
                    txt_factura.SelectAll()
                    Exit Sub
                End If
            Else
                FrmMensaje_SoloAceptar.Show("Debe de seleccionar una factura", "Información de sistema")
                txt_barra.Text = ""
                txt_factura.Focus()
                txt_factura.SelectAll()
                Exit Sub
            End If

            If Cbo_TipoNotaCredito.Text = "Parcial" Then
                ' The "*" shortcut matches only the exact text, and it reuses the button handler
                ' so the button's checks run again before the search form opens.
                If txt_barra.Text = "*" Then
                    Btn_Buscarproducto.PerformClick()
                    Exit Sub
                Else
                    BuscarProducto()
                End If
            ElseIf Cbo_TipoNotaCredito.Text = "Financiera" Then
                If txt_barra.Text = "*" Then
                    Btn_Buscarproducto.PerformClick()
                    Exit Sub
                Else
                    BuscarMotivoNotaFinaciera(txt_barra.Text)
                End If
            Else
                ' Reached only for type values other than Parcial, Financiera or Total, and then
                ' the typed text is kept.
                Exit Sub
            End If

        End If
    End Sub


End Class
