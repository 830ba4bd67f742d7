' Exposes remote SOAP operations for quotations and cash-box funds as client calls, each in three
' forms: a blocking method, a pair of Async overloads, and a private completion handler. The
' blocking method passes its arguments to the base class Invoke and casts the first returned
' element. The Async overloads register a completion delegate once and hand the same arguments to
' InvokeAsync. When the reply arrives, the handler wraps the outcome in an event-args object and
' raises the matching Completed event. Every call carries the SOAP header named by
' SoapHeaderAttribute, so that header member must be filled before any operation is used.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio

    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Runs when an asynchronous GetCotizacionesHDR call finishes; the base class passes the
        ''' outcome boxed as Object, so it must be cast back before use.
        ''' </summary>
        Private Sub OnGetCotizacionesHDROperationCompleted(ByVal arg As Object)
            ' The compiler-generated backing field of the event is Nothing while no handler is
            ' attached; in that case the reply, including any error, is dropped without notice.
            If (Not (Me.GetCotizacionesHDRCompletedEvent) Is Nothing) Then
                ' The cast is safe only because the base class always supplies
                ' InvokeCompletedEventArgs to callbacks registered through InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies Results, Error, Cancelled and UserState into the typed args so
                ' subscribers can read the reply and tell concurrent calls apart by the userState
                ' they supplied.
                RaiseEvent GetCotizacionesHDRCompleted(Me, New GetCotizacionesHDRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCotizacionEnEspera", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetCotizacionEnEspera(ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Invoke finds this method's SOAP metadata by the exact name string, serializes the
            ' array as the request body and blocks until the reply returns; a SOAP fault is thrown
            ' as an exception here rather than returned.
            Dim results() As Object = Me.Invoke("GetCotizacionEnEspera", New Object() {CodCaja, CodApertura})
            ' The reply is unpacked into an Object array whose first element holds the return
            ' value; if the service sends no DataSet, CType of Nothing gives Nothing, so callers
            ' should check before reading tables.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetCotizacionEnEsperaAsync(ByVal CodCaja As String, ByVal CodApertura As String)
            ' Passing Nothing as userState means the completion event cannot be matched to this
            ' particular call, which matters only when several calls of the same operation are
            ' outstanding.
            Me.GetCotizacionEnEsperaAsync(CodCaja, CodApertura, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetCotizacionEnEsperaAsync(ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' The delegate is created on first use and then reused for every later call, so all
            ' GetCotizacionEnEspera completions on this proxy go through the same handler.
            If (Me.GetCotizacionEnEsperaOperationCompleted Is Nothing) Then
                ' Binding to the private handler is what converts the raw callback into the public
                ' GetCotizacionEnEsperaCompleted event.
                Me.GetCotizacionEnEsperaOperationCompleted = AddressOf Me.OnGetCotizacionEnEsperaOperationCompleted
            End If
            ' Returns at once; the request runs in the background and the handler is later posted
            ' through the synchronization context captured here, which on a UI thread brings the
            ' event back to that thread.
            Me.InvokeAsync("GetCotizacionEnEspera", New Object() {CodCaja, CodApertura}, Me.GetCotizacionEnEsperaOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Mirrors the other completion handlers: it does nothing unless someone subscribed before
        ''' the reply arrived.
        ''' </summary>
        Private Sub OnGetCotizacionEnEsperaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCotizacionEnEsperaCompletedEvent) Is Nothing) Then
                ' Results is the same Object array the blocking form reads, so the typed args
                ' expose its first element as the DataSet.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCotizacionEnEsperaCompleted(Me, New GetCotizacionEnEsperaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCotizacionLINEEnEsperaNew", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetCotizacionLINEEnEsperaNew(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Arguments are matched to the method's parameters by position, so the array order
            ' NDocumento, CodCaja, CodApertura must follow the signature; swapping two strings
            ' still compiles but sends the wrong values.
            Dim results() As Object = Me.Invoke("GetCotizacionLINEEnEsperaNew", New Object() {NDocumento, CodCaja, CodApertura})
            ' Element zero is the whole response DataSet; a Nothing reply passes through as
            ' Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetCotizacionLINEEnEsperaNewAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Convenience overload that adds a Nothing userState and defers to the full overload.
            Me.GetCotizacionLINEEnEsperaNewAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetCotizacionLINEEnEsperaNewAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Only the first asynchronous call allocates the callback; later calls find the field
            ' set and skip this branch.
            If (Me.GetCotizacionLINEEnEsperaNewOperationCompleted Is Nothing) Then
                Me.GetCotizacionLINEEnEsperaNewOperationCompleted = AddressOf Me.OnGetCotizacionLINEEnEsperaNewOperationCompleted
            End If
            ' The array must list the same three values in the same order as the blocking call,
            ' because both paths share the method metadata looked up by this name.
            Me.InvokeAsync("GetCotizacionLINEEnEsperaNew", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetCotizacionLINEEnEsperaNewOperationCompleted, userState)
        End Sub

        Private Sub OnGetCotizacionLINEEnEsperaNewOperationCompleted(ByVal arg As Object)
            ' Without a subscriber any error reported by the service for this call is lost.
            If (Not (Me.GetCotizacionLINEEnEsperaNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers should check Error and Cancelled before reading the result, since a
                ' failed call still raises this event.
                RaiseEvent GetCotizacionLINEEnEsperaNewCompleted(Me, New GetCotizacionLINEEnEsperaNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTablasCotizacionByCodigoEsperaNew", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
       Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetTablasCotizacionByCodigoEsperaNew(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' With wrapped literal style each parameter name becomes the XML element name inside
            ' the request, so renaming NDocumento, CodCaja or CodApertura in the signature changes
            ' what the service receives.
            Dim results() As Object = Me.Invoke("GetTablasCotizacionByCodigoEsperaNew", New Object() {NDocumento, CodCaja, CodApertura})
            ' Casts the first reply element to DataSet; any other type there would raise an
            ' InvalidCastException in the caller.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetTablasCotizacionByCodigoEsperaNewAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Forwards with Nothing so the four-argument overload holds the only InvokeAsync call
            ' for this operation.
            Me.GetTablasCotizacionByCodigoEsperaNewAsync(NDocumento, CodCaja, CodApertura, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetTablasCotizacionByCodigoEsperaNewAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' The lazy check makes repeated calls cheap; it also means the handler cannot be
            ' swapped per call.
            If (Me.GetTablasCotizacionByCodigoEsperaNewOperationCompleted Is Nothing) Then
                Me.GetTablasCotizacionByCodigoEsperaNewOperationCompleted = AddressOf Me.OnGetTablasCotizacionByCodigoEsperaNewOperationCompleted
            End If
            ' Name string, argument order and callback must stay in step with the blocking method
            ' above.
            Me.InvokeAsync("GetTablasCotizacionByCodigoEsperaNew", New Object() {NDocumento, CodCaja, CodApertura}, Me.GetTablasCotizacionByCodigoEsperaNewOperationCompleted, userState)
        End Sub

        Private Sub OnGetTablasCotizacionByCodigoEsperaNewOperationCompleted(ByVal arg As Object)
            ' The field tested here is the backing store of
            ' GetTablasCotizacionByCodigoEsperaNewCompleted, which VB names by adding Event to the
            ' event name.
            If (Not (Me.GetTablasCotizacionByCodigoEsperaNewCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the four fields the base class supplies; no other
                ' state of the proxy is read.
                RaiseEvent GetTablasCotizacionByCodigoEsperaNewCompleted(Me, New GetTablasCotizacionByCodigoEsperaNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCotizacionEnEspera", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function UpdateCotizacionEnEspera(ByVal NDocumento As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String) As String
            ' Four strings are sent in signature order NDocumento, CodCaja, Rif, CodApertura; the
            ' service reply is a single string rather than a DataSet.
            Dim results() As Object = Me.Invoke("UpdateCotizacionEnEspera", New Object() {NDocumento, CodCaja, Rif, CodApertura})
            ' The returned text is handed back unchanged; interpreting it as success or failure is
            ' left to the caller.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub UpdateCotizacionEnEsperaAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String)
            ' Adds a Nothing userState so callers without concurrent calls can ignore it.
            Me.UpdateCotizacionEnEsperaAsync(NDocumento, CodCaja, Rif, CodApertura, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub UpdateCotizacionEnEsperaAsync(ByVal NDocumento As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Registers the completion delegate on first asynchronous use only.
            If (Me.UpdateCotizacionEnEsperaOperationCompleted Is Nothing) Then
                Me.UpdateCotizacionEnEsperaOperationCompleted = AddressOf Me.OnUpdateCotizacionEnEsperaOperationCompleted
            End If
            ' The same four values, in the same order as the blocking call, are boxed into the
            ' request array.
            Me.InvokeAsync("UpdateCotizacionEnEspera", New Object() {NDocumento, CodCaja, Rif, CodApertura}, Me.UpdateCotizacionEnEsperaOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateCotizacionEnEsperaOperationCompleted(ByVal arg As Object)
            ' No subscriber means the returned string is discarded.
            If (Not (Me.UpdateCotizacionEnEsperaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the string reply through the typed args created here.
                RaiseEvent UpdateCotizacionEnEsperaCompleted(Me, New UpdateCotizacionEnEsperaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCotizacionProcesada", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function UpdateCotizacionProcesada(ByVal NCotizacion As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String) As String
            ' Unlike UpdateCotizacionEnEspera, the first argument is NCotizacion; it still travels
            ' first in the array, followed by CodCaja, Rif and CodApertura.
            Dim results() As Object = Me.Invoke("UpdateCotizacionProcesada", New Object() {NCotizacion, CodCaja, Rif, CodApertura})
            ' The first reply element is cast to String; a Nothing reply stays Nothing.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub UpdateCotizacionProcesadaAsync(ByVal NCotizacion As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String)
            ' Forwards to the five-argument overload with no userState.
            Me.UpdateCotizacionProcesadaAsync(NCotizacion, CodCaja, Rif, CodApertura, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub UpdateCotizacionProcesadaAsync(ByVal NCotizacion As String, ByVal CodCaja As String, ByVal Rif As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Shared delegate field for every UpdateCotizacionProcesada async call on this proxy
            ' instance.
            If (Me.UpdateCotizacionProcesadaOperationCompleted Is Nothing) Then
                Me.UpdateCotizacionProcesadaOperationCompleted = AddressOf Me.OnUpdateCotizacionProcesadaOperationCompleted
            End If
            ' Starts the call and returns immediately; the outcome arrives only through
            ' UpdateCotizacionProcesadaCompleted.
            Me.InvokeAsync("UpdateCotizacionProcesada", New Object() {NCotizacion, CodCaja, Rif, CodApertura}, Me.UpdateCotizacionProcesadaOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateCotizacionProcesadaOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached.
            If (Not (Me.UpdateCotizacionProcesadaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Exceptions from the service reach subscribers as the Error value, not as a
                ' throw.
                RaiseEvent UpdateCotizacionProcesadaCompleted(Me, New UpdateCotizacionProcesadaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNextCorrelativoCotizacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetNextCorrelativoCotizacion(ByVal CodCaja As String) As String
            ' A one-element array is enough because the operation takes only CodCaja; the returned
            ' string is whatever value the service produces for that box.
            Dim results() As Object = Me.Invoke("GetNextCorrelativoCotizacion", New Object() {CodCaja})
            ' Element zero of the reply is the string result; no parsing is done here.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub GetNextCorrelativoCotizacionAsync(ByVal CodCaja As String)
            ' Convenience overload with a Nothing userState.
            Me.GetNextCorrelativoCotizacionAsync(CodCaja, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetNextCorrelativoCotizacionAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' First use creates the callback; the field keeps it for later calls.
            If (Me.GetNextCorrelativoCotizacionOperationCompleted Is Nothing) Then
                Me.GetNextCorrelativoCotizacionOperationCompleted = AddressOf Me.OnGetNextCorrelativoCotizacionOperationCompleted
            End If
            ' The single CodCaja value is wrapped in an array, as InvokeAsync always expects an
            ' Object array.
            Me.InvokeAsync("GetNextCorrelativoCotizacion", New Object() {CodCaja}, Me.GetNextCorrelativoCotizacionOperationCompleted, userState)
        End Sub

        Private Sub OnGetNextCorrelativoCotizacionOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the string produced by the service is lost.
            If (Not (Me.GetNextCorrelativoCotizacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the string result along with the error and cancel flags.
                RaiseEvent GetNextCorrelativoCotizacionCompleted(Me, New GetNextCorrelativoCotizacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCotizacionLineYHdrNumfactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetCotizacionLineYHdrNumfactura(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String) As System.Data.DataSet
            ' Three strings are sent in order NumDoc, CodCaja, CodApertura and the reply is a
            ' DataSet.
            Dim results() As Object = Me.Invoke("GetCotizacionLineYHdrNumfactura", New Object() {NumDoc, CodCaja, CodApertura})
            ' Returns Nothing if the service answered with no DataSet.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetCotizacionLineYHdrNumfacturaAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String)
            ' Forwards with a Nothing userState.
            Me.GetCotizacionLineYHdrNumfacturaAsync(NumDoc, CodCaja, CodApertura, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetCotizacionLineYHdrNumfacturaAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal userState As Object)
            ' Creates the completion delegate only once per proxy instance.
            If (Me.GetCotizacionLineYHdrNumfacturaOperationCompleted Is Nothing) Then
                Me.GetCotizacionLineYHdrNumfacturaOperationCompleted = AddressOf Me.OnGetCotizacionLineYHdrNumfacturaOperationCompleted
            End If
            ' Array order matches the blocking form so both paths send the same request.
            Me.InvokeAsync("GetCotizacionLineYHdrNumfactura", New Object() {NumDoc, CodCaja, CodApertura}, Me.GetCotizacionLineYHdrNumfacturaOperationCompleted, userState)
        End Sub

        Private Sub OnGetCotizacionLineYHdrNumfacturaOperationCompleted(ByVal arg As Object)
            ' The handler acts only when GetCotizacionLineYHdrNumfacturaCompleted has subscribers.
            If (Not (Me.GetCotizacionLineYHdrNumfacturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the DataSet reply and status fields on to subscribers.
                RaiseEvent GetCotizacionLineYHdrNumfacturaCompleted(Me, New GetCotizacionLineYHdrNumfacturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateCotizacion", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function CreateUpdateCotizacion(ByVal DatosCotizacion As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal NuevoDocumento As Boolean, ByVal NumDocAnt As String, ByVal CodCajaAnt As String, ByVal CodAperturaAnt As String) As String
            ' Six mixed values go out in signature order: the DataSet is serialized as XML and the
            ' two Booleans are boxed; for example, False and True travel as the second and third
            ' elements, so their order must not be changed.
            Dim results() As Object = Me.Invoke("CreateUpdateCotizacion", New Object() {DatosCotizacion, ContabilizarFecha, NuevoDocumento, NumDocAnt, CodCajaAnt, CodAperturaAnt})
            ' The reply is a single string; its meaning is defined by the service.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub CreateUpdateCotizacionAsync(ByVal DatosCotizacion As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal NuevoDocumento As Boolean, ByVal NumDocAnt As String, ByVal CodCajaAnt As String, ByVal CodAperturaAnt As String)
            ' Adds Nothing as userState and passes the other six arguments through unchanged.
            Me.CreateUpdateCotizacionAsync(DatosCotizacion, ContabilizarFecha, NuevoDocumento, NumDocAnt, CodCajaAnt, CodAperturaAnt, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub CreateUpdateCotizacionAsync(ByVal DatosCotizacion As System.Data.DataSet, ByVal ContabilizarFecha As Boolean, ByVal NuevoDocumento As Boolean, ByVal NumDocAnt As String, ByVal CodCajaAnt As String, ByVal CodAperturaAnt As String, ByVal userState As Object)
            ' The delegate is created lazily and reused by later CreateUpdateCotizacion calls.
            If (Me.CreateUpdateCotizacionOperationCompleted Is Nothing) Then
                Me.CreateUpdateCotizacionOperationCompleted = AddressOf Me.OnCreateUpdateCotizacionOperationCompleted
            End If
            ' The DataSet is read when the request is serialized, so changing it before the call
            ' is sent can alter what is transmitted.
            Me.InvokeAsync("CreateUpdateCotizacion", New Object() {DatosCotizacion, ContabilizarFecha, NuevoDocumento, NumDocAnt, CodCajaAnt, CodAperturaAnt}, Me.CreateUpdateCotizacionOperationCompleted, userState)
        End Sub

        Private Sub OnCreateUpdateCotizacionOperationCompleted(ByVal arg As Object)
            ' No subscriber means the service's string reply and any error are dropped.
            If (Not (Me.CreateUpdateCotizacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed args expose the string result and the completion status to subscribers.
                RaiseEvent CreateUpdateCotizacionCompleted(Me, New CreateUpdateCotizacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateCotizacionEnviadaCorreo", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function UpdateCotizacionEnviadaCorreo(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Status As Boolean) As String
            ' Status is a Boolean boxed into the fourth slot; NumDoc, CodCaja and CodApertura
            ' precede it as strings.
            Dim results() As Object = Me.Invoke("UpdateCotizacionEnviadaCorreo", New Object() {NumDoc, CodCaja, CodApertura, Status})
            ' The string reply is returned as received.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub UpdateCotizacionEnviadaCorreoAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Status As Boolean)
            ' Forwards with a Nothing userState.
            Me.UpdateCotizacionEnviadaCorreoAsync(NumDoc, CodCaja, CodApertura, Status, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub UpdateCotizacionEnviadaCorreoAsync(ByVal NumDoc As String, ByVal CodCaja As String, ByVal CodApertura As String, ByVal Status As Boolean, ByVal userState As Object)
            ' Registers the private handler on the first asynchronous call only.
            If (Me.UpdateCotizacionEnviadaCorreoOperationCompleted Is Nothing) Then
                Me.UpdateCotizacionEnviadaCorreoOperationCompleted = AddressOf Me.OnUpdateCotizacionEnviadaCorreoOperationCompleted
            End If
            ' Same four values and order as the blocking form.
            Me.InvokeAsync("UpdateCotizacionEnviadaCorreo", New Object() {NumDoc, CodCaja, CodApertura, Status}, Me.UpdateCotizacionEnviadaCorreoOperationCompleted, userState)
        End Sub

        Private Sub OnUpdateCotizacionEnviadaCorreoOperationCompleted(ByVal arg As Object)
            ' Nothing is raised when no handler is attached.
            If (Not (Me.UpdateCotizacionEnviadaCorreoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome for UpdateCotizacionEnviadaCorreoCompleted subscribers.
                RaiseEvent UpdateCotizacionEnviadaCorreoCompleted(Me, New UpdateCotizacionEnviadaCorreoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetFondoDeCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
       Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetFondoDeCaja(ByVal CodCaja As String, ByVal CodApertuara As String, ByVal CodVendedorPOS As String) As System.Data.DataSet
            ' The second parameter's name, CodApertuara as written, becomes its XML element name
            ' in the wrapped request, so renaming it changes what the service receives; the three
            ' strings go in the order shown.
            Dim results() As Object = Me.Invoke("GetFondoDeCaja", New Object() {CodCaja, CodApertuara, CodVendedorPOS})
            ' Returns the DataSet reply, or Nothing when none was sent.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetFondoDeCajaAsync(ByVal CodCaja As String, ByVal CodApertuara As String, ByVal CodVendedorPOS As String)
            ' Convenience overload that supplies a Nothing userState.
            Me.GetFondoDeCajaAsync(CodCaja, CodApertuara, CodVendedorPOS, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetFondoDeCajaAsync(ByVal CodCaja As String, ByVal CodApertuara As String, ByVal CodVendedorPOS As String, ByVal userState As Object)
            ' One delegate per proxy instance serves all GetFondoDeCaja async calls.
            If (Me.GetFondoDeCajaOperationCompleted Is Nothing) Then
                Me.GetFondoDeCajaOperationCompleted = AddressOf Me.OnGetFondoDeCajaOperationCompleted
            End If
            ' Starts the request without blocking; the result comes only through
            ' GetFondoDeCajaCompleted.
            Me.InvokeAsync("GetFondoDeCaja", New Object() {CodCaja, CodApertuara, CodVendedorPOS}, Me.GetFondoDeCajaOperationCompleted, userState)
        End Sub

        Private Sub OnGetFondoDeCajaOperationCompleted(ByVal arg As Object)
            ' The handler does nothing unless a subscriber exists.
            If (Not (Me.GetFondoDeCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the DataSet reply and status on to subscribers.
                RaiseEvent GetFondoDeCajaCompleted(Me, New GetFondoDeCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetNextNumberFDC", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetNextNumberFDC(ByVal CodCaja As String) As String
            ' Sends only CodCaja and receives a string; the blocking form throws on a SOAP fault.
            Dim results() As Object = Me.Invoke("GetNextNumberFDC", New Object() {CodCaja})
            ' Returns the first reply element as a String without parsing.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub GetNextNumberFDCAsync(ByVal CodCaja As String)
            ' Forwards with a Nothing userState.
            Me.GetNextNumberFDCAsync(CodCaja, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetNextNumberFDCAsync(ByVal CodCaja As String, ByVal userState As Object)
            ' Lazily creates the completion callback.
            If (Me.GetNextNumberFDCOperationCompleted Is Nothing) Then
                Me.GetNextNumberFDCOperationCompleted = AddressOf Me.OnGetNextNumberFDCOperationCompleted
            End If
            ' Single-element array, as for GetNextCorrelativoCotizacion.
            Me.InvokeAsync("GetNextNumberFDC", New Object() {CodCaja}, Me.GetNextNumberFDCOperationCompleted, userState)
        End Sub

        Private Sub OnGetNextNumberFDCOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached.
            If (Not (Me.GetNextNumberFDCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the string result through the typed args.
                RaiseEvent GetNextNumberFDCCompleted(Me, New GetNextNumberFDCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/CreateUpdateFondoDeCaja", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function CreateUpdateFondoDeCaja(ByVal DatosFDC As System.Data.DataSet) As String
            ' The whole DataSet is the only argument and is serialized as XML into the request
            ' body.
            Dim results() As Object = Me.Invoke("CreateUpdateFondoDeCaja", New Object() {DatosFDC})
            ' The string reply is returned unchanged.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Overloads Sub CreateUpdateFondoDeCajaAsync(ByVal DatosFDC As System.Data.DataSet)
            ' Supplies a Nothing userState to the full overload.
            Me.CreateUpdateFondoDeCajaAsync(DatosFDC, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub CreateUpdateFondoDeCajaAsync(ByVal DatosFDC As System.Data.DataSet, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call.
            If (Me.CreateUpdateFondoDeCajaOperationCompleted Is Nothing) Then
                Me.CreateUpdateFondoDeCajaOperationCompleted = AddressOf Me.OnCreateUpdateFondoDeCajaOperationCompleted
            End If
            ' Starts the upload and returns immediately.
            Me.InvokeAsync("CreateUpdateFondoDeCaja", New Object() {DatosFDC}, Me.CreateUpdateFondoDeCajaOperationCompleted, userState)
        End Sub

        Private Sub OnCreateUpdateFondoDeCajaOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the string reply and any error are lost.
            If (Not (Me.CreateUpdateFondoDeCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data for CreateUpdateFondoDeCajaCompleted subscribers.
                RaiseEvent CreateUpdateFondoDeCajaCompleted(Me, New CreateUpdateFondoDeCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetTotalFondoCajaByCodApertura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/",
        Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function GetTotalFondoCajaByCodApertura(ByVal CodApertura As String, ByVal CodVendedorPOS As String) As System.Data.DataSet
            ' Two strings go out in the order CodApertura, CodVendedorPOS; unlike GetFondoDeCaja,
            ' no CodCaja is sent.
            Dim results() As Object = Me.Invoke("GetTotalFondoCajaByCodApertura", New Object() {CodApertura, CodVendedorPOS})
            ' Returns the DataSet reply, or Nothing when none arrives.
            Return CType(results(0), System.Data.DataSet)
        End Function

        '''<remarks/>
        Public Overloads Sub GetTotalFondoCajaByCodAperturaAsync(ByVal CodApertura As String, ByVal CodVendedorPOS As String)
            ' Forwards with a Nothing userState.
            Me.GetTotalFondoCajaByCodAperturaAsync(CodApertura, CodVendedorPOS, Nothing)
        End Sub

        '''<remarks/>
        Public Overloads Sub GetTotalFondoCajaByCodAperturaAsync(ByVal CodApertura As String, ByVal CodVendedorPOS As String, ByVal userState As Object)
            ' Registers the completion delegate once per proxy instance.
            If (Me.GetTotalFondoCajaByCodAperturaOperationCompleted Is Nothing) Then
                Me.GetTotalFondoCajaByCodAperturaOperationCompleted = AddressOf Me.OnGetTotalFondoCajaByCodAperturaOperationCompleted
            End If
            ' The array order must match the blocking call above.
            Me.InvokeAsync("GetTotalFondoCajaByCodApertura", New Object() {CodApertura, CodVendedorPOS}, Me.GetTotalFondoCajaByCodAperturaOperationCompleted, userState)
        End Sub

        Private Sub OnGetTotalFondoCajaByCodAperturaOperationCompleted(ByVal arg As Object)
            ' No subscriber means the reply is dropped.
            If (Not (Me.GetTotalFondoCajaByCodAperturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises GetTotalFondoCajaByCodAperturaCompleted with the DataSet result and
                ' status fields.
                RaiseEvent GetTotalFondoCajaByCodAperturaCompleted(Me, New GetTotalFondoCajaByCodAperturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class

End Namespace
