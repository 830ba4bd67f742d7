' Drives a UHF RFID reader through the ReaderB driver to write a numeric code into a tag and read
' tag data back. Each operation other than AbrirConexion and CerrarConexion opens its own
' connection through AbrirConexion, using automatic port search and broadcast address &HFF. It
' makes its driver call and closes the port before returning, so no connection state is kept
' between calls.
Imports ReaderB
Namespace UHFReader18.Reader
Public Class RFID_UHFREADER18
    ''' <summary>
    ''' Returns -1 when no port could be opened. It returns 0 only when both the open and the 20 dBm
    ''' power setting succeed, and 1 when the port opened but setting the power failed. The port,
    ''' address and handle found by the driver come back through the ByRef arguments.
    ''' </summary>
    Public Function AbrirConexion(ByRef frmHandle As Integer, ByRef port As Integer, ByRef comAddr As Byte) As Integer
        Dim result As Integer = StaticClassReaderB.AutoOpenComPort(port, comAddr, 0, frmHandle)
        Dim bDry As Byte = 20
        Dim resulta As Integer = StaticClassReaderB.SetPowerDbm(comAddr, bDry, frmHandle)

        If result <> 0 Then
            Return -1
        Else
            ' Power is set even when opening fails, but only the open result decides between -1
            ' and the other codes.
            If result = 0 And resulta = 0 Then
                Return result
            End If
            Return 1
        End If
    End Function
    Public Function CerrarConexion(ByRef frmHandle As Object) As Integer
        Dim CloseResult As Integer = StaticClassReaderB.CloseSpecComPort(frmHandle)
        Return CloseResult
    End Function
    Public Function writeCodBarra(ByVal codBarra As String, ByVal EPCOnWrite As Byte()) As Integer
        Dim frmHandle As Integer = 0
        Dim port As Integer = 0
        Dim comAddr As Byte = &HFF
        Dim result As Integer = AbrirConexion(frmHandle, port, comAddr)
        Dim strTemp As String = ""
        ' A result of 1 still continues to the write, because only -1 stops here.
        If result = -1 Then
            Return -1
        Else
            Dim aleatorio As New Random()
            ' Appends eleven random decimal digits, one per iteration from 0 to 10.
            For index = 0 To 10
                strTemp = strTemp.ToString + "" + aleatorio.Next(0, 10).ToString
            Next

            codBarra = codBarra + strTemp.ToString

            Dim Data As Byte() = New Byte(11) {}
            ' Reads 24 characters as 12 two-digit decimal pairs, so codBarra must hold at least 13
            ' digits or Substring throws. For example, "4712" produces the bytes 47 and 12.
            For i As Integer = 0 To 22 Step 2
                Data(i / 2) = CInt(codBarra.Substring(i, 2))
            Next i
            Dim acusPass As Byte() = New Byte(7) {}
            Dim ErrorCode As Integer = 0
            Dim CardNum As Integer = 0
            ' Writes the 12 bytes built above to the tag identified by EPCOnWrite, then closes the
            ' port on both outcomes.
            Dim iResultFinal = StaticClassReaderB.WriteCard_G2(comAddr, EPCOnWrite, &H1, 2, 6, Data, acusPass, 0, 0, 0, ErrorCode, 12, CardNum, frmHandle)
            If iResultFinal = 0 Then
                CerrarConexion(frmHandle)
                Return iResultFinal
            Else
                CerrarConexion(frmHandle)
                Return 1
            End If
        End If
    End Function
    ''' <summary>
    ''' CardNum is filled by the driver, or set to -1 when the connection fails.
    ''' </summary>
    Public Function RFIDGetEPC(ByRef CardNum As Integer) As Byte()
        'Integer data to pass 
        Dim frmHandle As Integer = 0
        Dim port As Integer = 0
        Dim comAddr As Byte = &HFF
        Dim result As Integer = AbrirConexion(frmHandle, port, comAddr)
        Dim pOuputEPC As Byte() = New Byte(2000) {}
        If result = 0 Then
            Dim outTime As Integer = 0
            Do
                Dim totleN As Integer = 0
                If result = 0 Then
                    totleN = 0
                    Dim resultInventario As Integer = StaticClassReaderB.Inventory_G2(comAddr, Convert.ToByte(&H4), Convert.ToByte(0), Convert.ToByte(&H2), Convert.ToByte(4), Convert.ToByte(0), pOuputEPC, totleN, CardNum, frmHandle)
                    ' A return code of &H4 retries the inventory immediately, with no delay or
                    ' retry limit. Any other code ends the loop and returns the buffer.
                    If resultInventario = &H4 Then
                        Continue Do
                    End If
                    CerrarConexion(frmHandle)
                    Return pOuputEPC
                Else
                    CerrarConexion(frmHandle)
                    CardNum = -1
                    Return pOuputEPC
                End If
            Loop While (True)
        Else
            ' The port is closed only when it actually opened, that is for result 1.
            If result = 1 Then
                CerrarConexion(frmHandle)
            End If
            CardNum = -1
            Return pOuputEPC
        End If
        Return pOuputEPC
    End Function
    Public Function RFIDGetCodBarraPARSED() As String
        'Integer data to pass 
        Dim frmHandle As Integer = 0
        Dim port As Integer = 0
        Dim comAddr As Byte = &HFF
        Dim result As Integer = AbrirConexion(frmHandle, port, comAddr)
        If result = 0 Then
            Dim totleN As Integer = 0
            Dim pOuputEPC As Byte() = New Byte(2000) {}
            Dim CardNum As Integer = 0
            result = StaticClassReaderB.Inventory_G2(comAddr, Convert.ToByte(&H4), Convert.ToByte(0), Convert.ToByte(4), Convert.ToByte(4), Convert.ToByte(0), pOuputEPC, totleN, CardNum, frmHandle)
            ' Success is judged by the tag count alone, and the inventory return code is ignored.
            If CardNum <= 0 Then
                CerrarConexion(frmHandle)
                Return ""
            Else
                Dim strRespuestaHex As String = BitConverter.ToString(pOuputEPC).Replace("-", "")
                Dim strRespuesta As String = ""

                Globales.ErrorLog(String.Format("Etiqueteas Leidas:{0}{1}", CardNum, vbCrLf))
                Globales.ErrorLog(String.Format("Respuesta leida:{0}{1}", strRespuestaHex, vbCrLf))


                ' Walks 28 hex characters (14 bytes) per tag. Each byte is rendered in decimal and
                ' forced to two digits: 0x05 becomes "05", and 0x7B (123) is cut to "12".
                For i = 0 To (CardNum * 28) - 2 Step 2
                    Dim dato As String = Convert.ToInt32(strRespuestaHex.Substring(i, 2), 16).ToString
                    If dato.Length = 2 Then
                        strRespuesta += dato
                    ElseIf (dato.Length < 2) Then
                        dato = "0" + dato
                        strRespuesta += dato
                    ElseIf (dato.Length > 2) Then
                        dato = dato.Substring(0, 2)
                        strRespuesta += dato
                    End If
                Next

                Globales.ErrorLog(String.Format("Cadena Decodificada:{0}{1}", strRespuesta, vbCrLf))
                CerrarConexion(frmHandle)
                Return strRespuesta
            End If
        Else
            ' Returns "error" for both open failure codes, -1 and 1.
            CerrarConexion(frmHandle)
            Return "error"
        End If
        Return ""
    End Function
End Class
End Namespace
