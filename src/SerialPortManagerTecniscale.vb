Imports System.IO.Ports
Imports System.Text
Imports DevComponents.DotNetBar.Controls

''' <summary>
''' One shared port for the whole process. The port settings are read from Globales.ConfigBalanza
''' only once, when the first GetInstance call builds the instance, so later configuration changes
''' are not applied to it.
''' </summary>
Public Class SerialPortManagerTecniscale
    Implements ISerialPortManager

    ' Instancia única (Singleton)
    Private Shared _instance As SerialPortManagerTecniscale
    Private Shared ReadOnly _lock As New Object()

    ' Propiedades
    Public WithEvents SerialPort As New SerialPort()


    Public Property ActiveReceiveControl As Control = Nothing Implements ISerialPortManager.ActiveReceiveControl
    Public Property ActiveProcessFunction As ProcessMessageDelegate = Nothing Implements ISerialPortManager.ActiveProcessFunction
    Private _receiveBuffer As New StringBuilder() ' Buffer para almacenar datos temporales
    Private Const LINE_TERMINATOR As String = vbCrLf ' Terminador lógico definido en los datos
    ' Constructor privado (Singleton)
    Private Sub New()
        ' Configuración inicial del puerto serial
        With SerialPort
            .BaudRate = Globales.ConfigBalanza.BaudRate
            .Parity = Globales.ConfigBalanza.Parity
            .DataBits = Globales.ConfigBalanza.DataBits
            .StopBits = Globales.ConfigBalanza.StopBits
            .Handshake = Globales.ConfigBalanza.Handshake
            ' Reads and writes fail with TimeoutException after 500 ms instead of blocking the
            ' caller.
            .ReadTimeout = 500
            .WriteTimeout = 500
        End With
    End Sub

    ' Método para obtener la instancia única
    Public Shared Function GetInstance() As SerialPortManagerTecniscale
        If _instance Is Nothing Then
            SyncLock _lock
                ' The second check inside the lock stops two threads that both saw Nothing from
                ' each building their own port.
                If _instance Is Nothing Then
                    _instance = New SerialPortManagerTecniscale()
                End If
            End SyncLock
        End If
        Return _instance
    End Function

    ' Métodos existentes
    Public Sub SetPortName(portName As String) Implements ISerialPortManager.SetPortName
        ' SerialPort rejects a PortName change while the port is open, so the call is ignored here
        ' instead. Close the port first to switch ports.
        If SerialPort.IsOpen Then
            Return
        End If
        SerialPort.PortName = portName
    End Sub

    Public Sub OpenPort() Implements ISerialPortManager.OpenPort
        Try
            If String.IsNullOrEmpty(SerialPort.PortName) Then
                MessageBox.Show("Por favor, seleccione un puerto serial.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            If Not SerialPort.IsOpen Then
                SerialPort.Open()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error al abrir el puerto: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ClosePort() Implements ISerialPortManager.ClosePort
        Try
            If SerialPort.IsOpen Then
                SerialPort.Close()
            End If
        Catch ex As Exception
            MessageBox.Show($"Error al cerrar el puerto: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' If OpenPort cannot open the port it shows its own message, then the Write below throws and
    ''' that exception is reported here with an error message.
    ''' </summary>
    Public Sub WriteData(data As String) Implements ISerialPortManager.WriteData
        Try
            If SerialPort.IsOpen Then
                SerialPort.Write(data)
            Else
                OpenPort()
                SerialPort.Write(data)
            End If
        Catch ex As Exception
            MessageBox.Show($"Error al escribir en el puerto: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Public Sub ReadExistingData() Implements ISerialPortManager.ReadExistingData
        Try
            If SerialPort.IsOpen Then
                Dim data = SerialPort.ReadExisting()
            Else
                MessageBox.Show("El puerto serial no está abierto.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
            Return
        End Try
    End Sub

    ''' <summary>
    ''' DataReceived runs on a worker thread, not the UI thread, which is why control access below
    ''' goes through BeginInvoke.
    ''' </summary>
    Private Sub SerialPort_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        Try
            ' The frame is read once at least 7 bytes are buffered and a product code is pending.
            ' For example, 14 bytes are read now, while 5 bytes stay buffered until a later event;
            ' a stray byte or a chunk is read with the next ones, so the buffer never stays
            ' misaligned.
            If SerialPort.BytesToRead >= 7 And Not Globales.CodigoProdBalanza.Length = 0 Then

                If Globales.ConfigBalanza.CodModeloBalanza = "6" AndAlso SerialPort.BytesToRead < 10 Then
                    Return
                End If
                Dim receivedData As String = SerialPort.ReadExisting()
                Try
                    If receivedData.Length > 6 Then
                        Dim weightStr, cleanedWeightStr As String
                        Dim weightValue As Decimal = 0
                        weightStr = receivedData
                        ' From here on, receivedData holds the pending product code, not the raw
                        ' frame. The text box and the process function receive that code.
                        receivedData = Globales.CodigoProdBalanza
                        Select Case Globales.ConfigBalanza.CodModeloBalanza
                            ' Model 5 sends the whole frame as a number in thousandths. For
                            ' example, "  1250" gives 1.25. A frame that does not parse gives 0,
                            ' so nothing is forwarded.
                            Case "5"
                                weightStr = weightStr
                                cleanedWeightStr = weightStr.Trim() ' Elimina espacios
                                Try
                                    weightValue = CDec(cleanedWeightStr)
                                Catch ex As Exception
                                    weightValue = 0
                                End Try
                                weightValue = weightValue / 1000
                            Case "6"
                                ' Model 6 takes the 6 characters starting at index 4 and drops the
                                ' separators. For example, "01.250" becomes 1250, which gives
                                ' 1.25. Fewer than 10 buffered characters are left in the port
                                ' by the check above. Any other model code leaves the
                                ' weight at 0.
                                weightStr = weightStr.Substring(4, 6)
                                weightStr = weightStr.Replace(".", "").Replace(",", "")
                                weightValue = CDec(weightStr.Trim())
                                weightValue = weightValue / 1000
                        End Select

                        ' The global weight is set before the greater-than-zero check, so a zero
                        ' or unparsed reading also replaces the previous weight.
                        Globales.PesoProdBalanza = 0
                        Globales.PesoProdBalanza = weightValue
                        ' Insertar en la textbox si el peso es mayor que 0
                        If Globales.PesoProdBalanza > 0 Then
                            If ActiveReceiveControl IsNot Nothing Then
                                If ActiveReceiveControl.InvokeRequired Then
                                    ' BeginInvoke queues the update on the UI thread without
                                    ' blocking this serial thread.
                                    ActiveReceiveControl.BeginInvoke(New AppendControlTextDelegate(AddressOf AppendTextToControl), receivedData & LINE_TERMINATOR, ActiveReceiveControl)
                                Else
                                    AppendTextToControl(receivedData & LINE_TERMINATOR, ActiveReceiveControl)
                                End If
                            End If

                            ' Procesar el peso
                            If ActiveProcessFunction IsNot Nothing Then
                                ' When there is no receive control, the process function runs on
                                ' the serial worker thread.
                                If ActiveReceiveControl IsNot Nothing AndAlso ActiveReceiveControl.InvokeRequired Then
                                    ActiveReceiveControl.BeginInvoke(ActiveProcessFunction, receivedData)
                                Else
                                    ActiveProcessFunction.Invoke(receivedData)
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Clearing the product code makes the check at the top ignore further readings
                    ' until a new code is set.
                    Globales.CodigoProdBalanza = ""
                    Globales.PesoProdBalanza = 0
                    Try
                        ' Logging is wrapped so that no exception can escape the event handler's
                        ' worker thread.
                        Globales.ErrorLog($"Error Leyendo data en Balanzan Tecniscale: {LINE_TERMINATOR}Error:{ex.Message}")
                    Catch
                    End Try
                    Return
                End Try
            End If
        Catch ex As Exception
            Try
                Globales.ErrorLog($"Error Leyendo data en Balanzan Tecniscale: {LINE_TERMINATOR}Error:{ex.Message}")
            Catch
            End Try
            Return
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the control's text instead of appending to it, so the box holds only the latest
    ''' code plus CRLF. Controls that are neither TextBox nor TextBoxX are left untouched.
    ''' </summary>
    Private Sub AppendTextToControl(text As String, targetControl As Control)
        ' Usamos TextBoxX si TextBox falla (ajusta según tu configuración)
        Dim textBox = TryCast(targetControl, TextBox)
        If textBox IsNot Nothing Then
            textBox.Clear() ' BORRA TODO ANTES DE AÑADIR NUEVO TEXTO
            textBox.AppendText(text)
        Else
            Dim textBoxX = TryCast(targetControl, TextBoxX)
            If textBoxX IsNot Nothing Then
                textBoxX.Clear()
                textBoxX.AppendText(text)
            Else
            End If
        End If
    End Sub
    Private Delegate Sub AppendControlTextDelegate(text As String, targetControl As Control)


End Class
