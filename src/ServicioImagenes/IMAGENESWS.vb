' SOAP client for the image service. It has one synchronous call that sends an article code and
' returns the service's string answer. It also declares an event-argument type that carries the
' result of the asynchronous form of that call. Unlike the FRONTWS calls, this method sends no
' SOAP header.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace ServicioImagenes
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="IMAGENESWSSoap", [Namespace]:="http://www.norvalor.com.ve/")>  _
    Partial Public Class IMAGENESWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Public Sub New()
            MyBase.New
            ' The endpoint comes from the application settings, so each new instance points at the
            ' configured URL.
            Me.Url = Global.EVSAZA.My.MySettings.Default.EVSAZA_ServicioImagenes_IMAGENESWS
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/U_VerificarImagenArticuloAutoservicio", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function U_VerificarImagenArticuloAutoservicio(ByVal codArticulo As String) As String
            Dim results() As Object = Me.Invoke("U_VerificarImagenArticuloAutoservicio", New Object() {codArticulo})
            Return CType(results(0),String)
        End Function
    End Class
    
    Partial Public Class U_VerificarImagenArticuloAutoservicioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' This keeps the raw results array, and Result reads only its first element.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' This throws if the asynchronous call failed or was cancelled, before the results
                ' array is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class
    
End Namespace
