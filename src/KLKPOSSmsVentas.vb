Public Class KLKPOSSmsVentas

    '1.Descuento,Precio mayor a utilidad parametrizada
    '-----------------------------------------------------------
    '------------------ M E N S A J E R I A --------------------
    '-----------------------------------------------------------

    '0-Notificacion de error en el envio del correo, 1-Alerta por descuento
    Friend Function EnviarSMS(ByVal CasoSMS As Integer, ByVal Mensaje As String, Optional ByVal NumTelfCliente As String = "") As Boolean
        Dim BolRetorno As Boolean
        Dim DsDestinatarios As New DataSet
        Try
            ' A single "Num" column lets numbers from the query and the parameter number go
            ' through the same send loop.
            Dim DtNumerosDestino As New DataSet                                                         ' Se crea un DataSet para almacenar los numeros a los que se va a a enviar el SMS
            DtNumerosDestino.Reset()
            DtNumerosDestino.Tables.Add("Numeros")                                                      ' Creacion de la tabla numeros en el dataSet
            DtNumerosDestino.Tables(0).Columns.Add("Num", GetType(String))                              ' Agrega una nueva columna tipo String llamada Num

            'Consulta los numeros registrados para el envio de SMS x notificacion parametrizada en Correos/SMS
            Dim RespuestaEnvio As String = ""
            Dim NumeroTelf As String = ""
            ' Case 0 leaves DsDestinatarios as the empty DataSet with no tables, so the
            ' parameter number is always used for it; any other value besides 1 has no
            ' recipients.
            Select Case CasoSMS
                Case 0
                Case 1
                    DsDestinatarios = Globales.Ws.GetNumerosNotificacionSMS("ClaveDescuentoMayorParametrizado")  ' Se obtienen los numeros que estan configurados para llegar la alerta segun esa Notificacion [ClaveDescuentoMayorParametrizado]  
                Case Else
            End Select

            'Se llena la tabla de Numeros que se va a enviar a alertar
            If DsDestinatarios IsNot Nothing AndAlso DsDestinatarios.Tables.Count > 0 AndAlso DsDestinatarios.Tables(0).Rows.Count > 0 Then
                For i As Int32 = 0 To DsDestinatarios.Tables(0).Rows.Count - 1      'Recore el Dataset de resultado [Consulta web metodo GetNumerosNotificacionSMS] recorriendo las filas
                    DtNumerosDestino.Tables("Numeros").Rows.Add(New Object() {DsDestinatarios.Tables(0).Rows(i).Item("Telefono")})
                Next
            Else                                                                    ' Si la consulta no obtiene numeros. 
                ' Only case 0 falls back to the parameter number; case 1 with no configured
                ' numbers sends nothing and still returns True.
                If CasoSMS = 0 Then DtNumerosDestino.Tables("Numeros").Rows.Add(New Object() {NumTelfCliente})      ' Se Adiciona en la tabla el numero dado como parametro.               
            End If

            For Each Filas As DataRow In DtNumerosDestino.Tables("Numeros").Rows        ' Recorre las filas en el la tabla "Numeros" del DataSet
                ' Each number has its own Try so a failed send or lookup skips that recipient
                ' and the rest still get the alert.
                Try
                    ' Blank or whitespace numbers are skipped without a send.
                    If Not String.IsNullOrWhiteSpace(Filas("Num").ToString.Trim) Then   'Si en la posicion (fila->columna[Num]) hay algo...
                        NumeroTelf = Globales.Str2Num(Filas("Num").ToString.Trim)       ' Se obtiene el valor directamente de la posicion (fila->columna[Num])
                        RespuestaEnvio = ""
                        Select Case CasoSMS
                            Case 0 ' Notificacion de error en el envio del correo
                                RespuestaEnvio = InterconectadosSMS.EnviarSMS(NumeroTelf, Mensaje)
                            Case 1 ' Alerta por descuento
                                RespuestaEnvio = InterconectadosSMS.EnviarSMS(NumeroTelf, Mensaje)
                            Case Else
                        End Select
                        ' http://docs.interconectados.com/#errores-sms
                        Select Case RespuestaEnvio
                            ' "200" and any code not listed below produce no email.
                            Case "200"
                            ' Error de autenticación en las credenciales de acceso del usuario API. Validar los datos de la consulta:
                            Case "401"
                                ' NotificacionError is an Async Sub, so it is not awaited; the
                                ' loop continues while the email is sent, and email failures
                                ' never reach this method.
                                NotificacionError("Información del sistema: Autenticación Inválida")
                                ' Error de saldo insuficiente para el envío del mensaje
                            Case "402"
                                NotificacionError("Información del sistema: Créditos Insuficientes")
                                ' Error de cuenta inactiva, Contactar empresa para activar cuenta:
                            Case "403"
                                NotificacionError("Información del sistema: Cuenta Inactiva")
                                ' Error de cuenta de prueba. Contactar empresa para activar cuenta:
                            Case "501"
                                NotificacionError("Información del sistema: Tipo de Cuenta Inválida")
                                ' Error en general de la plataforma. Contactar empresa para plataforma
                            Case "502"
                                NotificacionError("Información del sistema: Error en la plataforma de envio de SMS")
                            Case Else

                        End Select

                    End If
                Catch : End Try
            Next
            Try
                ' The splash is closed whether or not sends succeeded; a failure closing it is
                ' ignored so the result stays True.
                Globales.CerrarSplashRobusto()
            Catch : End Try
            ' True means the loop finished, not that any provider accepted an SMS.
            BolRetorno = True
        Catch ex As Exception
            ' Only failures outside the per-number Try reach here.
            MsgBox(ex.Message)
            Call NotificacionError(String.Format("Error conectando a la sucursal {0} {1} {2}", Globales.ConfigPOS.Sucursal.NombreSucursal, Globales.ConfigEmpresa.Compañia, ex.Message))
            BolRetorno = False
        End Try
        Return BolRetorno
    End Function

    ''' <summary>
    ''' Called without awaiting, so every exception must be caught inside; an escaped one could
    ''' not be handled by the caller.
    ''' </summary>
    Public Async Sub NotificacionError(ByVal Mensaje As String)
        Try
            Dim Cc = New List(Of String)   'para que pueden recibir una copia
            Cc.Add("soporte.pos@example.com")
            Dim CcAut = New List(Of String)            'para que pueden recibir una copia con archivos adjuntados
            Dim Apro As String = Await Globales.EnviarCorreo(Cc, CcAut, Mensaje, String.Format("Error enviando SMS {0} Cliente: {1}", Globales.ConfigPOS.Sucursal.NombreSucursal, Globales.ConfigEmpresa.Compañia), Globales.ConfigEmpresa.Compañia)
        Catch ex As Exception
        End Try

    End Sub

End Class
