' Stand-in for the GReader RFID API (GDotnet.Reader.Api: GClient, the MsgBase*/MsgApp* messages,
' ParamEpc*, EncapedLogBaseEpcInfo/Over, the delegates, Util). No reader is driven: OpenSerial /
' OpenSerial485 / OpenUsbHid open the device file of the port named, OpenTcp connects to the
' address, each failing when nothing is there. Once connected, an inventory reports the tags
' listed in the tag file, and writes change the tag whose bank matches the filter.
' Settings: EVSAZA_RFID_TAGS = tag file, one tag a line "EPC;TID;User;Reserved" in hex
'           (default <temp>/evsaza_rfid_tags.txt).
Imports System.IO
Imports System.Net.Sockets
Imports GDotnet.Reader.Api.Protocol.Gx

Namespace Global.GDotnet.Reader.Api.DAL
    Public Enum eConnectionAttemptEventStatusType
        OK
        Failed
    End Enum

    Public Delegate Sub delegateEncapedTagEpcLog(ByVal msg As EncapedLogBaseEpcInfo)
    Public Delegate Sub delegateEncapedTagEpcOver(ByVal msg As EncapedLogBaseEpcOver)

    Public Class GClient
        Public OnEncapedTagEpcLog As delegateEncapedTagEpcLog
        Public OnEncapedTagEpcOver As delegateEncapedTagEpcOver
        Private Conexion As IDisposable
        Private Shared ReadOnly Archivo As String = If(Environment.GetEnvironmentVariable("EVSAZA_RFID_TAGS"), Path.Combine(Path.GetTempPath(), "evsaza_rfid_tags.txt"))

        Public Function OpenSerial(ByVal readerName As String, ByVal timeout As Integer, ByRef status As eConnectionAttemptEventStatusType) As Boolean
            Return Abrir(Function() File.Open(readerName.Split(":"c)(0), FileMode.Open, FileAccess.ReadWrite), status)
        End Function

        Public Function OpenSerial485(ByVal readerName As String, ByVal timeout As Integer, ByRef status As eConnectionAttemptEventStatusType) As Boolean
            Return OpenSerial(readerName, timeout, status)
        End Function

        Public Function OpenTcp(ByVal readerName As String, ByVal timeout As Integer, ByRef status As eConnectionAttemptEventStatusType) As Boolean
            Return Abrir(Function()
                             Dim p = readerName.Split(":"c)
                             Dim t As New TcpClient()
                             If Not t.ConnectAsync(p(0), CInt(p(1))).Wait(timeout) Then t.Close() : Throw New TimeoutException()
                             Return t
                         End Function, status)
        End Function

        Public Function OpenUsbHid(ByVal readerName As String, ByVal handle As IntPtr, ByVal timeout As Integer, ByRef status As eConnectionAttemptEventStatusType) As Boolean
            Return Abrir(Function() File.Open(readerName, FileMode.Open, FileAccess.ReadWrite), status)
        End Function

        Private Function Abrir(ByVal Conectar As Func(Of IDisposable), ByRef status As eConnectionAttemptEventStatusType) As Boolean
            Conexion?.Dispose()
            Try
                Conexion = Conectar()
            Catch
                Conexion = Nothing
            End Try
            status = If(Conexion Is Nothing, eConnectionAttemptEventStatusType.Failed, eConnectionAttemptEventStatusType.OK)
            Return Conexion IsNot Nothing
        End Function

        ''' <summary>Answers the message in RtCode/RtMsg: 0 done, 1 not connected, 2 no tag matches the filter.</summary>
        Public Sub SendSynMsg(ByVal msg As MsgBase)
            ' MsgBaseStop and the beep messages fall through with code 0 and change nothing, where
            ' a reader would stop reading or switch its beeper.
            msg.RtCode = 0 : msg.RtMsg = ""
            If Conexion Is Nothing Then msg.RtCode = 1 : msg.RtMsg = "Reader not connected" : Return
            Dim Tags = If(File.Exists(Archivo), File.ReadAllLines(Archivo).Where(Function(l) l.Trim() <> "").Select(Function(l) (l.Trim() & ";;;").Split(";"c).Take(4).ToArray()).ToList(), New List(Of String()))
            ' Every listed tag is reported once, with its TID, user and reserved banks, whatever
            ' AntennaEnable, InventoryMode or ReadTid say, and the end event follows before
            ' SendSynMsg returns; a reader reads on its enabled antennas and adds TID or user data
            ' only as asked.
            If TypeOf msg Is MsgBaseInventoryEpc Then
                For Each t In Tags
                    OnEncapedTagEpcLog?.Invoke(New EncapedLogBaseEpcInfo With {.logBaseEpcInfo = New LogBaseEpcInfo With {.Epc = t(0), .Tid = t(1), .Userdata = t(2), .Reserved = t(3)}})
                Next
                OnEncapedTagEpcOver?.Invoke(New EncapedLogBaseEpcOver)
            ElseIf TypeOf msg Is MsgBaseWriteEpc OrElse TypeOf msg Is MsgBaseLockEpc Then
                Dim f = CType(CallByName(msg, "Filter", CallType.Get), ParamEpcFilter)
                Dim Tag = Tags.FirstOrDefault(Function(t) f Is Nothing OrElse Banco(t, f.Area).Substring(Math.Min(f.BitStart \ 4, Banco(t, f.Area).Length)).StartsWith(f.HexData, StringComparison.OrdinalIgnoreCase))
                If Tag Is Nothing Then msg.RtCode = 2 : msg.RtMsg = "No tag matches the filter" : Return
                Dim w = TryCast(msg, MsgBaseWriteEpc)
                ' A lock only checks that some tag matches the filter and answers 0; nothing is
                ' locked, so later writes to that bank still succeed, unlike a tag a reader has
                ' really locked.
                If w Is Nothing Then Return
                ' HexPassword and AntennaEnable are not consulted, so a write succeeds whatever
                ' password is given, where a tag with an access password set refuses a wrong one.
                Dim Datos = w.HexWriteData, Inicio = w.Start
                Select Case w.Area
                    Case 1 ' EPC bank: words 0-1 are CRC and PC; a PC word written sets the EPC length
                        If Inicio <= 1 Then
                            Dim Largo = (Convert.ToInt32(Datos.Substring((1 - Inicio) * 4, 4), 16) >> 11) * 4
                            Datos = Datos.Substring((2 - Inicio) * 4) : Inicio = 2
                            Tag(0) = Sobreponer(Tag(0), 0, Datos).PadRight(Largo, "0"c).Substring(0, Largo)
                        Else
                            Tag(0) = Sobreponer(Tag(0), Inicio - 2, Datos)
                        End If
                    Case 0 : Tag(3) = Sobreponer(Tag(3), Inicio, Datos)
                    Case 3 : Tag(2) = Sobreponer(Tag(2), Inicio, Datos)
                    Case Else : msg.RtCode = 3 : msg.RtMsg = "Bank is read-only" : Return
                End Select
                File.WriteAllLines(Archivo, Tags.Select(Function(t) String.Join(";", t)))
            End If
        End Sub

        Public Sub Close()
            Conexion?.Dispose()
            Conexion = Nothing
        End Sub

        Private Shared Function Banco(ByVal t As String(), ByVal Area As Integer) As String
            Return If(Area = 1, t(0), If(Area = 2, t(1), If(Area = 3, t(2), t(3))))
        End Function

        ''' <summary>Writes hex Datos over Actual from word Palabra on.</summary>
        Private Shared Function Sobreponer(ByVal Actual As String, ByVal Palabra As Integer, ByVal Datos As String) As String
            Actual = Actual.PadRight(Palabra * 4, "0"c)
            Return Actual.Substring(0, Palabra * 4) & Datos & If(Actual.Length > Palabra * 4 + Datos.Length, Actual.Substring(Palabra * 4 + Datos.Length), "")
        End Function
    End Class
