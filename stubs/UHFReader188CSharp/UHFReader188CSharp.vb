' Stand-in for the UHFReader18 RFID library (UHFReader188CSharp, ReaderB.StaticClassReaderB). No
' reader is driven: AutoOpenComPort opens the device file of the reader's port (EVSAZA_RFID_PORT)
' and fails with &H30 when it is unset or can't be opened. With a port open, Inventory_G2
' reports the tags of the tag file (each as its EPC length byte and EPC bytes) and WriteCard_G2
' changes the tag whose EPC matches. Calls return 0 when done, &H30 without an open port, 1 when
' no tag matches or the bank can't be written.
' Settings: EVSAZA_RFID_PORT = the reader's port, e.g. /dev/ttyUSB0 (default: none, no reader);
'           EVSAZA_RFID_TAGS = tag file, one tag a line "EPC;TID;User;Reserved" in hex
'           (default <temp>/evsaza_rfid_tags.txt).
Imports System.IO

Namespace Global.ReaderB
    Public Class StaticClassReaderB
        Private Shared ReadOnly Puertos As New Dictionary(Of Integer, Stream)
        Private Shared ReadOnly Archivo As String = If(Environment.GetEnvironmentVariable("EVSAZA_RFID_TAGS"), Path.Combine(Path.GetTempPath(), "evsaza_rfid_tags.txt"))

        Public Shared Function AutoOpenComPort(ByRef Port As Integer, ByRef ComAdr As Byte, ByVal Baud As Byte, ByRef FrmHandle As Integer) As Integer
            Try
                Dim s = File.Open(Environment.GetEnvironmentVariable("EVSAZA_RFID_PORT"), FileMode.Open, FileAccess.ReadWrite)
                FrmHandle = Puertos.Keys.DefaultIfEmpty(0).Max() + 1 : Puertos(FrmHandle) = s : Port = 1
                Return 0
            Catch
                Return &H30
            End Try
        End Function

        Public Shared Function SetPowerDbm(ByRef ComAdr As Byte, ByVal PowerDbm As Byte, ByVal FrmHandle As Integer) As Integer
            Return If(Puertos.ContainsKey(FrmHandle), 0, &H30)
        End Function

        Public Shared Function CloseSpecComPort(ByVal FrmHandle As Integer) As Integer
            If Not Puertos.ContainsKey(FrmHandle) Then Return &H30
            Puertos(FrmHandle).Close() : Puertos.Remove(FrmHandle)
            Return 0
        End Function

        Public Shared Function Inventory_G2(ByRef ComAdr As Byte, ByVal QValue As Byte, ByVal Session As Byte, ByVal AdrTID As Byte, ByVal LenTID As Byte, ByVal TIDFlag As Byte, ByVal EPClenandEPC As Byte(), ByRef Totallen As Integer, ByRef CardNum As Integer, ByVal FrmHandle As Integer) As Integer
            If Not Puertos.ContainsKey(FrmHandle) Then Return &H30
            Totallen = 0 : CardNum = 0
            For Each t In Etiquetas()
                Dim Epc = Bytes(t(0))
                EPClenandEPC(Totallen) = CByte(Epc.Length) : Epc.CopyTo(EPClenandEPC, Totallen + 1)
                Totallen += Epc.Length + 1 : CardNum += 1
            Next
            Return 0
        End Function

        ''' <summary>Writes Writedatalen words of Writedata into bank Mem (0 reserved, 1 EPC from word 2, 3 user) at WordPtr.</summary>
        Public Shared Function WriteCard_G2(ByRef ComAdr As Byte, ByVal EPC As Byte(), ByVal Mem As Byte, ByVal WordPtr As Byte, ByVal Writedatalen As Byte, ByVal Writedata As Byte(), ByVal Password As Byte(), ByVal Maskadr As Byte, ByVal MaskLen As Byte, ByVal MaskFlag As Byte, ByRef errorcode As Integer, ByVal EPCLargo As Byte, ByRef WrittenDataNum As Integer, ByVal FrmHandle As Integer) As Integer
            If Not Puertos.ContainsKey(FrmHandle) Then Return &H30
            Dim Tags = Etiquetas()
            Dim Buscado = BitConverter.ToString(EPC.Take(EPCLargo).ToArray()).Replace("-", "")
            Dim Tag = Tags.FirstOrDefault(Function(t) t(0).StartsWith(Buscado, StringComparison.OrdinalIgnoreCase))
            Dim Banco = If(Mem = 1, 0, If(Mem = 3, 2, If(Mem = 0, 3, -1)))
            Dim Palabra = If(Mem = 1, WordPtr - 2, CInt(WordPtr))
            If Tag Is Nothing OrElse Banco < 0 OrElse Palabra < 0 Then errorcode = 1 : Return 1
            Dim Datos = BitConverter.ToString(Writedata.Take(Writedatalen * 2).ToArray()).Replace("-", "")
            Dim Actual = Tag(Banco).PadRight(Palabra * 4, "0"c)
            Tag(Banco) = Actual.Substring(0, Palabra * 4) & Datos & If(Actual.Length > Palabra * 4 + Datos.Length, Actual.Substring(Palabra * 4 + Datos.Length), "")
            File.WriteAllLines(Archivo, Tags.Select(Function(t) String.Join(";", t)))
            WrittenDataNum = Writedatalen : errorcode = 0
            Return 0
        End Function

        Private Shared Function Etiquetas() As List(Of String())
            If Not File.Exists(Archivo) Then Return New List(Of String())
            Return File.ReadAllLines(Archivo).Where(Function(l) l.Trim() <> "").Select(Function(l) (l.Trim() & ";;;").Split(";"c).Take(4).ToArray()).ToList()
        End Function

        Private Shared Function Bytes(ByVal Hex As String) As Byte()
            If Hex.Length Mod 2 = 1 Then Hex = "0" & Hex
            Return Enumerable.Range(0, Hex.Length \ 2).Select(Function(i) Convert.ToByte(Hex.Substring(i * 2, 2), 16)).ToArray()
        End Function
    End Class
End Namespace
