' Stand-in for the Interconectados SMS gateway library (InterconectadosLib.Gateway). No message
' leaves the machine: each one the gateway is asked to send is appended to the SMS file.
' Settings: EVSAZA_SMS_FILE = SMS file (default <temp>/evsaza_sms.txt).
Imports System.IO

Namespace Global.InterconectadosLib
    Public Class Gateway
        Private ReadOnly Usuario As String
        Private Shared ReadOnly Archivo As String = If(Environment.GetEnvironmentVariable("EVSAZA_SMS_FILE"), Path.Combine(Path.GetTempPath(), "evsaza_sms.txt"))

        Public Sub New(ByVal Usuario As String, ByVal Clave As String, ByVal Timeout As Integer)
            Me.Usuario = Usuario
        End Sub

        ''' <summary>Appends "date TAB user TAB number TAB text"; False with the reason when it can't.</summary>
        Public Function SendMessage(ByVal Numero As String, ByVal Texto As String, ByRef Respuesta As String) As Boolean
            Try
                File.AppendAllText(Archivo, String.Join(vbTab, Now.ToString("yyyy-MM-dd HH:mm:ss"), Usuario, Numero, Texto.Replace(vbCr, " ").Replace(vbLf, " ")) & vbLf)
                Respuesta = "OK"
                Return True
            Catch ex As Exception
                Respuesta = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>Number of messages the SMS file holds.</summary>
        Public Function GetCredits() As String
            Return CStr(If(File.Exists(Archivo), File.ReadAllLines(Archivo).Length, 0))
        End Function

        ''' <summary>"True" when the SMS file's folder exists.</summary>
        Public Function GetStatus() As String
            Return CStr(Directory.Exists(Path.GetDirectoryName(Path.GetFullPath(Archivo))))
        End Function
    End Class
End Namespace
