' Calls three remote SOAP operations. Two send a DataSet and return a string, and one takes no
' arguments and returns a DataSet. Each operation has a blocking method built on Invoke and two
' async overloads built on InvokeAsync. The async path binds a completion callback once. That
' callback turns the base class's InvokeCompletedEventArgs into a typed completed event. The name
' string passed to Invoke or InvokeAsync must equal the name of the method carrying the SOAP
' attribute, because the base class looks up that method to build the message.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K8
    
    Partial Public Class P2K8WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The attribute sets the SOAPAction and the request and response namespaces. With Wrapped
        ''' style, the DataSet goes inside one element named after the method.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarImpuestos2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarImpuestos2K8(ByVal Datos As System.Data.DataSet) As String
            ' Invoke blocks until the response arrives and raises a SoapException on a fault. The
            ' returned array holds the return value at index 0.
            Dim results() As Object = Me.Invoke("ProfitSincronizarImpuestos2K8", New Object() {Datos})
            ' If the response carries no string, this returns Nothing.
            Return CType(results(0),String)
        End Function
		
        ''' <summary>
        ''' Passes Nothing as user state, so completion handlers cannot tell these calls apart by
        ''' userState.
        ''' </summary>
        Public Overloads Sub ProfitSincronizarImpuestos2K8Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarImpuestos2K8Async(Datos, Nothing)
        End Sub
		
        Public Overloads Sub ProfitSincronizarImpuestos2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The delegate is created on the first async call and reused by every later call.
            If (Me.ProfitSincronizarImpuestos2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarImpuestos2K8OperationCompleted = AddressOf Me.OnProfitSincronizarImpuestos2K8OperationCompleted
            End If
            ' Returns at once. The result reaches callers only through the completed event.
            Me.InvokeAsync("ProfitSincronizarImpuestos2K8", New Object() {Datos}, Me.ProfitSincronizarImpuestos2K8OperationCompleted, userState)
        End Sub
		
        Private Sub OnProfitSincronizarImpuestos2K8OperationCompleted(ByVal arg As Object)
            ' The event's backing field is Nothing when no handler is attached, so no event args
            ' are built and the result is dropped.
            If (Not (Me.ProfitSincronizarImpuestos2K8CompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes InvokeCompletedEventArgs here, so the cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded unchanged. Handlers must check them before
                ' reading the result.
                RaiseEvent ProfitSincronizarImpuestos2K8Completed(Me, New ProfitSincronizarImpuestos2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
		
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetMonedas2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetMonedas2K8() As System.Data.DataSet
            ' New Object(-1) {} is an empty array, which sends a request with no parameters.
            Dim results() As Object = Me.Invoke("ProfitGetMonedas2K8", New Object(-1) {})
            ' The DataSet is rebuilt from the response XML. It is Nothing if the response holds
            ' none.
            Return CType(results(0),System.Data.DataSet)
        End Function
		
        Public Overloads Sub ProfitGetMonedas2K8Async()
            Me.ProfitGetMonedas2K8Async(Nothing)
        End Sub
		
        Public Overloads Sub ProfitGetMonedas2K8Async(ByVal userState As Object)
            ' Same lazy binding as the tax call, but with its own delegate, so each operation
            ' routes to its own event.
            If (Me.ProfitGetMonedas2K8OperationCompleted Is Nothing) Then
                Me.ProfitGetMonedas2K8OperationCompleted = AddressOf Me.OnProfitGetMonedas2K8OperationCompleted
            End If
            Me.InvokeAsync("ProfitGetMonedas2K8", New Object(-1) {}, Me.ProfitGetMonedas2K8OperationCompleted, userState)
        End Sub
		
        Private Sub OnProfitGetMonedas2K8OperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the fetched DataSet is discarded.
            If (Not (Me.ProfitGetMonedas2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitGetMonedas2K8Completed(Me, New ProfitGetMonedas2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
		
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitSincronizarMonedas2K8", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitSincronizarMonedas2K8(ByVal Datos As System.Data.DataSet) As String
            ' Same pattern as the tax sync call. Only the operation name differs, and it must
            ' match this method's name.
            Dim results() As Object = Me.Invoke("ProfitSincronizarMonedas2K8", New Object() {Datos})
            Return CType(results(0),String)
        End Function
		
        Public Overloads Sub ProfitSincronizarMonedas2K8Async(ByVal Datos As System.Data.DataSet)
            Me.ProfitSincronizarMonedas2K8Async(Datos, Nothing)
        End Sub
		
        Public Overloads Sub ProfitSincronizarMonedas2K8Async(ByVal Datos As System.Data.DataSet, ByVal userState As Object)
            ' The delegate is bound once per proxy instance.
            If (Me.ProfitSincronizarMonedas2K8OperationCompleted Is Nothing) Then
                Me.ProfitSincronizarMonedas2K8OperationCompleted = AddressOf Me.OnProfitSincronizarMonedas2K8OperationCompleted
            End If
            Me.InvokeAsync("ProfitSincronizarMonedas2K8", New Object() {Datos}, Me.ProfitSincronizarMonedas2K8OperationCompleted, userState)
        End Sub
		
        Private Sub OnProfitSincronizarMonedas2K8OperationCompleted(ByVal arg As Object)
            ' Completion is ignored when no handler is subscribed.
            If (Not (Me.ProfitSincronizarMonedas2K8CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProfitSincronizarMonedas2K8Completed(Me, New ProfitSincronizarMonedas2K8CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
		
    End Class
	
End Namespace
