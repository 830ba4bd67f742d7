' Sends text messages through one module-level gateway built from the SMS user and password
' settings, returning "200" on success or else the gateway's reply or the exception text.
Imports InterconectadosLib

Module InterconectadosSMS
    Dim miGateway As New InterconectadosLib.Gateway(ConfigPOS.SMS.UsuarioSMS, ConfigPOS.SMS.PasswordSMS, 60)

    Friend Function EnviarSMS(ByVal Cel As String, ByVal TxT As String) As String
        Try
            Dim respuestaSMS As String = ""
            ' Hyphens, '#' and '&' are removed anywhere in the text, case-sensitively, before
            ' trimming; for example "A-1 #2&" becomes "A1 2".
            TxT = Replace(TxT, "-", "", 1, -1, CompareMethod.Binary)
            TxT = Replace(TxT, "#", "", 1, -1, CompareMethod.Binary)
            TxT = Replace(TxT, "&", "", 1, -1, CompareMethod.Binary)
            If miGateway.SendMessage(Cel, Trim(TxT), respuestaSMS) Then
                ' The integer 200 is converted to the string "200", so success and failure both
                ' come back as text.
                Return 200
            Else
                Return respuestaSMS.ToString
            End If
        Catch ex As Exception
            Return ex.ToString
        End Try
    End Function

    Friend Function RTSMS() As String
        Dim datos As String = miGateway.GetCredits()
        Return ""
    End Function
    Friend Function RTSMS1() As String
        Dim datos As String = miGateway.GetStatus()
        If CBool(datos) = True Then
        Else
        End If
        Return ""
    End Function
End Module
