Public Interface ISerialPortManager
    Property ActiveReceiveControl As System.Windows.Forms.Control ' Activar/desactivar el control activo que recibe los datos
    Property ActiveProcessFunction As ProcessMessageDelegate ' Definir la función de procesamiento activa
    Sub SetPortName(ByVal portName As String) ' Permitir que cada aplicación configure su puerto
    Sub OpenPort() ' Abrir el puerto
    Sub ClosePort() ' Cerrar el puerto
    Sub WriteData(ByVal data As String) ' Enviar datos al puerto
    Sub ReadExistingData()
End Interface

''' <summary>
''' Any Sub that takes one String matches this delegate and can be assigned to
''' ActiveProcessFunction to handle each message.
''' </summary>
Public Delegate Sub ProcessMessageDelegate(ByVal message As String) ' Delegado para procesamiento de mensajes
