' Wraps one shared reader client so that any number of instances can open a connection of a chosen
' type, run a one-second tag inventory, and write, lock or beep on tags picked by TID. The client,
' the tag queue and the result list are all Shared, so every instance sees and changes the same
' state. Set TipoConexion, Puerto, BaudRate and DireccionIP, then call AbrirPuerto before any
' other call. During an inventory, reader callbacks push reads into a bounded queue guarded by a
' monitor, and a thread-pool worker drains it into ListlogBaseEpcInfo until DisposeConsumer stops
' it.
Imports System.Threading
Imports System.Text
Imports GDotnet.Reader.Api.DAL
Imports GDotnet.Reader.Api.Protocol.Gx
Imports GDotnet.Reader.Api.Utils


Namespace GDotnet.Reader.Api

Public Class RFID_GReader

    ''' <summary>
    ''' Backing list for ListlogBaseEpcInfo. Because it is Shared, all instances read the same
    ''' results, and RunConsumer clears it at the start of each inventory.
    ''' </summary>
    Public Shared Property _ListlogBaseEpcInfo As New List(Of BaseEpcInfo)
    ''' <summary>
    ''' Only 0 to 3 match a case in AbrirPuerto, so the default -1 makes it fail with a message box.
    ''' </summary>
    Public Property TipoConexion As Integer = -1
    ''' <summary>
    ''' Used as the serial port name, the TCP port or the USB HID path, depending on TipoConexion.
    ''' </summary>
    Public Property Puerto As String = ""
    Public Property BaudRate As Integer = 115200
    Public Property DireccionIP As String = ""

    Public Property ListlogBaseEpcInfo As List(Of BaseEpcInfo)
        Get
            Return _ListlogBaseEpcInfo
        End Get
        Private Set(value As List(Of BaseEpcInfo))
            _ListlogBaseEpcInfo = value
        End Set
    End Property

    Private Shared ClientConn As GClient
    Private Shared Status As eConnectionAttemptEventStatusType
    ''' <summary>
    ''' Lock object and monitor used by the callback to wake the consumer worker.
    ''' </summary>
    Private Shared WaitRead As Object = New Object()
    ''' <summary>
    ''' Filled by OnEncapedTagEpcLog and drained by the RunConsumer worker, always under WaitRead.
    ''' </summary>
    Private Shared BuffTag As New Queue(Of EncapedLogBaseEpcInfo)()
    ''' <summary>
    ''' Once the queue holds this many reads, new reads are dropped without notice, but the worker
    ''' is still pulsed.
    ''' </summary>
    Private Shared BuffMax As Integer = 100000
    ''' <summary>
    ''' Keeps the worker loop running and also stops RunConsumer from starting a second worker.
    ''' </summary>
    Private Shared KeepConsumer As Boolean = False
    ''' <summary>
    ''' Starts signaled so that DisposeConsumer returns at once when no worker has been started.
    ''' </summary>
    Private Shared ConsumerDone As New ManualResetEvent(True)

    ''' <summary>
    ''' One row per tag read, with NumLinea counting from 1 within each inventory.
    ''' </summary>
    Public Structure BaseEpcInfo
        Public Property NumLinea As Integer
        Public Property EPC As String
        Public Property TID As String
        Public Property Userdata As String
        Public Property Reserved As String
        Public Property EpcBlock As String

    End Structure

    ''' <summary>
    ''' Converts pairs of hex digits to bytes, so "0A1F" gives {&amp;H0A, &amp;H1F}; an odd length
    ''' throws before any conversion.
    ''' </summary>
    Private Function HexStringToByteArray(hex As String) As Byte()
        If hex.Length Mod 2 <> 0 Then

            Throw New ArgumentException("La cadena hexadecimal debe tener una longitud par.")
        End If

        ' The length is even here, so the floating division assigned to an Integer is exact.
        Dim length As Integer = hex.Length / 2
        Dim byteArray(length - 1) As Byte

        ' Convertimos cada par de caracteres hexadecimales a un byte
        For i As Integer = 0 To length - 1
            byteArray(i) = Convert.ToByte(hex.Substring(i * 2, 2), 16)
        Next

        Return byteArray
    End Function


    ''' <summary>
    ''' Encodes the text as UTF-8 and writes each byte as two uppercase hex digits, so "A1" gives
    ''' "4131" and "é" gives "C3A9".
    ''' </summary>
    Public Function StringToHex(ByVal text As String) As String
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(text)
        Dim hexString As String = String.Concat(bytes.[Select](Function(b) b.ToString("X2")))

        Return hexString
    End Function

    Public Sub New()
        ' ClientConn is shared, so the first instance creates the client used by all
        ' instances.
        If ClientConn Is Nothing Then ClientConn = New GClient


    End Sub

    ''' <summary>
    ''' Opens the link chosen by TipoConexion, binds this instance's handlers to the shared client
    ''' and sends a stop command to confirm the reader answers. Any failure shows a message box and
    ''' returns False instead of throwing.
    ''' </summary>
    Public Function AbrirPuerto() As Boolean
        Try

            Dim Resultado As Boolean = False
            Select Case TipoConexion
                Case 0
                    ' Conexión RS232
                    Resultado = AbrirConexionRS232()

                Case 1
                    ' Conexión serial485
                    Resultado = AbrirConexionSerial485()

                Case 2
                    ' Conexión TCP
                    Resultado = AbrirConexionTcp()

                Case 3
                    ' Conexión USB HID
                    Resultado = AbrirConexionUsbHid()

                Case Else
                    ' No se encontró ninguna opción seleccionada
                    Resultado = False
            End Select


            If Resultado = True Then
                ' The shared client holds a single handler pair, so the last instance to open the
                ' port receives the tag callbacks.
                ClientConn.OnEncapedTagEpcLog = New delegateEncapedTagEpcLog(AddressOf Me.OnEncapedTagEpcLog)
                ClientConn.OnEncapedTagEpcOver = New delegateEncapedTagEpcOver(AddressOf Me.OnEncapedTagEpcOver)

                Dim msg As New MsgBaseStop
                ' A stop command that the reader accepts confirms it is responding. On a nonzero
                ' code the handlers are detached and the link is closed before the exception is
                ' raised.
                ClientConn.SendSynMsg(msg)
                If msg.RtCode <> 0 Then
                    ClientConn.OnEncapedTagEpcLog = Nothing
                    ClientConn.OnEncapedTagEpcOver = Nothing
                    ClientConn.Close()
                    Throw New Exception("Error inicializando lector RFID")
                End If

            Else
                Throw New Exception("No se pudo abrir el puerto de comunicación.")

            End If
            Return Resultado
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Connection string has the form "port:baud" and the timeout is 3000; Status receives the
    ''' attempt result.
    ''' </summary>
    Private Function AbrirConexionRS232() As Boolean
        ' Abrir conexión RS232

        Dim Resultado As Boolean = ClientConn.OpenSerial(String.Format("{0}:{1}", Puerto, BaudRate), 3000, Status)
        Return Resultado
    End Function

    ''' <summary>
    ''' Same as RS232, but the string carries a third field fixed at 1.
    ''' </summary>
    Private Function AbrirConexionSerial485() As Boolean
        ' Abrir conexión serial 485

        Dim Resultado As Boolean = ClientConn.OpenSerial485(String.Format("{0}:{1}:1", Puerto, BaudRate), 3000, Status)
        Return Resultado
    End Function

    ''' <summary>
    ''' Connection string has the form "ip:port", built from DireccionIP and Puerto.
    ''' </summary>
    Private Function AbrirConexionTcp() As Boolean
        ' Abrir conexión TCP

        Dim Resultado As Boolean = ClientConn.OpenTcp(String.Format("{0}:{1}", DireccionIP, Puerto), 3000, Status)
        Return Resultado
    End Function

    ''' <summary>
    ''' Puerto is passed through unchanged as the device path.
    ''' </summary>
    Private Function AbrirConexionUsbHid() As Boolean
        ' Abrir conexión USB HID

        Dim Resultado As Boolean = ClientConn.OpenUsbHid(Puerto, IntPtr.Zero, 3000, Status)
        Return Resultado
    End Function

    ''' <summary>
    ''' Runs on the client's callback thread. Only reads with Result 0 are queued, and the pulse
    ''' wakes the worker if it is waiting in Monitor.Wait.
    ''' </summary>
    Public Sub OnEncapedTagEpcLog(ByVal msg As EncapedLogBaseEpcInfo)

        If msg IsNot Nothing Then


            If msg.logBaseEpcInfo.Result = 0 Then

                ' Errors are swallowed so that a failure here does not reach the client's callback
                ' thread.
                Try
                    SyncLock WaitRead
                        If BuffTag.Count < BuffMax Then
                            BuffTag.Enqueue(msg)
                        End If
                        Monitor.Pulse(WaitRead)
                    End SyncLock

                Catch generatedExceptionName As Exception

                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Receives the end-of-inventory notice and takes no action.
    ''' </summary>
    Public Sub OnEncapedTagEpcOver(ByVal msg As EncapedLogBaseEpcOver)
        If msg IsNot Nothing Then

        End If
    End Sub

    ''' <summary>
    ''' Starts the consumer, runs an inventory that also reads the TID, lets reads build up for one
    ''' second, then stops the reader. DisposeConsumer blocks until the worker has exited, so the
    ''' result list no longer changes once this returns.
    ''' </summary>
    Public Sub InventariarEtiquetas()
        Try
            RunConsumer()

            Dim msg As New MsgBaseInventoryEpc
            msg.AntennaEnable = 15
            msg.InventoryMode = 0
            msg.ReadTid = New ParamEpcReadTid()
            msg.ReadTid.Mode = 0
            msg.ReadTid.Len = 6
            ClientConn.SendSynMsg(msg)
            If msg.RtCode <> 0 Then
                MsgBox(String.Format("Error: {0}, {1}", msg.RtCode, msg.RtMsg))
            End If
            ' The inventory runs only for the length of this sleep.
            Thread.Sleep(1000)

            Dim stopmsg As New MsgBaseStop

            ClientConn.SendSynMsg(stopmsg)
            If stopmsg.RtCode <> 0 Then
                MsgBox(String.Format("Error: {0}, {1}", stopmsg.RtCode, stopmsg.RtMsg))
            End If

            ' Calling this again in Finally is harmless, because ConsumerDone is already set and
            ' WaitOne returns at once.
            DisposeConsumer()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally

            ' A stop command is sent again on every path, even after an error, so the reader is
            ' not left reading; its failure is ignored.
            Try
                Dim msg5 As New MsgBaseStop
                ClientConn.SendSynMsg(msg5)
            Catch generatedExceptionName As Exception

            End Try

            DisposeConsumer()
        End Try

    End Sub

    ''' <summary>
    ''' Starts the single worker that turns queued reads into BaseEpcInfo rows, unless one is
    ''' already running.
    ''' </summary>
    Private Sub RunConsumer()

        If KeepConsumer Then
            Return
        End If

        KeepConsumer = True
        ListlogBaseEpcInfo.Clear()
        ConsumerDone.Reset()


        ' Line counter captured by the worker, restarted at 1 on each run.
        Dim l As Long = 1
        ThreadPool.QueueUserWorkItem(Sub(o)
                                         While KeepConsumer
                                             Try
                                                 Dim x As EncapedLogBaseEpcInfo = Nothing
                                                 SyncLock WaitRead
                                                     If BuffTag.Count <= 0 Then
                                                         ' The one-second timeout makes the loop recheck
                                                         ' KeepConsumer even when no pulse arrives.
                                                         System.Threading.Monitor.Wait(WaitRead, 1000)
                                                     Else
                                                         x = BuffTag.Dequeue()
                                                     End If

                                                 End SyncLock
                                                 If x IsNot Nothing Then
                                                     Dim info As New BaseEpcInfo()
                                                     info.NumLinea = l
                                                     ' When the 14th character is "0", the first 13
                                                     ' characters are kept; otherwise the first character
                                                     ' is dropped and the next 12 are kept. For example,
                                                     ' "01234567890121..." gives "123456789012", which
                                                     ' matches the flag digit that EscribirEtiquetas
                                                     ' appends after the code.
                                                     info.EPC = If(Mid(x.logBaseEpcInfo.Epc, 14, 1) = "0", Mid(x.logBaseEpcInfo.Epc, 1, 13), Mid(x.logBaseEpcInfo.Epc, 2, 12))
                                                     info.TID = x.logBaseEpcInfo.Tid
                                                     ' Missing memory fields are stored as empty strings,
                                                     ' never Nothing.
                                                     info.Userdata = If(IsNothing(x.logBaseEpcInfo.Userdata), "", x.logBaseEpcInfo.Userdata)

                                                     info.Reserved = If(IsNothing(x.logBaseEpcInfo.Reserved), "", x.logBaseEpcInfo.Reserved)

                                                     info.EpcBlock = If(IsNothing(x.logBaseEpcInfo.EpcBlock), "", x.logBaseEpcInfo.EpcBlock)

                                                     ListlogBaseEpcInfo.Add(info)
                                                     l += 1

                                                 End If


                                             Catch ex As Exception
                                             End Try
                                         End While
                                         ' Lets DisposeConsumer's WaitOne return once the loop has
                                         ' exited.
                                         ConsumerDone.Set()
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Clears the flag, then pulses so a waiting worker wakes at once instead of after its timeout,
    ''' and blocks until the worker signals ConsumerDone.
    ''' </summary>
    Private Sub DisposeConsumer()
        KeepConsumer = False

        Try
            SyncLock WaitRead
                Monitor.Pulse(WaitRead)
            End SyncLock
        Catch generatedExceptionName As Exception

        End Try

        ConsumerDone.WaitOne()
    End Sub

    ''' <summary>
    ''' Writes the barcode into area 1 from word 1, aimed at the tag whose TID matches, and returns
    ''' False with Error set when the reader rejects it. An exception returns False and leaves Error
    ''' unchanged.
    ''' </summary>
    Public Function EscribirEtiquetas(ByVal CodigoBarra As String, ByVal TID As String, Password As String, ByRef [Error] As String) As Boolean
        Try
            Dim Largo As Integer = CodigoBarra.Length
            ' A 12-character code gets a leading zero; Largo keeps the original length for the
            ' flag digit appended below.
            If CodigoBarra.Length = 12 Then
                CodigoBarra = CodigoBarra.PadLeft(13, "0")
            End If
            Dim msg01 As New MsgBaseWriteEpc
            msg01.AntennaEnable = 15
            msg01.Area = 1
            msg01.Start = 1

            ' With 13 characters, 13 Mod 4 is 1, so the count is 13 \ 4 + 1 = 4 words.
            Dim NumeroDeBloque As Integer = If((CodigoBarra.Length Mod 4 = 0), CodigoBarra.Length \ 4, (CodigoBarra.Length \ 4) + 1)
            ' 4 words shifted left by 11 gives 8192, written as the hex header "2000".
            Dim BindValue As UShort = NumeroDeBloque << 11
            Dim binStr As String = Convert.ToString(BindValue, 16).PadLeft(4, "0")

            ' The integer flag is joined as text, so "2000" & "0123456789012" & "1" gives 18
            ' characters.
            CodigoBarra = binStr & CodigoBarra & If(Largo = 12, 1, 0)


            ' Pads to (4 + 1) * 4 = 20 hex characters, which become 10 bytes. The code's
            ' characters must be hex digits for the conversion to succeed.
            msg01.HexWriteData = CodigoBarra.Trim().PadRight((NumeroDeBloque + 1) * 4, "0")
            msg01.BwriteData = Util.ConvertHexStringToByteArray(msg01.HexWriteData)

            Dim tidFiltro = TID


            ' The filter matches area 2 from bit 0 against the whole TID; a 24-digit TID gives 12
            ' bytes, so the bit length is 96.
            msg01.Filter = New ParamEpcFilter()
            msg01.Filter.Area = 2
            msg01.Filter.BitStart = 0
            msg01.Filter.HexData = tidFiltro
            msg01.Filter.BData = Util.ConvertHexStringToByteArray(msg01.Filter.HexData)
            msg01.Filter.BitLength = msg01.Filter.BData.Length * 8

            ' Short passwords get leading zeros, so "1234" becomes "00001234".
            msg01.HexPassword = Password.PadLeft(8, "0")
            ClientConn.SendSynMsg(msg01)
            If msg01.RtCode <> 0 Then
                [Error] = String.Format("Error: {0}, {1}", msg01.RtCode, msg01.RtMsg)
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes user data into area 3 from word 0, with the same word-count header as
    ''' EscribirEtiquetas. For example, "ABCDEF" is 2 words, giving the header 2 &lt;&lt; 11 =
    ''' "1000" and the data "1000ABCDEF00".
    ''' </summary>
    Public Function EscribirDataUserEtiquetas(ByVal UserData As String, ByVal TID As String, Password As String, ByRef [Error] As String) As Boolean
        Try
            '    '/////////////////////////////////UserData///////////////////////////////////////////////////////////////////////
            Dim msg01 As New MsgBaseWriteEpc
            msg01.AntennaEnable = 15
            msg01.Area = 3
            msg01.Start = 0


            Dim NumeroDeBloque As Integer = If((UserData.Length Mod 4 = 0), UserData.Length \ 4, (UserData.Length \ 4) + 1)
            Dim BindValue As UShort = NumeroDeBloque << 11
            Dim binStr As String = Convert.ToString(BindValue, 16).PadLeft(4, "0")
            UserData = binStr & UserData

            msg01.HexWriteData = UserData.Trim().PadRight((NumeroDeBloque + 1) * 4, "0")
            msg01.BwriteData = Util.ConvertHexStringToByteArray(msg01.HexWriteData)

            Dim tidFiltro = TID

            msg01.Filter = New ParamEpcFilter()
            msg01.Filter.Area = 2
            msg01.Filter.BitStart = 0
            msg01.Filter.HexData = tidFiltro
            msg01.Filter.BData = Util.ConvertHexStringToByteArray(msg01.Filter.HexData)
            msg01.Filter.BitLength = msg01.Filter.BData.Length * 8

            msg01.HexPassword = Password.PadLeft(8, "0")
            ClientConn.SendSynMsg(msg01)
            If msg01.RtCode <> 0 Then
                [Error] = String.Format("Error: {0}, {1}", msg01.RtCode, msg01.RtMsg)
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes into area 0 from word 0 with no header, padding only to whole words, so "1234567"
    ''' becomes "12345670". Empty input gives empty data.
    ''' </summary>
    Public Function EscribirReservedDataEtiquetas(ByVal ReservedData As String, ByVal TID As String, Password As String, ByRef [Error] As String) As Boolean
        Try
            Dim msg01 As New MsgBaseWriteEpc
            msg01.AntennaEnable = 15
            msg01.Area = 0
            msg01.Start = 0


            Dim NumeroDeBloque As Integer = If((ReservedData.Length Mod 4 = 0), ReservedData.Length \ 4, (ReservedData.Length \ 4) + 1)


            msg01.HexWriteData = ReservedData.Trim().PadRight(NumeroDeBloque * 4, "0")
            msg01.BwriteData = Util.ConvertHexStringToByteArray(msg01.HexWriteData)

            Dim tidFiltro = TID


            msg01.Filter = New ParamEpcFilter()
            msg01.Filter.Area = 2
            msg01.Filter.BitStart = 0
            msg01.Filter.HexData = tidFiltro
            msg01.Filter.BData = Util.ConvertHexStringToByteArray(msg01.Filter.HexData)
            msg01.Filter.BitLength = msg01.Filter.BData.Length * 8

            msg01.HexPassword = Password.PadLeft(8, "0")
            ClientConn.SendSynMsg(msg01)
            If msg01.RtCode <> 0 Then
                [Error] = String.Format("Error: {0}, {1}", msg01.RtCode, msg01.RtMsg)
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends a lock message with Area 1 and Mode 0, using the same TID filter and password handling
    ''' as the write methods.
    ''' </summary>
    Public Function BloquearEtiquetas(ByVal TID As String, Password As String, ByRef [Error] As String) As Boolean
        Try

            Dim msg As New MsgBaseLockEpc
            msg.AntennaEnable = 15
            msg.Area = 1
            msg.Mode = 0

            Dim tidFiltro = TID

            msg.Filter = New ParamEpcFilter()
            msg.Filter.Area = 2
            msg.Filter.BitStart = 0
            msg.Filter.HexData = tidFiltro
            msg.Filter.BData = Util.ConvertHexStringToByteArray(msg.Filter.HexData)
            msg.Filter.BitLength = msg.Filter.BData.Length * 8
            msg.HexPassword = Password.PadLeft(8, "0")

            ClientConn.SendSynMsg(msg)
            If msg.RtCode <> 0 Then
                [Error] = String.Format("Error: {0}, {1}", msg.RtCode, msg.RtMsg)
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Identical to BloquearEtiquetas except that Area is 0.
    ''' </summary>
    Public Function DesBloquearEtiquetas(ByVal TID As String, Password As String, ByRef [Error] As String) As Boolean
        Try

            Dim msg As New MsgBaseLockEpc
            msg.AntennaEnable = 15
            msg.Area = 0
            msg.Mode = 0

            Dim tidFiltro = TID

            msg.Filter = New ParamEpcFilter()
            msg.Filter.Area = 2
            msg.Filter.BitStart = 0
            msg.Filter.HexData = tidFiltro
            msg.Filter.BData = Util.ConvertHexStringToByteArray(msg.Filter.HexData)
            msg.Filter.BitLength = msg.Filter.BData.Length * 8
            msg.HexPassword = Password.PadLeft(8, "0")

            ClientConn.SendSynMsg(msg)
            If msg.RtCode <> 0 Then
                [Error] = String.Format("Error: {0}, {1}", msg.RtCode, msg.RtMsg)
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' For each row, takes the TID from the "Key" column and writes 13 zeros as the barcode. It
    ''' tries each configured password until one write succeeds; failures are ignored, and nothing
    ''' is written when the list is missing or empty.
    ''' </summary>
    Public Sub DesactivarEtiquetasRFID_GReader(ByVal Dt As DataTable)

        Dim Page As Integer = 0

        ' A 13-character value, so EscribirEtiquetas appends the flag "0" and adds no extra
        ' padding.
        Dim CodigoBarra As String = "".PadLeft(13, "0")
        For Each Dr As DataRow In Dt.Rows
            Dim TID As String = Dr("Key").ToString()

            Dim MensajeError As String = ""

            If Globales.ConfigPOS.ConfiguracionRFID.ListaPasswords IsNot Nothing Then
                If Globales.ConfigPOS.ConfiguracionRFID.ListaPasswords.Count > 0 Then

                    For Each x In Globales.ConfigPOS.ConfiguracionRFID.ListaPasswords

                        Dim Resultado = EscribirEtiquetas(CodigoBarra, TID, x.ToString.Trim, MensajeError)
                        If Resultado Then Exit For
                    Next

                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Sends the beep on/off setting and then the beep message, stopping at the first nonzero code
    ''' with Error set.
    ''' </summary>
    Public Function EmitirBeep(ByRef [Error] As String) As Boolean
        Try
            Dim msgSet As New MsgAppSetBeepOnOff
            msgSet.OnOff = Util.ConvertHexStringToByteArray(CStr(1))(0)

            ClientConn.SendSynMsg(msgSet)
            If msgSet.RtCode <> 0 Then
                [Error] = String.Format("Error: {0}, {1}", msgSet.RtCode, msgSet.RtMsg)
                Return False
            End If

            Dim msg As New MsgAppSetBeep
            msg.BeepType = Util.ConvertHexStringToByteArray(CStr(1))(0)

            ClientConn.SendSynMsg(msg)
            If msg.RtCode <> 0 Then
                [Error] = String.Format("Error: {0}, {1}", msg.RtCode, msg.RtMsg)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
End Namespace
