' Handles two jobs of the debit note form: deleting the selected line from the note's DataSet, and
' talking to a weighing scale over a serial port. Deletion works on the LINE table and its child
' tables SERIAL, LOTES and UBICACIONES, which point to their parent line through
' NroLineaNotaDebito. After a removal the remaining lines are renumbered, the child links are
' rewritten to the new numbers and SumaNotaDebito is called. The scale code chooses its behaviour
' from Globales.ConfigBalanza.CodModeloBalanza. Some model codes go through a singleton manager
' from GetCurrentPortManager, and the rest use the form's PuertotCOM_Balanza2 SerialPort directly.
' AbrirPuertoSerial, ObtenerPesoBalanza and CerrarPuerto each resolve the manager again into
' _currentSerialPortManager, and a weight that is read is passed to BuscarProducto.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Drawing.Imaging
Imports System.Drawing.ColorTranslator
Imports System.Drawing.Drawing2D
Imports System.Globalization
Imports Newtonsoft.Json

Partial Public Class Frm_NotaDebito
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the current grid line from DatosNotaDebito, with behaviour chosen by the text in
    ''' Cbo_TipoNotaDebito. For "Articulos" the line's serial, lot and location rows are removed
    ''' with it, and a combo is removed as a whole. For "Financiera" only the LINE row is removed.
    ''' Any other type just shows a message.
    ''' </summary>
    Private Sub Btn_borrar_Click(sender As System.Object, e As System.EventArgs) Handles Btn_borrar.Click
        'Eliminar Fila completa del Grid
        If Cbo_TipoNotaDebito.Text = "Articulos" Then
            Try
                ' An empty grid leaves the data untouched.
                If grd_articulos.RowCount > 0 Then
                    'preguntamos si es combo  en la nota de débito
                    If Not Trim(grd_articulos.CurrentRow.Cells("CodCombo").Value) = "" Then
                        ' For a combo header row, CodArticulo holds the combo's code. Its
                        ' component rows carry this same code in their CodCombo column, which is
                        ' how the loop below finds them.
                        Dim CodCombo As String = grd_articulos.CurrentRow.Cells("CodArticulo").Value
                        ' A row marked "COMBO" is the combo header, and deleting it removes the
                        ' header and every component. A non-blank value other than "COMBO" marks a
                        ' component, which the Else branch handles.
                        If grd_articulos.CurrentRow.Cells("CodCombo").Value = "COMBO" Then
                            ' Walks backwards so that RemoveAt does not shift the index of rows
                            ' still to be visited. DataRowCollection.RemoveAt takes the row out of
                            ' the table instead of leaving it marked Deleted.
                            For i As Integer = DatosNotaDebito.Tables("LINE").Rows.Count - 1 To 0 Step -1
                                If Not DatosNotaDebito.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                    ' The header row is dropped without a lookup of child rows.
                                    ' Only component rows have their serial, lot and location rows
                                    ' removed below.
                                    If DatosNotaDebito.Tables("LINE").Rows(i).Item("CodCombo") = "COMBO" And CodCombo = DatosNotaDebito.Tables("LINE").Rows(i).Item("CodArticulo") Then
                                        DatosNotaDebito.Tables("LINE").Rows.RemoveAt(i)
                                    Else
                                        If Not DatosNotaDebito.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                            If CodCombo = DatosNotaDebito.Tables("LINE").Rows(i).Item("CodCombo") Then
                                                'Remover seriales del combo 
                                                Dim R() As System.Data.DataRow
                                                ' Child rows are found by the line number they
                                                ' belong to. They are removed while the LINE row
                                                ' still exists, because the filter reads its
                                                ' NumLineas.
                                                R = DatosNotaDebito.Tables("SERIAL").Select(String.Format("NroLineaNotaDebito = {0} ", DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas")))
                                                For Each row As DataRow In R
                                                    DatosNotaDebito.Tables("SERIAL").Rows.Remove(row)
                                                Next
                                                Dim Rs() As System.Data.DataRow
                                                Rs = DatosNotaDebito.Tables("LOTES").Select(String.Format("NroLineaNotaDebito = {0} ", DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas")))
                                                For Each row As DataRow In Rs
                                                    DatosNotaDebito.Tables("LOTES").Rows.Remove(row)
                                                Next

                                                Dim Ru() As System.Data.DataRow
                                                Ru = DatosNotaDebito.Tables("UBICACIONES").Select(String.Format("NroLineaNotaDebito = {0} ", DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas")))
                                                For Each row As DataRow In Ru
                                                    DatosNotaDebito.Tables("UBICACIONES").Rows.Remove(row)
                                                Next
                                                DatosNotaDebito.Tables("LINE").Rows.RemoveAt(i)
                                            End If
                                        End If
                                    End If
                                End If
                            Next
                            Dim Lineas As Integer = 0
                            Dim TotalAutorizado As Decimal
                            For i As Integer = 0 To DatosNotaDebito.Tables("LINE").Rows.Count - 1
                                If Not DatosNotaDebito.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                                    Lineas += 1
                                    Dim LineasAnt As Integer = DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas")
                                    DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas") = Lineas
                                    TotalAutorizado = CDec(TotalAutorizado + DatosNotaDebito.Tables("LINE").Rows(i).Item("TotalLinea"))
                                    For Each R As DataRow In DatosNotaDebito.Tables("SERIAL").Rows
                                        If CInt(R("NroLineaNotaDebito")) = LineasAnt Then R("NroLineaNotaDebito") = Lineas
                                    Next
                                    For Each R As DataRow In DatosNotaDebito.Tables("LOTES").Rows
                                        If CInt(R("NroLineaNotaDebito")) = LineasAnt Then R("NroLineaNotaDebito") = Lineas
                                    Next
                                    For Each R As DataRow In DatosNotaDebito.Tables("UBICACIONES").Rows
                                        If CInt(R("NroLineaNotaDebito")) = LineasAnt Then R("NroLineaNotaDebito") = Lineas
                                    Next
                                End If
                            Next
                            'Cambio numero de linea en los seriales
                            Dim Lineas1 As Integer = 0
                            ' NroLinea in each child table is its own running sequence,
                            ' independent of the parent line. It is rebuilt 1..n after the
                            ' removals so that it has no gaps.
                            If DatosNotaDebito.Tables("SERIAL").Rows.Count > 0 Then
                                For i As Integer = 0 To DatosNotaDebito.Tables("SERIAL").Rows.Count - 1
                                    If Not DatosNotaDebito.Tables("SERIAL").Rows(i).RowState = DataRowState.Deleted Then
                                        Lineas1 += 1
                                        DatosNotaDebito.Tables("SERIAL").Rows(i).Item("NroLinea") = Lineas1
                                    End If
                                Next
                            End If
                            'Cambio numero de linea en losLotes
                            Dim Lineas2 As Integer = 0
                            If DatosNotaDebito.Tables("LOTES").Rows.Count > 0 Then
                                For i As Integer = 0 To DatosNotaDebito.Tables("LOTES").Rows.Count - 1
                                    If Not DatosNotaDebito.Tables("LOTES").Rows(i).RowState = DataRowState.Deleted Then
                                        Lineas2 += 1
                                        DatosNotaDebito.Tables("LOTES").Rows(i).Item("NroLinea") = Lineas2
                                    End If
                                Next
                            End If
                            'Cambio numero de linea en Ubicaciones
                            Dim Lineas3 As Integer = 0
                            If DatosNotaDebito.Tables("UBICACIONES").Rows.Count > 0 Then
                                For i As Integer = 0 To DatosNotaDebito.Tables("UBICACIONES").Rows.Count - 1
                                    If Not DatosNotaDebito.Tables("UBICACIONES").Rows(i).RowState = DataRowState.Deleted Then
                                        Lineas3 += 1
                                        DatosNotaDebito.Tables("UBICACIONES").Rows(i).Item("NroLinea") = Lineas3
                                    End If
                                Next
                            End If
                            ' Commits every edit so that no pending row states remain before the
                            ' totals are recalculated.
                            DatosNotaDebito.AcceptChanges()
                            SumaNotaDebito()
                            Exit Sub
                        Else
                            ' The current row belongs to a combo, so it is not removed on its own.
                            ' Only deleting the combo header removes it.
                            If grd_articulos.CurrentRow.Cells("CodCombo").Value <> "" Then
                                FrmMensaje_SoloAceptar.Show("Este artículo es parte de un combo", "Información del sistema")
                                Exit Sub
                            End If
                        End If

                    End If

                    ' Plain article path. The LINE row is matched to the grid selection by its
                    ' NumLineas value, not by grid position.
                    For i As Integer = DatosNotaDebito.Tables("LINE").Rows.Count - 1 To 0 Step -1
                        If Not DatosNotaDebito.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                            If DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas") = grd_articulos.CurrentRow.Cells("NumLineas").Value Then
                                'Remover seriales del Articulo
                                Dim R() As System.Data.DataRow
                                R = DatosNotaDebito.Tables("SERIAL").Select(String.Format("NroLineaNotaDebito = {0} ", DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas")))
                                For Each row As DataRow In R
                                    DatosNotaDebito.Tables("SERIAL").Rows.Remove(row)
                                Next
                                Dim Rs() As System.Data.DataRow
                                Rs = DatosNotaDebito.Tables("LOTES").Select(String.Format("NroLineaNotaDebito = {0} ", DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas")))
                                For Each row As DataRow In Rs
                                    DatosNotaDebito.Tables("LOTES").Rows.Remove(row)
                                Next
                                Dim Ru() As System.Data.DataRow
                                Ru = DatosNotaDebito.Tables("UBICACIONES").Select(String.Format("NroLineaNotaDebito = {0} ", DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas")))
                                For Each row As DataRow In Ru
                                    DatosNotaDebito.Tables("UBICACIONES").Rows.Remove(row)
                                Next
                                ' Exit Sub below ends the loop right after this removal, so the
                                ' shifted indices are never visited again.
                                DatosNotaDebito.Tables("LINE").Rows.RemoveAt(i)
                                'FILTRO DATA SERIALES, LOTES Y UBICACIONES
                                DatosNotaDebito.AcceptChanges()
                                'colocar el numero de linea nuevo a los articulos restantes en el grid
                                Dim Lineas As Integer = 0
                                ' Same renumbering as the combo path: lines get 1..n, and child
                                ' rows follow their line from the old number to the new one.
                                For i2 As Integer = 0 To DatosNotaDebito.Tables("LINE").Rows.Count - 1
                                    If Not DatosNotaDebito.Tables("LINE").Rows(i2).RowState = DataRowState.Deleted Then
                                        Lineas += 1
                                        Dim LineasAnt As Integer = DatosNotaDebito.Tables("LINE").Rows(i2).Item("NumLineas")
                                        DatosNotaDebito.Tables("LINE").Rows(i2).Item("NumLineas") = Lineas
                                        'Cambio linea en los seriales,lotes ,ubicaciones
                                        For Each R1 As DataRow In DatosNotaDebito.Tables("SERIAL").Rows
                                            If CInt(R1("NroLineaNotaDebito")) = LineasAnt Then R1("NroLineaNotaDebito") = Lineas
                                        Next
                                        For Each RL As DataRow In DatosNotaDebito.Tables("LOTES").Rows
                                            If CInt(RL("NroLineaNotaDebito")) = LineasAnt Then RL("NroLineaNotaDebito") = Lineas
                                        Next
                                        For Each RUbi As DataRow In DatosNotaDebito.Tables("UBICACIONES").Rows
                                            If CInt(RUbi("NroLineaNotaDebito")) = LineasAnt Then RUbi("NroLineaNotaDebito") = Lineas
                                        Next
                                    End If
                                Next
                                'Cambio numero de linea en los seriales
                                Dim Lineas1 As Integer = 0
                                ' Child NroLinea sequences are rebuilt exactly as in the combo
                                ' path.
                                If DatosNotaDebito.Tables("SERIAL").Rows.Count > 0 Then
                                    For i3 As Integer = 0 To DatosNotaDebito.Tables("SERIAL").Rows.Count - 1
                                        If Not DatosNotaDebito.Tables("SERIAL").Rows(i3).RowState = DataRowState.Deleted Then
                                            Lineas1 += 1
                                            DatosNotaDebito.Tables("SERIAL").Rows(i3).Item("NroLinea") = Lineas1
                                        End If
                                    Next
                                End If
                                'Cambio numero de linea en losLotes
                                Dim Lineas2 As Integer = 0
                                If DatosNotaDebito.Tables("LOTES").Rows.Count > 0 Then
                                    For i4 As Integer = 0 To DatosNotaDebito.Tables("LOTES").Rows.Count - 1
                                        If Not DatosNotaDebito.Tables("LOTES").Rows(i4).RowState = DataRowState.Deleted Then
                                            Lineas2 += 1
                                            DatosNotaDebito.Tables("LOTES").Rows(i4).Item("NroLinea") = Lineas2
                                        End If
                                    Next
                                End If
                                'Cambio numero de linea en Ubicaciones
                                Dim Lineas3 As Integer = 0
                                If DatosNotaDebito.Tables("UBICACIONES").Rows.Count > 0 Then
                                    For i5 As Integer = 0 To DatosNotaDebito.Tables("UBICACIONES").Rows.Count - 1
                                        If Not DatosNotaDebito.Tables("UBICACIONES").Rows(i5).RowState = DataRowState.Deleted Then
                                            Lineas3 += 1
                                            DatosNotaDebito.Tables("UBICACIONES").Rows(i5).Item("NroLinea") = Lineas3
                                        End If
                                    Next
                                End If
                                ' Only the first line that matches is removed before the method
                                ' returns.
                                SumaNotaDebito()
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
            End Try
        ElseIf Cbo_TipoNotaDebito.Text = "Financiera" Then
            Try
                ' Only the LINE table is touched here: the matching row is removed and the
                ' remaining rows are renumbered 1..n. The child tables are left as they are.
                For i As Integer = DatosNotaDebito.Tables("LINE").Rows.Count - 1 To 0 Step -1
                    If Not DatosNotaDebito.Tables("LINE").Rows(i).RowState = DataRowState.Deleted Then
                        If DatosNotaDebito.Tables("LINE").Rows(i).Item("NumLineas") = grd_articulos.CurrentRow.Cells("NumLineas").Value Then
                            DatosNotaDebito.Tables("LINE").Rows.RemoveAt(i)
                            'colocar el numero de linea nuevo a los articulos restantes en el grid
                            Dim Lineas As Integer = 0
                            For i2 As Integer = 0 To DatosNotaDebito.Tables("LINE").Rows.Count - 1
                                If Not DatosNotaDebito.Tables("LINE").Rows(i2).RowState = DataRowState.Deleted Then
                                    Lineas += 1
                                    DatosNotaDebito.Tables("LINE").Rows(i2).Item("NumLineas") = Lineas
                                End If
                            Next
                            SumaNotaDebito()
                            Exit Sub
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try

        Else
            ' Reached for any note type other than "Articulos" and "Financiera".
            FrmMensaje_SoloAceptar.Show("Esta opción solo esta disponible para natas de crédito parciales", "Información de sistema")
        End If

    End Sub

    ''' <summary>
    ''' Maps the configured scale model code to a singleton port manager. Codes without a manager,
    ''' such as "2", "3" and "7", get Nothing. Callers take Nothing as the signal to use
    ''' PuertotCOM_Balanza2 directly.
    ''' </summary>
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
    ''' Handles an incoming message by searching for the product with the weight held in
    ''' Globales.PesoProdBalanza. It then clears that weight and Globales.CodigoProdBalanza so that
    ''' the next search does not reuse them.
    ''' </summary>
    Public Sub ProcessReceivedMessageFrm_NotaDebito(ByVal message As String)
        ' Surrounding whitespace, such as a trailing carriage return, is removed before the code
        ' is shown in txt_barra and searched.
        Dim codigobarra As String = message.Trim()
        txt_barra.Text = codigobarra
        BuscarProducto(codigobarra, "", False, Globales.PesoProdBalanza, False, "", "", -1)
        Globales.PesoProdBalanza = 0
        Globales.CodigoProdBalanza = ""
    End Sub

    ''' <summary>
    ''' Opens the port for the configured model. Any error is shown to the user with the full
    ''' exception text and is not rethrown.
    ''' </summary>
    Public Sub AbrirPuertoSerial()
        Try
            _currentSerialPortManager = GetCurrentPortManager()
            If _currentSerialPortManager IsNot Nothing Then
                ' Abrir el puerto utilizando el SerialPortManager correspondiente
                _currentSerialPortManager.ClosePort()
                _currentSerialPortManager.SetPortName(Globales.ConfigCaja.PuertoBal)
                _currentSerialPortManager.OpenPort()
            Else
                ' Abrir el puerto usando el código existente para otras balanzas
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "2", "3"
                        ' System.IO.Ports.SerialPort does not allow PortName to change while the
                        ' port is open, so it is closed before the settings are applied.
                        If PuertotCOM_Balanza2.IsOpen Then PuertotCOM_Balanza2.Close()
                        PuertotCOM_Balanza2.PortName = Globales.ConfigCaja.PuertoBal
                        PuertotCOM_Balanza2.BaudRate = Globales.ConfigBalanza.BaudRate
                        PuertotCOM_Balanza2.Parity = Globales.ConfigBalanza.Parity
                        PuertotCOM_Balanza2.DataBits = Globales.ConfigBalanza.DataBits
                        PuertotCOM_Balanza2.StopBits = Globales.ConfigBalanza.StopBits
                        PuertotCOM_Balanza2.Handshake = Globales.ConfigBalanza.Handshake
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            PuertotCOM_Balanza2.Open()
                        End If
                    ' Applies the same configuration as codes "2" and "3", and opens the port only
                    ' if it is not already open.
                    Case "7"
                        PuertotCOM_Balanza2.PortName = Globales.ConfigCaja.PuertoBal
                        PuertotCOM_Balanza2.BaudRate = Globales.ConfigBalanza.BaudRate
                        PuertotCOM_Balanza2.Parity = Globales.ConfigBalanza.Parity
                        PuertotCOM_Balanza2.DataBits = Globales.ConfigBalanza.DataBits
                        PuertotCOM_Balanza2.StopBits = Globales.ConfigBalanza.StopBits
                        PuertotCOM_Balanza2.Handshake = Globales.ConfigBalanza.Handshake
                        If Not PuertotCOM_Balanza2.IsOpen Then PuertotCOM_Balanza2.Open()
                End Select
            End If
        Catch ex As Exception
            FrmMensaje_SoloAceptar.Show(ex.ToString(), "Información del Sistema")
        End Try
    End Sub

    ''' <summary>
    ''' Requests a weight from the scale. For manager-based models a command is only written, and no
    ''' reply is read here. For the direct-port models the reply is read after a one second pause,
    ''' converted to a Decimal and passed to BuscarProducto with the barcode in txt_barra. Returns
    ''' "0" when no exception occurs, and the exception message otherwise.
    ''' </summary>
    Public Function ObtenerPesoBalanza() As String
        Try
            _currentSerialPortManager = GetCurrentPortManager()
            If _currentSerialPortManager IsNot Nothing Then
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "1"
                        ' Written without reopening the port, unlike codes "4", "5" and "6", so
                        ' this expects AbrirPuertoSerial to have been called earlier.
                        _currentSerialPortManager.WriteData("S11" & vbCr)
                    Case "4"
                        AbrirPuertoSerial()
                        ' The one second sleep gives the reopened port time before the command is
                        ' written. It blocks the calling thread, which here is the form's own
                        ' code.
                        System.Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                    Case "5", "6"
                        AbrirPuertoSerial()
                        System.Threading.Thread.Sleep(1000)
                        _currentSerialPortManager.WriteData("W")
                End Select
            Else
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "2"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W")
                        ' ReadExisting returns only what has arrived so far, so this wait decides
                        ' how much of the reply is available.
                        System.Threading.Thread.Sleep(1000)
                        Dim LectoraMsj As String
                        Dim BuscarPesoBalanza As Decimal
                        Dim MiParte1 As String
                        Dim MiParte2 As String
                        BuscarPesoBalanza = 0
                        LectoraMsj = PuertotCOM_Balanza2.ReadExisting()
                        ' Keeps characters 2 to 7 of the reply.
                        LectoraMsj = Mid(LectoraMsj, 2, 6)
                        'esto es para no me cambie la coma del sistema el .Net
                        MiParte1 = Mid(LectoraMsj, 1, 2)
                        MiParte2 = Mid(LectoraMsj, 3, 3)
                        LectoraMsj = Trim(MiParte1) & CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString & Trim(MiParte2)
                        BuscarPesoBalanza = LectoraMsj
                        BuscarProducto(txt_barra.Text, "", False, BuscarPesoBalanza, False, "", "", -1)
                    Case "3"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W" & vbCr)
                        System.Threading.Thread.Sleep(1000)
                        Dim LectoraMsj As String
                        Dim BuscarPesoBalanza As Decimal
                        BuscarPesoBalanza = 0
                        LectoraMsj = PuertotCOM_Balanza2.ReadExisting()
                        LectoraMsj = Mid(LectoraMsj, 2, 6)
                        ' Example: a reply "+01.250" gives "01.250", then "01,250" under a comma
                        ' culture, which converts to 1.25.
                        LectoraMsj = Replace(LectoraMsj, ".", CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString)
                        BuscarPesoBalanza = LectoraMsj
                        BuscarProducto(txt_barra.Text, "", False, BuscarPesoBalanza, False, "", "", -1)
                    Case "7"
                        If Not PuertotCOM_Balanza2.IsOpen Then
                            AbrirPuertoSerial()
                        End If
                        PuertotCOM_Balanza2.Write("W")
                        System.Threading.Thread.Sleep(1000)
                        Dim LectoraMsj As String
                        Dim BuscarPesoBalanza As Decimal
                        BuscarPesoBalanza = 0
                        LectoraMsj = PuertotCOM_Balanza2.ReadExisting()
                        ' Takes five characters from the second one and divides them as an integer
                        ' by 1000. For example, "?12345" gives "12345", which becomes 12.345. That
                        ' Double is stored back into the String, so the Decimal conversion below
                        ' again goes through the current culture and yields the same value.
                        LectoraMsj = Mid(LectoraMsj, 2, 5)
                        LectoraMsj = CInt(LectoraMsj.Trim) / 1000
                        BuscarPesoBalanza = LectoraMsj
                        BuscarProducto(txt_barra.Text, "", False, BuscarPesoBalanza, False, "", "", -1)
                End Select
            End If
            ObtenerPesoBalanza = "0"
        Catch EX As Exception
            ObtenerPesoBalanza = EX.Message
        End Try
    End Function

    ''' <summary>
    ''' Closes whichever port the configured model uses. Any error raised while closing is ignored.
    ''' </summary>
    Public Sub CerrarPuerto()
        Try
            _currentSerialPortManager = GetCurrentPortManager()
            If _currentSerialPortManager IsNot Nothing Then
                _currentSerialPortManager.ClosePort()
            Else
                Select Case Globales.ConfigBalanza.CodModeloBalanza
                    Case "2", "3"
                        If PuertotCOM_Balanza2.IsOpen Then PuertotCOM_Balanza2.Close()
                    Case "7"
                        If PuertotCOM_Balanza2.IsOpen Then PuertotCOM_Balanza2.Close()
                End Select
            End If
        Catch EX As Exception

        End Try
    End Sub

End Class
