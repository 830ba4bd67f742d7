' Handles deleting a line from the delivery note and opening the serial port of the connected
' scale. The delete handler first checks the user's permission, or asks for authorization through
' a dialog. It then removes either a whole combo or a single line from the "LINE" table of
' DatosNotaEntrega, together with the matching "SERIAL", "LOTES" and "UBICACIONES" rows. After
' that it renumbers every table and recomputes the totals with SumaNotaEntrega. AbrirPuertoSerial
' uses the model code in ConfigBalanza to choose between a shared port-manager instance and the
' form's own SerialPort. Readings that arrive from the scale go through
' ProcessReceivedMessageFrm_NotaDeEntrega into the same product search that barcodes use.
Partial Public Class Frm_NotaDeEntrega
    Inherits System.Windows.Forms.Form

    'Los protocolos de comunicación se utilizan para definir los parámetros de la balanza a la que se conecta el sistema

    Private Sub Btn_borrar_Click(sender As Object, e As EventArgs) Handles btn_borrar.Click
        ' The permission key "FRONT_BorrarLinea" is checked for the logged-in user. Without it,
        ' deletion only continues if the authorization dialog sets Globales.Autorizado to True.
        Dim TieneAcceso As Boolean = Globales.Ws.HasAccessFRONT(Globales.Usuario, "FRONT_BorrarLinea")
        If Not TieneAcceso Then
            ' The flag is cleared before the dialog opens, so an earlier approval cannot let this
            ' deletion through.
            Globales.Autorizado = False
            If Not Frm_Autorizacion.Created Then
                Frm_Autorizacion.StartPosition = FormStartPosition.CenterScreen
                Frm_Autorizacion.Caso = "ELIMINAR LINEA FRONT"
                Frm_Autorizacion.lbl_Permiso.Text = "ELIMINAR LINEA"
                ' ShowDialog blocks until the authorization form closes, so Globales.Autorizado is
                ' read at the test below only after the user has answered.
                Frm_Autorizacion.ShowDialog()
                Frm_Autorizacion.TopMost = True
            Else
                ' When the authorization form already exists, it is only brought forward and
                ' relabelled, not shown modally. The test below then sees whatever value
                ' Globales.Autorizado holds at that moment.
                Frm_Autorizacion.BringToFront()
                Frm_Autorizacion.Caso = "ELIMINAR LINEA FRONT"
                Frm_Autorizacion.lbl_Permiso.Text = "ELIMINAR LINEA"
                Frm_Autorizacion.TopMost = True
            End If
            If Not Globales.Autorizado Then Exit Sub
            ' The approval is consumed here, so the next protected action has to ask again.
            Globales.Autorizado = False
        End If
        Globales.Autorizado = False

        'Esta Variable toma el Vlaor del SubTotal Sumando para actualizar las variable de SubTotal de Control y DataSet
        Dim SubTotalSumando As Decimal = 0
        Dim CodPromo As String
        Dim TienePromo As String
        Dim CodArticulo As String
        Try

            'Selecciona la fila que sera eliminadas 
            If grd_articulos.RowCount > 0 Then

                ' A non-blank CodCombo marks a row that takes part in a combo. The combo header
                ' holds "COMBO", and each component holds the header's CodArticulo.
                If Trim(grd_articulos.CurrentRow.Cells("CodCombo").Value) <> "" Then
                    '---------------------------------------------------------------------------------------------
                    Dim FilaActual As Integer = grd_articulos.CurrentCell.RowIndex
                    ' The header's article code is what links the components to it. Every "LINE"
                    ' row whose CodCombo equals this value is deleted along with the header.
                    Dim CodArticuloCombo As String = CType(grd_articulos.CurrentRow.Cells("CodArticulo").Value, String)
                    If grd_articulos.CurrentRow.Cells("CodCombo").Value = "COMBO" Then

                        ' The grid is put back in line-number order before the dataset is changed
                        ' underneath it.
                        grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)

                        ' The loop walks backwards because Rows.RemoveAt shifts the rows after the
                        ' removed one; going down keeps the lower indexes that are still to be
                        ' visited valid.
                        For i As Integer = DatosNotaEntrega.Tables("LINE").Rows.Count - 1 To 0 Step -1
                            If DatosNotaEntrega.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                                ' This matches the combo header itself. It is removed without
                                ' touching SERIAL, LOTES or UBICACIONES, and Continue For skips
                                ' the component check for an index that now points to another row.
                                If DatosNotaEntrega.Tables("LINE").Rows(i).Item("CodCombo") = "COMBO" And CodArticuloCombo = DatosNotaEntrega.Tables("LINE").Rows(i).Item("CodArticulo") Then

                                    DatosNotaEntrega.Tables("LINE").Rows.RemoveAt(i)
                                    Continue For
                                End If

                            End If
                            If DatosNotaEntrega.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                                ' This matches a component of the combo. Its serial, lot and
                                ' location rows are linked through NroLineaFactura = the
                                ' component's NumLineas, and they are removed before the "LINE"
                                ' row itself.
                                If CodArticuloCombo = DatosNotaEntrega.Tables("LINE").Rows(i).Item("CodCombo") Then
                                    Dim ROW2() As DataRow
                                    ' Select returns an array, so removing rows from the table
                                    ' while walking that array does not disturb the enumeration.
                                    ROW2 = DatosNotaEntrega.Tables("SERIAL").Select(String.Format("NroLineaFactura = {0} ", DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas")))
                                    For Each Fila As DataRow In ROW2
                                        DatosNotaEntrega.Tables("SERIAL").Rows.Remove(Fila)
                                        Continue For
                                    Next

                                    Dim ROW61() As DataRow
                                    ROW61 = DatosNotaEntrega.Tables("LOTES").Select(String.Format("NroLineaFactura = {0} ", DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas")))
                                    For Each R As DataRow In ROW61
                                        DatosNotaEntrega.Tables("LOTES").Rows.Remove(R)
                                        Continue For
                                    Next

                                    Dim ROW3() As DataRow
                                    ROW3 = DatosNotaEntrega.Tables("UBICACIONES").Select(String.Format("NroLineaFactura = {0} ", DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas")))
                                    For Each Fila As DataRow In ROW3
                                        DatosNotaEntrega.Tables("UBICACIONES").Rows.Remove(Fila)
                                        Continue For
                                    Next
                                    ' The component line is removed only after its children,
                                    ' because their filter reads this row's NumLineas.
                                    DatosNotaEntrega.Tables("LINE").Rows.RemoveAt(i)
                                End If

                            End If

                        Next
                        '---------------------------------------------------------------------------------------------------------------------
                        'RECORRER EL DATASET Y la grilla Y RENUMERAR LOS NUMEROS DE LINEAS              
                        Dim ContLineas As Integer = 0
                        For i As Integer = 0 To (DatosNotaEntrega.Tables("LINE").Rows.Count - 1)
                            If DatosNotaEntrega.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                                ContLineas = ContLineas + 1
                                ' The old number is captured before it is overwritten, because the
                                ' child tables are matched on it.
                                Dim NumLinea As Integer = CInt(DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas"))
                                DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas") = ContLineas
                                ' This adds up TotalLinea of the lines that remain.
                                SubTotalSumando += DatosNotaEntrega.Tables("LINE").Rows(i).Item("TotalLinea")


                                '---------------------------------------------------------------------------
                                'RECORRER EL DATASET SERIAL Y RENUMERAR LOS NUMEROS DE LINEAS
                                For Each Fila As DataRow In DatosNotaEntrega.Tables("SERIAL").Rows
                                    If CInt(Fila.Item("NroLineaFactura")) = NumLinea Then
                                        Fila.Item("NroLineaFactura") = ContLineas
                                    End If
                                Next
                                '---------------------------------------------------------------------------
                                'RECORRER EL DATASET LOTES Y RENUMERAR LOS NUMEROS DE LINEAS
                                For Each Fila As DataRow In DatosNotaEntrega.Tables("LOTES").Rows
                                    If CInt(Fila.Item("NroLineaFactura")) = NumLinea Then
                                        Fila.Item("NroLineaFactura") = ContLineas
                                    End If
                                Next
                                '---------------------------------------------------------------------------
                                'RECORRER EL DATASET Ubicaciones_Factura Y RENUMERAR LOS NUMEROS DE LINEAS
                                For Each Fila As DataRow In DatosNotaEntrega.Tables("UBICACIONES").Rows
                                    If CInt(Fila.Item("NroLineaFactura")) = NumLinea Then
                                        Fila.Item("NroLineaFactura") = ContLineas
                                    End If
                                Next
                            End If
                        Next

                        '---------------------------------------------------------------------------
                        'RECORRER EL DATASET Y RENUMERAR LOS NUMEROS DE LINEAS
                        Dim ContSerie As Integer = 0
                        ' Inside each child table, NroLinea is renumbered 1..n in row order,
                        ' independent of which invoice line the row belongs to. For example,
                        ' serial rows left with NroLinea 1,3,4 become 1,2,3.
                        If DatosNotaEntrega.Tables("SERIAL").Rows.Count > 0 Then
                            For i As Integer = 0 To (DatosNotaEntrega.Tables("SERIAL").Rows.Count - 1)
                                If DatosNotaEntrega.Tables("SERIAL").Rows(i).RowState <> DataRowState.Deleted Then
                                    ContSerie = ContSerie + 1
                                    DatosNotaEntrega.Tables("SERIAL").Rows(i).Item("NroLinea") = ContSerie
                                End If
                            Next
                        End If
                        '---------------------------------------------------------------------------
                        'RECORRER EL DATASET Y RENUMERAR LOS NUMEROS DE LINEAS
                        Dim ContLote As Integer = 0
                        If DatosNotaEntrega.Tables("LOTES").Rows.Count > 0 Then
                            For i As Integer = 0 To (DatosNotaEntrega.Tables("LOTES").Rows.Count - 1)
                                If DatosNotaEntrega.Tables("LOTES").Rows(i).RowState <> DataRowState.Deleted Then
                                    ContLote = ContLote + 1
                                    DatosNotaEntrega.Tables("LOTES").Rows(i).Item("NroLinea") = ContLote
                                End If
                            Next
                        End If
                        '---------------------------------------------------------------------------
                        'RECORRER EL DATASET Y RENUMERAR LOS NUMEROS DE LINEAS
                        Dim ContUbication As Integer = 0
                        If DatosNotaEntrega.Tables("UBICACIONES").Rows.Count > 0 Then

                            For i As Integer = 0 To (DatosNotaEntrega.Tables("UBICACIONES").Rows.Count - 1)
                                If DatosNotaEntrega.Tables("UBICACIONES").Rows(i).RowState <> DataRowState.Deleted Then
                                    ContUbication = ContUbication + 1
                                    DatosNotaEntrega.Tables("UBICACIONES").Rows(i).Item("NroLinea") = ContUbication
                                End If
                            Next

                        End If
                        ' Committing makes the renumbered values the current ones before totals
                        ' are recomputed and the grid is sorted again.
                        DatosNotaEntrega.AcceptChanges()

                        SumaNotaEntrega()
                        grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)

                        ' The combo branch ends here and never reaches the single-line deletion
                        ' below.
                        Exit Sub
                    Else
                        ' A component selected on its own is refused, so a combo can only be
                        ' deleted from its header row.
                        If grd_articulos.CurrentRow.Cells("CodCombo").Value <> "" Then
                            FrmMensaje_SoloAceptar.Show("Este artículo es parte de un combo", "Información del sistema")
                            grd_articulos.Sort(grd_articulos.Columns("NumLineas"), System.ComponentModel.ListSortDirection.Ascending)
                            Exit Sub
                        End If
                    End If
                End If

                ' The single-line path finds the dataset row whose NumLineas equals the grid's
                ' current row. It walks backwards, like the combo loop.
                For i As Integer = (DatosNotaEntrega.Tables("LINE").Rows.Count - 1) To 0 Step -1
                    If DatosNotaEntrega.Tables("LINE").Rows(i).RowState <> DataRowState.Deleted Then
                        If DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas") = grd_articulos.CurrentRow.Cells("NumLineas").Value Then

                            'VERIFICO SI EL ARTICULO TIENE UNA PROMOCION ASOCIADA
                            'SI TIENE UNA PROMOCION ASOCIADA   
                            CodPromo = DatosNotaEntrega.Tables("LINE").Rows(i).Item("CodPromocion")
                            TienePromo = DatosNotaEntrega.Tables("LINE").Rows(i).Item("TienePromocion")
                            CodArticulo = DatosNotaEntrega.Tables("LINE").Rows(i).Item("CodArticulo")


                            '---------------------------------------------------------------------------
                            Dim ROW() As DataRow
                            ' The serial, lot and location rows of this line are found by its
                            ' NumLineas and removed before the line itself, while that number can
                            ' still be read.
                            ROW = DatosNotaEntrega.Tables("SERIAL").Select(String.Format("NroLineaFactura = {0} ", DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas")))
                            For Each Fila As DataRow In ROW
                                DatosNotaEntrega.Tables("SERIAL").Rows.Remove(Fila)
                                Continue For
                            Next
                            Dim ROW6() As DataRow
                            ROW6 = DatosNotaEntrega.Tables("LOTES").Select(String.Format("NroLineaFactura = {0} ", DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas")))
                            For Each Fila As DataRow In ROW6
                                DatosNotaEntrega.Tables("LOTES").Rows.Remove(Fila)
                                Continue For
                            Next
                            Dim ROW3() As DataRow
                            ROW3 = DatosNotaEntrega.Tables("UBICACIONES").Select(String.Format("NroLineaFactura = {0} ", DatosNotaEntrega.Tables("LINE").Rows(i).Item("NumLineas")))
                            For Each Fila As DataRow In ROW3
                                DatosNotaEntrega.Tables("UBICACIONES").Rows.Remove(Fila)
                                Continue For
                            Next
                            '---------------------------------------------------------------------------
                            DatosNotaEntrega.Tables("LINE").Rows.RemoveAt(i)
                            ' This commits the removal before renumbering, so the renumbering loop
                            ' works over the remaining rows only.
                            DatosNotaEntrega.AcceptChanges()

                            '---------------------------------------------------------------------------------------------------------------------
                            'RECORRER EL DATASET Y la grilla Y RENUMERAR LOS NUMEROS DE LINEAS              
                            Dim ContLineas As Integer = 0
                            Dim SubTSumando As Decimal = 0
                            ' The same renumbering as in the combo branch is done here. Each
                            ' surviving line gets 1..n, and its serial, lot and location rows are
                            ' moved from the old number to the new one.
                            For i2 As Integer = 0 To (DatosNotaEntrega.Tables("LINE").Rows.Count - 1)
                                If DatosNotaEntrega.Tables("LINE").Rows(i2).RowState <> DataRowState.Deleted Then
                                    ContLineas = ContLineas + 1
                                    Dim NumLinea As Integer = CInt(DatosNotaEntrega.Tables("LINE").Rows(i2).Item("NumLineas"))
                                    DatosNotaEntrega.Tables("LINE").Rows(i2).Item("NumLineas") = ContLineas
                                    SubTSumando += DatosNotaEntrega.Tables("LINE").Rows(i2).Item("TotalLinea")

                                    '---------------------------------------------------------------------------
                                    'RECORRER EL DATASET SERIAL Y RENUMERAR LOS NUMEROS DE LINEAS
                                    For Each Fila As DataRow In DatosNotaEntrega.Tables("SERIAL").Rows
                                        If CInt(Fila.Item("NroLineaFactura")) = NumLinea Then
                                            Fila.Item("NroLineaFactura") = ContLineas
                                        End If
                                    Next
                                    '---------------------------------------------------------------------------
                                    'RECORRER EL DATASET LOTES Y RENUMERAR LOS NUMEROS DE LINEAS
                                    For Each Fila As DataRow In DatosNotaEntrega.Tables("LOTES").Rows
                                        If CInt(Fila.Item("NroLineaFactura")) = NumLinea Then
                                            Fila.Item("NroLineaFactura") = ContLineas
                                        End If
                                    Next
                                    '---------------------------------------------------------------------------
                                    'RECORRER EL DATASET UBICACIONES Y RENUMERAR LOS NUMEROS DE LINEAS
                                    For Each Fila As DataRow In DatosNotaEntrega.Tables("UBICACIONES").Rows
                                        If CInt(Fila.Item("NroLineaFactura")) = NumLinea Then
                                            Fila.Item("NroLineaFactura") = ContLineas
                                        End If
                                    Next
                                End If
                            Next

                            '---------------------------------------------------------------------------
                            'RECORRER EL DATASET Y RENUMERAR LOS NUMEROS DE LINEAS
                            Dim ContSerie As Integer = 0
                            ' Child rows get sequential NroLinea values again after the deletion
                            ' left gaps.
                            If DatosNotaEntrega.Tables("SERIAL").Rows.Count > 0 Then
                                For i2 As Integer = 0 To (DatosNotaEntrega.Tables("SERIAL").Rows.Count - 1)
                                    If DatosNotaEntrega.Tables("SERIAL").Rows(i2).RowState <> DataRowState.Deleted Then
                                        ContSerie = ContSerie + 1
                                        DatosNotaEntrega.Tables("SERIAL").Rows(i2).Item("NroLinea") = ContSerie
                                    End If
                                Next
                            End If
                            '---------------------------------------------------------------------------
                            'RECORRER EL DATASET Y RENUMERAR LOS NUMEROS DE LINEAS
                            Dim ContLote As Integer = 0
                            If DatosNotaEntrega.Tables("LOTES").Rows.Count > 0 Then
                                For i2 As Integer = 0 To (DatosNotaEntrega.Tables("LOTES").Rows.Count - 1)
                                    If DatosNotaEntrega.Tables("LOTES").Rows(i2).RowState <> DataRowState.Deleted Then
                                        ContLote = ContLote + 1
                                        DatosNotaEntrega.Tables("LOTES").Rows(i2).Item("NroLinea") = ContLote
                                    End If
                                Next
                            End If
                            '---------------------------------------------------------------------------
                            'RECORRER EL DATASET Y RENUMERAR LOS NUMEROS DE LINEAS
                            Dim ContUbication As Integer = 0
                            If DatosNotaEntrega.Tables("UBICACIONES").Rows.Count > 0 Then
                                For i2 As Integer = 0 To (DatosNotaEntrega.Tables("UBICACIONES").Rows.Count - 1)
                                    If DatosNotaEntrega.Tables("UBICACIONES").Rows(i2).RowState <> DataRowState.Deleted Then
                                        ContUbication = ContUbication + 1
                                        DatosNotaEntrega.Tables("UBICACIONES").Rows(i2).Item("NroLinea") = ContUbication
                                    End If
                                Next
                            End If

                            '---------------------------------------------------------------------------
                            Dim RecalcularPromo As New Promociones
                            ' An empty CodPromo means the deleted line had no promotion. Otherwise
                            ' the promotion is recalculated over the dataset that remains, using
                            ' PorcDescProSiCant and this form.
                            If CodPromo <> "" Then
                                RecalcularPromo.RecalcularPromocionXeliminacion(CodPromo, TienePromo,
                                                                                PorcDescProSiCant, DatosNotaEntrega, Me)

                            End If

                            ' This commits whatever the promotion recalculation changed, so
                            ' SumaNotaEntrega works from the current values.
                            DatosNotaEntrega.AcceptChanges()

                            SumaNotaEntrega()

                            ' Focus goes back to the barcode box so the next article can be
                            ' scanned straight away.
                            txt_barra.Focus()

                            ' Once the last line is gone, every local and USD total box is set to
                            ' 0 with two decimals instead of being left with old values.
                            If grd_articulos.RowCount = 0 Then
                                Txt_CantArticulos.Text = 0
                                txt_iva.Text = FormatNumber(0, 2)
                                txt_retencion.Text = FormatNumber(0, 2)
                                txt_descuento.Text = FormatNumber(0, 2)
                                txt_subtotal.Text = FormatNumber(0, 2)
                                txt_total.Text = FormatNumber(0, 2)

                                Txt_RetencionUSD.Text = FormatNumber(0, 2)
                                Txt_IVAUSD.Text = FormatNumber(0, 2)
                                Txt_DescuentoUSD.Text = FormatNumber(0, 2)
                                Txt_SubTotalUSD.Text = FormatNumber(0, 2)
                                Txt_TotalUSD.Text = FormatNumber(0, 2)
                            End If

                            ' Only one line is deleted per click, so the loop ends after the first
                            ' match.
                            Exit Sub
                        End If
                    End If
                Next
                ' This is reached when no "LINE" row matched the selected grid row's NumLineas.
                ' Nothing is deleted and focus goes back to the barcode box.
                txt_barra.Focus()

            Else

                ' An empty grid has nothing to delete, so only a message is shown.
                FrmMensaje_SoloAceptar.Show("No existe ningun articulo para eliminar.",
                                             "Información del Sistema")
            End If

        Catch ex As Exception
            ' Rows removed before a failure stay removed. Totals are recomputed from what remains,
            ' the promotion flag is reset, and the error is shown to the user.
            FrmMensaje_SoloAceptar.Show(ex.Message, "Información del Sistema")
            ' Totals are rebuilt even after a failure, so the screen matches whatever rows are
            ' left in the dataset.
            SumaNotaEntrega()
            txt_barra.Focus()
            ' The promotion recalculation flag is cleared so a failed deletion does not leave it
            ' set.
            GRecalculoPromo = False

        End Try

    End Sub

    'Devuelve el Manejador de la balanza conectada
    Private Function GetCurrentPortManager() As ISerialPortManager
        ' Model codes "1", "4", "5" and "6" are served by a shared manager instance from
        ' GetInstance. Any other code returns Nothing, which makes AbrirPuertoSerial fall back to
        ' the form's own SerialPort.
        Select Case ConfigBalanza.CodModeloBalanza
            Case "1"
                Return SerialPortManagerDataLogic.GetInstance()
            Case "4"
                Return SerialPortManagerAclas.GetInstance()
            ' Both codes "5" and "6" use the same manager.
            Case "5", "6"
                Return SerialPortManagerTecniscale.GetInstance()
            Case Else
                ' Nothing here is not an error: the caller treats it as "use PuertotCOM_Balanza2
                ' or open no port".
                Return Nothing
        End Select
    End Function


    'Se verifica la lectura por el puerto serial de los datos de peso de los artículos a agregar a la nota de entrega y/o factura
    Public Sub ProcessReceivedMessageFrm_NotaDeEntrega(message As String)

        Dim BarraPalanca As String

        '---------------------------------------------------------------------------
        'Busca el artículo pesado
        'limpia el mensaje recibido, para el modelo Aclas, 
        'porque viene con caracteres adicionales para ser tomando en cuenta 

        BarraPalanca = message.Trim
        ' The reading is shown in the barcode box, just as a typed code would be.
        txt_barra.Text = BarraPalanca
        ' The search gets the trimmed reading as its code and PesoProdBalanza as its weight.
        BuscarProducto(BarraPalanca, "", False, PesoProdBalanza, "", "", -1)
        ' Weight and code are cleared after each search, so a later reading cannot reuse the
        ' weight of the previous article.
        PesoProdBalanza = 0
        CodigoProdBalanza = ""
    End Sub

    'Esta opcion de abrir el puerto solo se utiliza para las balanzas con estructura de comunicación de AExigo
    Public Sub AbrirPuertoSerial()
        Try
            ' The manager is stored in _currentSerialPortManager, so the rest of the form works
            ' with whichever manager was chosen last.
            _currentSerialPortManager = GetCurrentPortManager()
            If Not _currentSerialPortManager Is Nothing Then
                ' The manager's port is closed before the name is set and it is opened again, so a
                ' port that was already open is reopened on the configured PuertoBal.
                _currentSerialPortManager.ClosePort()
                _currentSerialPortManager.SetPortName(Globales.ConfigCaja.PuertoBal)
                _currentSerialPortManager.OpenPort()
            Else
                ' Only models without a shared manager reach this point. "2", "3" and "7" use the
                ' form's PuertotCOM_Balanza2; any other code opens no port.
                Select Case ConfigBalanza.CodModeloBalanza

                    Case "2", "3"
                        ' SerialPort accepts a new PortName only while it is closed, so an open
                        ' port is closed first and opened again below.
                        If Me.PuertotCOM_Balanza2.IsOpen Then Me.PuertotCOM_Balanza2.Close()
                        Me.PuertotCOM_Balanza2.PortName = Globales.ConfigCaja.PuertoBal 'Puerto serial configurado para perifericos como la balanza
                        ' Baud rate, parity, data bits, stop bits and handshake come from
                        ' Globales.ConfigBalanza. The port name comes from the register's
                        ' configuration, Globales.ConfigCaja.
                        Me.PuertotCOM_Balanza2.BaudRate = Globales.ConfigBalanza.BaudRate
                        Me.PuertotCOM_Balanza2.Parity = Globales.ConfigBalanza.Parity
                        Me.PuertotCOM_Balanza2.DataBits = Globales.ConfigBalanza.DataBits
                        Me.PuertotCOM_Balanza2.StopBits = Globales.ConfigBalanza.StopBits
                        Me.PuertotCOM_Balanza2.Handshake = Globales.ConfigBalanza.Handshake

                        ' The IsOpen test keeps Open from being called on a port that is already
                        ' open.
                        If Not Me.PuertotCOM_Balanza2.IsOpen Then Me.PuertotCOM_Balanza2.Open()

                    Case "7" 'Solo para las balanzas TericBronze, no hay muchas caracteristicas.

                        ' Model "7" gets the same name and line settings as "2" and "3", but the
                        ' port is not closed before they are assigned.
                        Me.PuertotCOM_Balanza2.PortName = Globales.ConfigCaja.PuertoBal 'Puerto serial configurado para perifericos como la balanza
                        Me.PuertotCOM_Balanza2.BaudRate = Globales.ConfigBalanza.BaudRate
                        Me.PuertotCOM_Balanza2.Parity = Globales.ConfigBalanza.Parity
                        Me.PuertotCOM_Balanza2.DataBits = Globales.ConfigBalanza.DataBits
                        Me.PuertotCOM_Balanza2.StopBits = Globales.ConfigBalanza.StopBits
                        Me.PuertotCOM_Balanza2.Handshake = Globales.ConfigBalanza.Handshake

                        ' As above, the port is opened only if it is not open yet.
                        If Not Me.PuertotCOM_Balanza2.IsOpen Then Me.PuertotCOM_Balanza2.Open()

                    Case Else
                        'No se configurado la balanza por lo que se utiliza la ubicacion en producto como peso


                End Select
            End If

        Catch ex As Exception
            ' ex.ToString is shown, so the user sees the exception type and stack trace as well as
            ' the message. The form keeps running with no port opened by this call.
            FrmMensaje_SoloAceptar.Show(ex.ToString, "Información del Sistema")
        End Try

    End Sub

End Class
