' Manages one shared serial port that receives carriage-return-terminated lines tagged by their
' first three characters. GetInstance builds the only instance from ConfigBalanza. Callers set the
' port name, open the port, and assign ActiveReceiveControl and ActiveProcessFunction.
' SerialPort_DataReceived reads one line per event under a lock. An S08 line passes its remaining
' text on unchanged. An S11 line is parsed into a decimal stored in PesoProdBalanza, and
' CodigoProdBalanza is passed on instead. Both paths update the control and call the process
' function, marshalled onto the control's UI thread when needed.
Imports System.IO.Ports
Imports EVSAZA.FormProdLote
Imports DevComponents.DotNetBar


Public Class SerialPortManagerDataLogic
    Implements ISerialPortManager
    ''' <summary>
    ''' Lazily created by GetInstance. The private constructor prevents a second instance.
    ''' </summary>
    Private Shared _instance As SerialPortManagerDataLogic
    Public WithEvents SerialPort As SerialPort
    Public Property ActiveReceiveControl As System.Windows.Forms.Control Implements ISerialPortManager.ActiveReceiveControl
    Public Property ActiveProcessFunction As ProcessMessageDelegate Implements ISerialPortManager.ActiveProcessFunction
    Private _receiveBuffer As New System.Text.StringBuilder
    Private Const LINE_TERMINATOR As String = vbCrLf
    ''' <summary>
    ''' Held for the whole DataReceived handler, so an event raised during a read waits instead of
    ''' reading the port at the same time.
    ''' </summary>
    Private ReadOnly _LockDataReceived As New Object()
    Private Shared ReadOnly _lock As New Object()

    Private Delegate Sub AppendControlTextDelegate(text As String, targetControl As System.Windows.Forms.Control)

    ''' <summary>
    ''' The settings are read from ConfigBalanza only when the singleton is first built. The 500 ms
    ''' ReadTimeout bounds the ReadTo call in the handler.
    ''' </summary>
    Private Sub New()
        SerialPort = New SerialPort()
        ActiveReceiveControl = Nothing
        ActiveProcessFunction = Nothing
        With SerialPort
            .BaudRate = ConfigBalanza.BaudRate
            .Parity = ConfigBalanza.Parity
            .DataBits = ConfigBalanza.DataBits
            .StopBits = ConfigBalanza.StopBits
            .Handshake = ConfigBalanza.Handshake
            .ReadTimeout = 500
            .WriteTimeout = 500
        End With
    End Sub

    ''' <summary>
    ''' Double-checked locking. The inner test stops a thread that waited on _lock from building
    ''' another instance.
    ''' </summary>
    Public Shared Function GetInstance() As SerialPortManagerDataLogic
        If _instance Is Nothing Then
            SyncLock _lock
                If _instance Is Nothing Then
                    _instance = New SerialPortManagerDataLogic
                End If
            End SyncLock
        End If
        Return _instance
    End Function

    ''' <summary>
    ''' While the port is open this silently does nothing, so call ClosePort first to switch ports.
    ''' </summary>
    Public Sub SetPortName(portName As String) Implements ISerialPortManager.SetPortName
        If SerialPort.IsOpen Then
            ' El puerto está abierto, no se puede cambiar el nombre del puerto.
            Return
        End If

        SerialPort.PortName = portName
    End Sub

    ''' <summary>
    ''' Errors are shown and swallowed, so callers must check SerialPort.IsOpen to know whether the
    ''' port opened.
    ''' </summary>
    Public Sub OpenPort() Implements ISerialPortManager.OpenPort
        Try
            ' Verificar si se ha seleccionado un puerto
            If String.IsNullOrEmpty(SerialPort.PortName) Then
                MessageBox.Show("Por favor, seleccione un puerto serial.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            If Not SerialPort.IsOpen Then
                SerialPort.Open()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al abrir el puerto: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ClosePort() Implements ISerialPortManager.ClosePort
        Try
            If SerialPort.IsOpen Then
                SerialPort.Close()
            End If
        Catch ex As Exception
            MessageBox.Show("Error al cerrar el puerto: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub WriteData(data As String) Implements ISerialPortManager.WriteData
        Try
            If SerialPort.IsOpen Then
                SerialPort.Write(data)
            Else
                ' If the open fails, OpenPort shows its own message, and the Write below then
                ' throws inside this Try. The error is passed back to the caller.
                OpenPort()
                SerialPort.Write(data)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The text read is discarded, so this only drains pending input. Errors are ignored.
    ''' </summary>
    Public Sub ReadExistingData() Implements ISerialPortManager.ReadExistingData
        Try
            If SerialPort.IsOpen Then
                SerialPort.ReadExisting()
            Else
                MessageBox.Show("El puerto serial no está abierto.", "Advertencia", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SerialPort_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        SyncLock (_LockDataReceived) ' Evita la doble lectura en el puerto.
            Try
                ' Returns the text before the next carriage return, without the CR itself. If no
                ' CR arrives within the 500 ms ReadTimeout, the exception reaches the outer Catch,
                ' which clears CodigoProdBalanza.
                Dim receivedData As String = SerialPort.ReadTo(vbCr)

                Try
                    If Mid(receivedData, 1, 3) = "S08" Then
                        ' Replace removes every "S08" in the line, not only the leading tag.
                        ' Example: "S08ABCDE" becomes "ABCDE".
                        receivedData = Replace(receivedData, "S08", "")
                        If receivedData.Length > 0 Then

                            ' Only a remainder longer than four characters is passed on. One to
                            ' four characters are dropped.
                            If receivedData.Length > 4 Then

                                If ActiveReceiveControl IsNot Nothing Then
                                    ' Mostrar los datos recibidos en el control activo
                                    Dim targetControl As System.Windows.Forms.Control = ActiveReceiveControl
                                    If targetControl.InvokeRequired Then
                                        targetControl.BeginInvoke(New AppendControlTextDelegate(AddressOf AppendTextToControl), receivedData + LINE_TERMINATOR, targetControl)
                                    Else
                                        AppendTextToControl(receivedData + LINE_TERMINATOR, targetControl)
                                    End If
                                End If

                                ' Llamar al delegado para procesar el mensaje
                                If ActiveProcessFunction IsNot Nothing Then

                                    ' The process function runs on the control's UI thread when
                                    ' marshalling is needed, otherwise on the serial event thread.
                                    If ActiveReceiveControl IsNot Nothing AndAlso ActiveReceiveControl.InvokeRequired Then

                                        ActiveReceiveControl.BeginInvoke(ActiveProcessFunction, receivedData)

                                    Else
                                        ActiveProcessFunction.Invoke(receivedData)
                                    End If
                                End If

                            End If
                        End If
                    End If
                Catch ex As Exception

                    ' A failure here clears the product code. The S11 block below still runs
                    ' on the same string.
                    CodigoProdBalanza = ""
                End Try

                Try
                    ' This tests receivedData after any S08 removal above, so a line that began
                    ' with S08 is checked in its modified form.
                    If Mid(receivedData, 1, 3) = "S11" Then
                        If receivedData.Length > 0 Then
                            Dim textoRecibido As String
                            Dim valor As Decimal = Nothing

                            textoRecibido = receivedData

                            ' From here on, receivedData holds CodigoProdBalanza, not the line.
                            ' There is no check that it is non-empty, so an empty code clears the
                            ' control and is passed on as an empty string.
                            receivedData = CodigoProdBalanza
                            If Mid(textoRecibido, 1, 3) = "S11" Then

                                textoRecibido = Replace(textoRecibido, "S11", "")
                                ' Characters 1-2 form the whole part and 3-5 the fraction, with no
                                ' character skipped. The culture's separator is used because CType
                                ' parses with the current culture. Example: "S1101234" becomes
                                ' "01234", then "01.234", which gives 1.234. Non-numeric text
                                ' throws, and the Catch below clears CodigoProdBalanza.
                                valor = CType(Mid(textoRecibido, 1, 2) + System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString + Mid(textoRecibido, 3, 3), Decimal)

                                ' Stored even when zero or negative. Only the notifications below
                                ' require a positive value.
                                PesoProdBalanza = valor

                                If PesoProdBalanza > 0 Then

                                    If ActiveReceiveControl IsNot Nothing Then
                                        ' Mostrar los datos recibidos en el control activo
                                        Dim targetControl As System.Windows.Forms.Control = ActiveReceiveControl
                                        If targetControl.InvokeRequired Then
                                            ' BeginInvoke queues the update on the UI thread
                                            ' without blocking this serial thread.
                                            targetControl.BeginInvoke(New AppendControlTextDelegate(AddressOf AppendTextToControl), receivedData + LINE_TERMINATOR, targetControl)
                                        Else
                                            AppendTextToControl(receivedData + LINE_TERMINATOR, targetControl)
                                        End If

                                    End If

                                    ' Llamar al delegado para procesar el mensaje
                                    If ActiveProcessFunction IsNot Nothing Then

                                        If ActiveReceiveControl IsNot Nothing AndAlso ActiveReceiveControl.InvokeRequired Then

                                            ActiveReceiveControl.BeginInvoke(ActiveProcessFunction, receivedData)

                                        Else

                                            ActiveProcessFunction.Invoke(receivedData)

                                        End If

                                    End If

                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                    CodigoProdBalanza = ""
                End Try
            Catch ex As Exception
                ' Reached when ReadTo times out or the port read fails, and the product code is
                ' cleared the same way as after a parse failure.
                CodigoProdBalanza = ""
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' The control is cleared first, so it shows only the latest message. Control types other than
    ''' TextBox and TextBoxX are left unchanged.
    ''' </summary>
    Private Sub AppendTextToControl(text As String, targetControl As System.Windows.Forms.Control)

        Dim textBox = TryCast(targetControl, TextBox)
        If textBox IsNot Nothing Then
            textBox.Clear()
            textBox.AppendText(text)
        Else
            Dim textBoxX = TryCast(targetControl, DevComponents.DotNetBar.Controls.TextBoxX)
            If textBoxX IsNot Nothing Then
                textBoxX.Clear()
                textBoxX.AppendText(text)
            Else
            End If
        End If

    End Sub

End Class