End Namespace

Namespace Global.GDotnet.Reader.Api.Protocol.Gx
    Public MustInherit Class MsgBase
        Public Property RtCode As Integer
        Public Property RtMsg As String = ""
    End Class

    Public Class MsgBaseStop
        Inherits MsgBase
    End Class

    Public Class MsgBaseInventoryEpc
        Inherits MsgBase
        Public Property AntennaEnable As Integer
        Public Property InventoryMode As Integer
        Public Property ReadTid As ParamEpcReadTid
    End Class

    Public Class MsgBaseWriteEpc
        Inherits MsgBase
        Public Property AntennaEnable As Integer
        Public Property Area As Integer
        Public Property Start As Integer
        Public Property HexWriteData As String = ""
        Public Property BwriteData As Byte()
        Public Property Filter As ParamEpcFilter
        Public Property HexPassword As String = ""
    End Class

    Public Class MsgBaseLockEpc
        Inherits MsgBase
        Public Property AntennaEnable As Integer
        Public Property Area As Integer
        Public Property Mode As Integer
        Public Property Filter As ParamEpcFilter
        Public Property HexPassword As String = ""
    End Class

    Public Class MsgAppSetBeepOnOff
        Inherits MsgBase
        Public Property OnOff As Byte
    End Class

    Public Class MsgAppSetBeep
        Inherits MsgBase
        Public Property BeepType As Byte
    End Class

    Public Class ParamEpcReadTid
        Public Property Mode As Integer
        Public Property Len As Integer
    End Class

    Public Class ParamEpcFilter
        Public Property Area As Integer
        Public Property BitStart As Integer
        Public Property BitLength As Integer
        Public Property HexData As String = ""
        Public Property BData As Byte()
    End Class

    Public Class LogBaseEpcInfo
        Public Property Result As Integer
        Public Property Epc As String
        Public Property Tid As String
        Public Property Userdata As String
        Public Property Reserved As String
        Public Property EpcBlock As String
    End Class

    Public Class EncapedLogBaseEpcInfo
        Public Property logBaseEpcInfo As LogBaseEpcInfo
    End Class

    Public Class EncapedLogBaseEpcOver
    End Class
End Namespace

Namespace Global.GDotnet.Reader.Api.Utils
    Public Class Util
        ''' <summary>"0A1F" gives {&amp;H0A, &amp;H1F}; an odd length is read with a leading 0.</summary>
        Public Shared Function ConvertHexStringToByteArray(ByVal hex As String) As Byte()
            If hex.Length Mod 2 = 1 Then hex = "0" & hex
            Return Enumerable.Range(0, hex.Length \ 2).Select(Function(i) Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray()
        End Function
    End Class
End Namespace
