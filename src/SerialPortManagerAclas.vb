' Manages one shared serial port and turns fixed-position readings from it into a decimal stored
' in PesoProdBalanza. GetInstance builds the only instance from ConfigBalanza. Callers then call
' SetPortName and OpenPort, and assign ActiveReceiveControl and ActiveProcessFunction.
' SerialPort_DataReceived runs on the serial event thread and sends CodigoProdBalanza to the
' control and the process function. When the control needs it, both calls are marshalled onto the
' control's UI thread.
Imports System.IO.Ports
Imports EVSAZA.FormProdLote
Imports DevComponents.DotNetBar

Public Class SerialPortManagerAclas
    Implements ISerialPortManager

    ''' <summary>
    ''' Lazily created by GetInstance. The private constructor means no other code can create a
    ''' second instance.
    ''' </summary>
    Private Shared _instance As SerialPortManagerAclas
    Public WithEvents SerialPort As SerialPort
    Public Property ActiveReceiveControl As System.Windows.Forms.Control Implements ISerialPortManager.ActiveReceiveControl
    Public Property ActiveProcessFunction As ProcessMessageDelegate Implements ISerialPortManager.ActiveProcessFunction
    Private _receiveBuffer As New System.Text.StringBuilder
    Private Const LINE_TERMINATOR As String = vbCrLf
    Private Shared ReadOnly _lock As New Object()

    Private Delegate Sub AppendControlTextDelegate(text As String, targetControl As System.Windows.Forms.Control)
    ''' <summary>
    ''' The settings are read from ConfigBalanza once, when the singleton is first built, so later
    ''' ConfigBalanza changes never reach this port. No port name is set here, so SetPortName must
    ''' run before OpenPort.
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
    ''' Double-checked locking. The outer test skips the lock once the instance exists. The inner
    ''' test stops a thread that waited on _lock from building a second instance.
    ''' </summary>
    Public Shared Function GetInstance() As SerialPortManagerAclas
        If _instance Is Nothing Then
            SyncLock _lock
                If _instance Is Nothing Then
                    _instance = New SerialPortManagerAclas
                End If
            End SyncLock
        End If
        Return _instance
    End Function

    ''' <summary>
    ''' While the port is open this silently does nothing, so call ClosePort before switching ports.
    ''' </summary>
    Public Sub SetPortName(portName As String) Implements ISerialPortManager.SetPortName
        If SerialPort.IsOpen Then
            ' El puerto está abierto, no se puede cambiar el nombre del puerto.
            Return
        End If

        SerialPort.PortName = portName
    End Sub

    ''' <summary>
    ''' Failures are shown to the user and swallowed, so this call never tells the caller whether
    ''' the port opened. Check SerialPort.IsOpen afterwards.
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
    ''' The text returned by ReadExisting is discarded, so this drains pending input. Read errors
    ''' are ignored.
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
        Try

            ' Reads once at least 16 bytes are pending and a product code is set. Otherwise the
            ' bytes stay buffered until a later event; a stray byte or a chunk is read with the
            ' next ones, so the buffer never stays misaligned. Because this is And, not AndAlso,
            ' both sides are always evaluated.
            If SerialPort.BytesToRead >= 16 And CodigoProdBalanza.Length > 0 Then

                ' ReadExisting takes everything buffered, and the whole string is parsed as one
                ' frame.
                Dim recibido As String = SerialPort.ReadExisting()

                Try
                    ' More than 16 characters are required. A read of exactly 16 is consumed and
                    ' dropped.
                    If recibido.Length > 16 Then

                        Dim textoRecibido As String
                        Dim valor As Decimal = Nothing

                        textoRecibido = recibido

                        ' From here on, recibido holds CodigoProdBalanza, not the frame. That is
                        ' what the control shows and the process function receives.
                        recibido = CodigoProdBalanza

                        textoRecibido = textoRecibido.Substring(4, 6)

                        ' Mid is one-based. Characters 1-2 of the six-character slice form the
                        ' whole part and 4-6 the fraction, and the third is skipped. The culture's
                        ' separator is inserted because CType parses with the current culture.
                        ' Example: slice "01x234" gives "01.234", which is 1.234. Non-numeric text
                        ' throws.
                        valor = CType(Mid(textoRecibido, 1, 2) + System.Globalization.CultureInfo.CurrentCulture.NumberFormat.CurrencyDecimalSeparator.ToString + Mid(textoRecibido, 4, 3), Decimal)

                        ' Stored even when zero or negative. Only the notifications below require
                        ' a positive value.
                        PesoProdBalanza = valor

                        If PesoProdBalanza > 0 Then

                            If ActiveReceiveControl IsNot Nothing Then
                                ' Mostrar los datos recibidos en el control activo
                                Dim targetControl As System.Windows.Forms.Control = ActiveReceiveControl
                                If targetControl.InvokeRequired Then
                                    ' BeginInvoke queues the update on the UI thread without
                                    ' blocking this serial thread.
                                    targetControl.BeginInvoke(Sub() AppendTextToControl(recibido + LINE_TERMINATOR, targetControl))
                                Else
                                    AppendTextToControl(recibido + LINE_TERMINATOR, targetControl)
                                End If
                            End If

                            ' Llamar al delegado para procesar el mensaje
                            If ActiveProcessFunction IsNot Nothing Then

                                ' Runs on the control's UI thread when marshalling is needed,
                                ' otherwise directly on the serial event thread.
                                If ActiveReceiveControl IsNot Nothing AndAlso ActiveReceiveControl.InvokeRequired Then

                                    ActiveReceiveControl.BeginInvoke(ActiveProcessFunction, recibido)

                                Else
                                    ActiveProcessFunction.Invoke(recibido)
                                End If
                            End If

                        End If


                    End If
                Catch ex As Exception

                    ' Clearing CodigoProdBalanza makes the guard above skip reading, so later data
                    ' stays in the port buffer until a new code is set.
                    CodigoProdBalanza = ""
                End Try
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The control is cleared before the text is added, so it shows only the latest message. Only
    ''' TextBox and TextBoxX are handled, and other control types are left unchanged.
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
