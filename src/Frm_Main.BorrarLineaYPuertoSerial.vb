Imports System.Data.SqlClient
Imports System.Management
Imports DevComponents.DotNetBar.Controls
Imports KLK_ComponentesVisuales.MensajesSonidos
Imports System.Security.Cryptography
Imports EVSAZA.TiempoMaquina

Partial Public Class Frm_Main
    Inherits System.Windows.Forms.Form

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////    
    Private Sub Btn_borrar_Click(sender As Object, e As EventArgs) Handles btn_borrar.Click
        Dim fila As Integer

        Dim ValidacionRol As Boolean
        ValidacionRol = Ws.HasAccessFRONT(Usuario, "FRONT_BorrarLinea")

        ' Autorizado is cleared before the dialog so an approval left over from an earlier request
        ' can't let this deletion through. ShowDialog blocks until Frm_Autorizacion closes, so the
        ' check below reads what that form stored.
        If ValidacionRol = False Then  'Si no tien permiso de borrar
            Globales.Autorizado = False
            If Frm_Autorizacion.Created = False Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "ELIMINAR LINEA FRONT"
                Frm_Autorizacion.lbl_Permiso.Text = "ELIMINAR LINEA"
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "ELIMINAR LINEA FRONT"
                Frm_Autorizacion.lbl_Permiso.Text = "ELIMINAR LINEA"
                Frm_Autorizacion.TopMost = True
            End If

            If Globales.Autorizado = True Then
                Globales.Autorizado = False
            Else
                Exit Sub
            End If
        End If

        ' Cleared again so the approval just used can't be reused by the next protected action.
        Globales.Autorizado = False

        Dim cod_articulo As String
        Dim codPromocion As String
        Dim TienePromocion As String
        Dim totalFactura_USD As Decimal

        Dim articulosEliminados As Integer
        Dim c_articulo As Integer
        Dim currentRows As Integer
        Dim currentRows_Cod As Integer

        Dim indx_EliminarRow As Integer
        Dim EliminarSerializados() As DataRow
        Dim EliminarLotes() As DataRow

        Dim EliminarUbicaciones() As DataRow

        Try

            If grd_articulos.RowCount > 0 Then
                ' A non-blank CodCombo means the line is either a combo header (value "COMBO") or
                ' a combo component, whose CodCombo holds the header's CodArticulo. Blank lines
                ' skip this block and go to the single-line deletion below.
                If Not Trim(grd_articulos.CurrentRow.Cells("CodCombo").Value) = "" Then

                    fila = grd_articulos.CurrentCell.RowIndex
                    cod_articulo = grd_articulos.CurrentRow.Cells("CodArticulo").Value

                    If grd_articulos.CurrentRow.Cells("CodCombo").Value = "COMBO" Then

                        ' Sorting by NumLineas lines the grid up with the numbering that the loops
                        ' below rewrite.
                        Me.grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
                        'Recorrido para eliminar los articulos del combo
                        For i = DatosFactura.Tables("LINE").Rows.Count - 1 To 0 Step -1

                            ' A row marked Deleted keeps its index but throws when its fields are
                            ' read, so it must be skipped before any column access.
                            If DatosFactura.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                Continue For
                            End If

                            ' The loop runs backwards so RemoveAt only shifts rows that were
                            ' already visited. With rows 0..4, removing row 3 moves row 4 into
                            ' index 3, which has already been checked. Only the header whose
                            ' CodArticulo matches the selected combo is removed here.
                            If DatosFactura.Tables("LINE").Rows(i)("CodCombo") = "COMBO" And cod_articulo = DatosFactura.Tables("LINE").Rows(i)("CodArticulo") Then
                                DatosFactura.Tables("LINE").Rows.RemoveAt(i)
                                Continue For
                            End If

                            If DatosFactura.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                Continue For
                            End If

                            ' Components point at their header through CodCombo = header
                            ' CodArticulo. Each match has its serials, lots and locations removed
                            ' before the LINE row itself, while its NumLineas can still be read.
                            If cod_articulo = DatosFactura.Tables("LINE").Rows(i)("CodCombo") Then

                                ' Only serialized or IMEI items with a recovered document loaded
                                ' (DatosDocRecuperado not empty) update those serials. The index
                                ' passed is the row's position taken before it is removed.
                                If DatosFactura.Tables("LINE").Rows(i)("ArtSerializado") Or DatosFactura.Tables("LINE").Rows(i)("ArtIMEI") Then
                                    If Globales.DatosDocRecuperado.Rows.Count > 0 Then

                                        indx_EliminarRow = DatosFactura.Tables("LINE").Rows.IndexOf(DatosFactura.Tables("LINE").Rows(i))
                                        ActualizarSerialesArtEliminadoPedidoEspera(indx_EliminarRow, True)

                                    End If
                                End If

                                'eliminar LOTES , SERIAL y UBICACIONES ASOCIADAS
                                EliminarSerializados = DatosFactura.Tables("SERIAL").Select(String.Format("NroLineaFactura = {0} ",
                                                                                                        DatosFactura.Tables("LINE").Rows(i)("NumLineas")))

                                ' Select returns a separate array, so removing rows from the table
                                ' while looping over that array is allowed. Removing while looping
                                ' over Rows directly would invalidate the enumerator.
                                For Each rowdel In EliminarSerializados
                                    DatosFactura.Tables("SERIAL").Rows.Remove(rowdel)
                                Next

                                EliminarLotes = DatosFactura.Tables("LOTES").Select(String.Format("NroLineaFactura = {0} ",
                                                                                                  DatosFactura.Tables("LINE").Rows(i)("NumLineas")))

                                For Each rowdel In EliminarLotes
                                    DatosFactura.Tables("LOTES").Rows.Remove(rowdel)
                                Next

                                EliminarUbicaciones = DatosFactura.Tables("UBICACIONES").Select(String.Format("NroLineaFactura = {0} ",
                                                                                                  DatosFactura.Tables("LINE").Rows(i)("NumLineas")))

                                For Each rowdel In EliminarUbicaciones
                                    DatosFactura.Tables("UBICACIONES").Rows.Remove(rowdel)
                                Next

                                DatosFactura.Tables("LINE").Rows.RemoveAt(i)

                            End If

                        Next

                        articulosEliminados = 0
                        'Recorrido para actutalizar los NumLineas
                        For a As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1

                            If DatosFactura.Tables("LINE").Rows(a).RowState = DataRowState.Deleted Then
                                Continue For
                            End If

                            articulosEliminados = articulosEliminados + 1
                            currentRows = DatosFactura.Tables("LINE").Rows(a)("NumLineas")
                            DatosFactura.Tables("LINE").Rows(a)("NumLineas") = articulosEliminados

                            ' Adds up the line totals of the remaining lines as they are
                            ' renumbered.
                            totalFactura_USD = totalFactura_USD + DatosFactura.Tables("LINE").Rows(a)("TotalLinea")

                            For Each row_serialDetEliminado As DataRow In DatosFactura.Tables("SERIAL").Rows
                                If CInt(row_serialDetEliminado("NroLineaFactura")) = currentRows Then
                                    row_serialDetEliminado("NroLineaFactura") = articulosEliminados
                                End If
                            Next

                            For Each row_LoteDetEliminado As DataRow In DatosFactura.Tables("LOTES").Rows
                                If CInt(row_LoteDetEliminado("NroLineaFactura")) = currentRows Then
                                    row_LoteDetEliminado("NroLineaFactura") = articulosEliminados
                                End If
                            Next

                            For Each row_UbicacionesDetEliminado As DataRow In DatosFactura.Tables("UBICACIONES").Rows
                                If CInt(row_UbicacionesDetEliminado("NroLineaFactura")) = currentRows Then
                                    row_UbicacionesDetEliminado("NroLineaFactura") = articulosEliminados
                                End If
                            Next

                        Next

                        'Recorrido para las lineas completas
                        c_articulo = 0
                        If DatosFactura.Tables("SERIAL").Rows.Count > 0 Then

                            For a As Integer = 0 To DatosFactura.Tables("SERIAL").Rows.Count - 1

                                If DatosFactura.Tables("SERIAL").Rows(a).RowState = DataRowState.Deleted Then
                                    Continue For
                                End If

                                c_articulo = c_articulo + 1

                                DatosFactura.Tables("SERIAL").Rows(a)("NroLinea") = c_articulo

                            Next

                        End If

                        currentRows_Cod = 0
                        If DatosFactura.Tables("LOTES").Rows.Count > 0 Then

                            For a As Integer = 0 To DatosFactura.Tables("LOTES").Rows.Count - 1

                                If DatosFactura.Tables("LOTES").Rows(a).RowState = DataRowState.Deleted Then
                                    Continue For
                                End If

                                currentRows_Cod = currentRows_Cod + 1

                                DatosFactura.Tables("LOTES").Rows(a)("NroLinea") = currentRows_Cod
                            Next

                        End If

                        'Recorrido para las ubicaciones
                        Dim Ubicaciones_art As Integer = 0
                        If DatosFactura.Tables("UBICACIONES").Rows.Count > 0 Then

                            For a As Integer = 0 To DatosFactura.Tables("UBICACIONES").Rows.Count - 1

                                If DatosFactura.Tables("UBICACIONES").Rows(a).RowState = DataRowState.Deleted Then
                                    Continue For
                                End If

                                Ubicaciones_art = Ubicaciones_art + 1
                                DatosFactura.Tables("UBICACIONES").Rows(a)("NroLinea") = Ubicaciones_art

                            Next

                        End If

                        ' Commits the removals and renumbering so every row is Unchanged before
                        ' SumaFactura recomputes the invoice totals.
                        DatosFactura.AcceptChanges()
                        SumaFactura()

                        Me.grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)

                        ' The combo path ends here; the single-line loop below must not run on the
                        ' grid's new current row.
                        Exit Sub

                    ElseIf grd_articulos.CurrentRow.Cells("CodCombo").Value <> "" Then

                        FrmMensaje_SoloAceptar.Show("Este artículo es parte de un combo", "Información del sistema")
                        Me.grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
                        Exit Sub
                    End If
                End If
            End If

            ' Finds the LINE row whose NumLineas matches the selected grid row; that number, not
            ' the grid index, identifies the line. The loop runs backwards and skips deleted rows
            ' for the same reasons as in the combo loop.
            For i = DatosFactura.Tables("LINE").Rows.Count - 1 To 0 Step -1

                If DatosFactura.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                    Continue For
                End If
                If DatosFactura.Tables("LINE").Rows(i)("NumLineas") = grd_articulos.CurrentRow.Cells("NumLineas").Value Then

                    ' Removes every EPCDictionary entry whose value equals the deleted line's
                    ' barcode, so that code is no longer treated as already read.
                    Dim CodBarraEliminado = DatosFactura.Tables("LINE").Rows(i)("CodBarra").ToString

                    For Each MiRegistro As DataRow In EPCDictionary.Select(String.Format("value='{0}'", CodBarraEliminado))
                        EPCDictionary.Rows.Remove(MiRegistro)
                    Next

                    ' The promotion code and flag are read now because the row is gone after
                    ' RemoveAt, and the promotion recalculation below needs them.
                    codPromocion = DatosFactura.Tables("LINE").Rows(i)("CodPromocion")
                    TienePromocion = DatosFactura.Tables("LINE").Rows(i)("TienePromocion")

                    cod_articulo = DatosFactura.Tables("LINE").Rows(i)("CodArticulo")

                    ' Same serial update as for combo components: only serialized or IMEI lines,
                    ' and only when a recovered document is loaded.
                    If DatosFactura.Tables("LINE").Rows(i)("ArtSerializado") Or DatosFactura.Tables("LINE").Rows(i)("ArtIMEI") Then
                        If Globales.DatosDocRecuperado.Rows.Count > 0 Then

                            indx_EliminarRow = DatosFactura.Tables("LINE").Rows.IndexOf(DatosFactura.Tables("LINE").Rows(i))
                            ActualizarSerialesArtEliminadoPedidoEspera(indx_EliminarRow, True)

                        End If

                    End If

                    'eliminar LOTES asocidos a la linea eliminada
                    EliminarSerializados = DatosFactura.Tables("SERIAL").Select(String.Format("NroLineaFactura = {0} ",
                                                                                            DatosFactura.Tables("LINE").Rows(i)("NumLineas")))

                    For Each rowdel In EliminarSerializados
                        DatosFactura.Tables("SERIAL").Rows.Remove(rowdel)
                    Next

                    EliminarLotes = DatosFactura.Tables("LOTES").Select(String.Format("NroLineaFactura = {0} ",
                                                                                     DatosFactura.Tables("LINE").Rows(i)("NumLineas")))

                    For Each rowdel In EliminarLotes
                        DatosFactura.Tables("LOTES").Rows.Remove(rowdel)
                    Next

                    EliminarUbicaciones = DatosFactura.Tables("UBICACIONES").Select(String.Format("NroLineaFactura = {0} ",
                                                                                     DatosFactura.Tables("LINE").Rows(i)("NumLineas")))
                    For Each rowdel In EliminarUbicaciones
                        DatosFactura.Tables("UBICACIONES").Rows.Remove(rowdel)
                    Next

                    ' The removal is committed at once, so the renumbering below works only on
                    ' rows that remain.
                    DatosFactura.Tables("LINE").Rows.RemoveAt(i)
                    DatosFactura.AcceptChanges()

                    articulosEliminados = 0
                    ' Reset before the remaining line totals are added up again.
                    totalFactura_USD = 0

                    'Recorrido para actutalizar los NumLineas
                    For a As Integer = 0 To DatosFactura.Tables("LINE").Rows.Count - 1

                        If DatosFactura.Tables("LINE").Rows(a).RowState = DataRowState.Deleted Then
                            Continue For
                        End If

                        articulosEliminados = articulosEliminados + 1
                        currentRows = DatosFactura.Tables("LINE").Rows(a)("NumLineas")
                        DatosFactura.Tables("LINE").Rows(a)("NumLineas") = articulosEliminados

                        totalFactura_USD = totalFactura_USD + DatosFactura.Tables("LINE").Rows(a)("TotalLinea")

                        For Each row_serialDetEliminado As DataRow In DatosFactura.Tables("SERIAL").Rows
                            If CInt(row_serialDetEliminado("NroLineaFactura")) = currentRows Then
                                row_serialDetEliminado("NroLineaFactura") = articulosEliminados
                            End If
                        Next

                        For Each row_LoteDetEliminado As DataRow In DatosFactura.Tables("LOTES").Rows
                            If CInt(row_LoteDetEliminado("NroLineaFactura")) = currentRows Then
                                row_LoteDetEliminado("NroLineaFactura") = articulosEliminados
                            End If
                        Next

                        For Each row_UbicacionesDetEliminado As DataRow In DatosFactura.Tables("UBICACIONES").Rows
                            If CInt(row_UbicacionesDetEliminado("NroLineaFactura")) = currentRows Then
                                row_UbicacionesDetEliminado("NroLineaFactura") = articulosEliminados
                            End If
                        Next

                    Next

                    'Recorrido para las lineas completas
                    c_articulo = 0
                    If DatosFactura.Tables("SERIAL").Rows.Count > 0 Then

                        For a As Integer = 0 To DatosFactura.Tables("SERIAL").Rows.Count - 1

                            If DatosFactura.Tables("SERIAL").Rows(a).RowState = DataRowState.Deleted Then
                                Continue For
                            End If

                            c_articulo = c_articulo + 1

                            DatosFactura.Tables("SERIAL").Rows(a)("NroLinea") = c_articulo

                        Next

                    End If

                    currentRows_Cod = 0
                    If DatosFactura.Tables("LOTES").Rows.Count > 0 Then

                        For a As Integer = 0 To DatosFactura.Tables("LOTES").Rows.Count - 1

                            If DatosFactura.Tables("LOTES").Rows(a).RowState = DataRowState.Deleted Then
                                Continue For
                            End If

                            currentRows_Cod = currentRows_Cod + 1
                            DatosFactura.Tables("LOTES").Rows(a)("NroLinea") = currentRows_Cod
                        Next

                    End If

                    'Recorrido para las lineas completas
                    Dim Ubicaciones_art As Integer = 0
                    If DatosFactura.Tables("UBICACIONES").Rows.Count > 0 Then

                        For a As Integer = 0 To DatosFactura.Tables("UBICACIONES").Rows.Count - 1

                            If DatosFactura.Tables("UBICACIONES").Rows(a).RowState = DataRowState.Deleted Then
                                Continue For
                            End If

                            Ubicaciones_art = Ubicaciones_art + 1
                            DatosFactura.Tables("UBICACIONES").Rows(a)("NroLinea") = Ubicaciones_art

                        Next

                    End If

                    Dim DataSetAux As New DataSet

                    '#### RECALCULAR PROMOS
                    If codPromocion <> "" Then

                        Dim offerLine As New Promociones
                        offerLine.RecalcularPromocionXeliminacion(codPromocion, TienePromocion, PorcDescProSiCant, DatosFactura, Me)

                    End If

                    ' Commits any changes made by the promotion recalculation before the totals
                    ' are recomputed.
                    DatosFactura.AcceptChanges()

                    SumaFactura()
                    txt_barra.Focus()

                    ' The first three tables of the previous snapshot are emptied, then
                    ' ValidaExistencia1 is replaced by a copy of the current invoice data.
                    ValidaExistencia1.Tables(0).Rows.Clear()
                    ValidaExistencia1.Tables(1).Rows.Clear()
                    ValidaExistencia1.Tables(2).Rows.Clear()

                    ValidaExistencia1 = DatosFactura.Copy()
                    DatosFactura.GetChanges()

                    ' With no lines left, every total box is reset by hand. Local amounts use
                    ' VenezuelaFormat currency, the USD boxes use the en-US currency symbol, and
                    ' the item code and description are cleared.
                    If grd_articulos.RowCount = 0 Then
                        txt_cantidad.Text = 0
                        txt_subtotal.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                        txt_descuento.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                        txt_iva.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                        txt_retencion.Text = Decimal.Zero.ToString("C2", VenezuelaFormat)
                        txt_total.Text = FormatNumber(0, 2)

                        Txt_SubTotalUSD.Text = System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol + FormatNumber(0, 2)
                        Txt_DescuentoUSD.Text = System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol + FormatNumber(0, 2)
                        Txt_IVAUSD.Text = System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol + FormatNumber(0, 2)
                        Txt_TotalUSD.Text = FormatNumber(0, 2)
                        Txt_RetencionUSD.Text = System.Globalization.CultureInfo.GetCultureInfo("en-US").NumberFormat.CurrencySymbol + FormatNumber(0, 2)
                        Txt_totalCOP.Text = FormatNumber(0, 2)
                        txt_cod_articulo.Text = ""
                        lbl_articulo.Text = ""
                    End If

                    ' Returns once the matching line is handled. Only one line is deleted per
                    ' click.
                    Exit Sub


                End If

            Next

            ' Reached when no LINE row matched the selected NumLineas. Focus goes back to the
            ' barcode box for the next scan.
            txt_barra.Focus()

        Catch ex As Exception

            ' After a failure partway through, the totals are recomputed from whatever
            ' DatosFactura holds. The promotion recalculation flag is cleared so it doesn't stay
            ' set.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            SumaFactura()
            txt_barra.Focus()
            GRecalculoPromo = False

        End Try

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////    
    Private Function GetCurrentPortManager() As ISerialPortManager
        Select Case Globales.ConfigBalanza.CodModeloBalanza
            Case "1"
                Return SerialPortManagerDataLogic.GetInstance()
            Case "4"
                Return SerialPortManagerAclas.GetInstance()
            Case "5", "6"
                Return SerialPortManagerTecniscale.GetInstance()
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Handles text received from the scale. The trimmed text is put in the barcode box and used as
    ''' a barcode lookup, with the current PesoProdBalanza as the weight and no serial.
    ''' </summary>
    Public Sub ProcessReceivedMessageFrm_Main(ByVal message As String)

        Dim Cadena As String
        Cadena = message.Trim()
        Me.txt_barra.Text = Cadena
        Dim Cod_Barra2 As String = Cadena
        Dim Cod_Serial2 = ""
        Dim VerificarPromoXUnidades_Aux As Boolean = False
        'Buscar producto
        BuscarProducto(Cod_Barra2, Cod_Serial2, VerificarPromoXUnidades_Aux, PesoProdBalanza, False, "", "", -1)
        ' Weight and product code are cleared after the lookup so the next scan doesn't reuse this
        ' reading.
        PesoProdBalanza = 0
        CodigoProdBalanza = ""

    End Sub

    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////    
    Public Sub AbrirPuertoSerial()
        ' Any failure while opening the port shows the full exception text instead of stopping the
        ' form.
        Try

            'Realizando verificación del puerto serial para que los movimientos de balanza queden en la variable peso
            _currentSerialPortManager = GetCurrentPortManager()

            If _currentSerialPortManager IsNot Nothing Then

                'Realizando verificación del puerto serial para que los movimientos de balanza queden en la variable peso
                _currentSerialPortManager.ClosePort()
                _currentSerialPortManager.SetPortName(Globales.ConfigCaja.PuertoBal)
                _currentSerialPortManager.OpenPort()
            Else
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "2", "3" 'Codigo Itronix Escalas SNR-7000(Helada)-SNR-9000(Nevera) , PE20
                        ' Models without a manager use the form's own SerialPort. An open port is
                        ' closed first because PortName can't be set while it is open. Baud rate,
                        ' parity, data bits, stop bits and handshake come from the scale
                        ' configuration.
                        If PuertotCOM_Balanza2.IsOpen Then
                            PuertotCOM_Balanza2.Close()
                        End If
                        PuertotCOM_Balanza2.PortName = Globales.ConfigCaja.PuertoBal
                        PuertotCOM_Balanza2.BaudRate = Globales.ConfigBalanza.BaudRate
                        PuertotCOM_Balanza2.Parity = Globales.ConfigBalanza.Parity
                        PuertotCOM_Balanza2.DataBits = Globales.ConfigBalanza.DataBits
                        PuertotCOM_Balanza2.StopBits = Globales.ConfigBalanza.StopBits
                        PuertotCOM_Balanza2.Handshake = Globales.ConfigBalanza.Handshake
                        If PuertotCOM_Balanza2.IsOpen = False Then
                            PuertotCOM_Balanza2.Open()
                        End If
                    Case "7" 'Codigo Itronix Balanza HP-6000
                        ' Model "7" is set up exactly like "2" and "3": close if open, apply the
                        ' configured settings, then open.
                        If PuertotCOM_Balanza2.IsOpen Then
                            PuertotCOM_Balanza2.Close()
                        End If
                        PuertotCOM_Balanza2.PortName = Globales.ConfigCaja.PuertoBal
                        PuertotCOM_Balanza2.BaudRate = Globales.ConfigBalanza.BaudRate
                        PuertotCOM_Balanza2.Parity = Globales.ConfigBalanza.Parity
                        PuertotCOM_Balanza2.DataBits = Globales.ConfigBalanza.DataBits
                        PuertotCOM_Balanza2.StopBits = Globales.ConfigBalanza.StopBits
                        PuertotCOM_Balanza2.Handshake = Globales.ConfigBalanza.Handshake
                        If PuertotCOM_Balanza2.IsOpen = False Then
                            PuertotCOM_Balanza2.Open()
                        End If
                    ' Any other model code opens no port, so no scale readings arrive.
                    Case Else

                End Select
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
        End Try
    End Sub

End Class
