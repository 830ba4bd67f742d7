' Typed SOAP client calls for a dispatch quantity per dispatch lot and product, and for paged or
' filtered lists of products and customers. Each method packs its arguments into an object array
' in the declared parameter order, passes the array to Invoke with an operation name, and casts
' the first returned element to a DataSet. Every call sends the AutorizationTokenValue member as a
' SOAP header. The overloads whose message name ends in 1 go out under that name, so the two forms
' of Listar_Clientes_Paginados and the two forms of Listar_Productos_Paginados are separate
' operations on the wire.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace Servicio
    
    Partial Public Class FRONTWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetCantidadDespachoByFactura", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCantidadDespachoByFactura(ByVal Cod_LoteDespacho As String, ByVal codProducto As String, ByVal bitProductoFisico As String) As System.Data.DataSet
            ' The three arguments are serialized in this order, and bitProductoFisico is sent as a
            ' string, not a boolean.
            Dim results() As Object = Me.Invoke("GetCantidadDespachoByFactura", New Object() {Cod_LoteDespacho, codProducto, bitProductoFisico})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/GetProductosPaginadosFront", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetProductosPaginadosFront(ByVal filtroTexto As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer, ByVal CodAlmacen As String, ByVal CodListaPrecio As String) As System.Data.DataSet
            ' The filter text comes first here, while Listar_Productos_Paginados puts CodAlmacen
            ' and CodListaPrecio first.
            Dim results() As Object = Me.Invoke("GetProductosPaginadosFront", New Object() {filtroTexto, paginaActual, tamanoPagina, CodAlmacen, CodListaPrecio})
            ' A SOAP fault from the service surfaces from Invoke as an exception, so no DataSet is
            ' returned in that case.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Listar_Clientes_Paginados", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function Listar_Clientes_Paginados(ByVal paginaActual As Integer, ByVal tamanoPagina As Integer) As System.Data.DataSet
            ' The page number and size are passed through unchanged, with no check here on zero or
            ' negative values.
            Dim results() As Object = Me.Invoke("Listar_Clientes_Paginados", New Object() {paginaActual, tamanoPagina})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.WebMethodAttribute(MessageName:="Listar_Clientes_Paginados1"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Listar_Clientes_Paginados1", RequestElementName:="Listar_Clientes_Paginados1", RequestNamespace:="http://www.norvalor.com.ve/", ResponseElementName:="Listar_Clientes_Paginados1Response", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function Listar_Clientes_Paginados(ByVal paginaActual As Integer, ByVal tamanoPagina As Integer, ByVal filtroTexto As String) As System.Data.DataSet
            ' The name passed here is the message name Listar_Clientes_Paginados1, which keeps
            ' this overload apart from the two-argument form.
            Dim results() As Object = Me.Invoke("Listar_Clientes_Paginados1", New Object() {paginaActual, tamanoPagina, filtroTexto})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Listar_Productos_Paginados", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function Listar_Productos_Paginados(ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal paginaActual As Integer, ByVal tamanoPagina As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("Listar_Productos_Paginados", New Object() {CodAlmacen, CodListaPrecio, paginaActual, tamanoPagina})
            ' If the first element is not a DataSet, CType throws InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapHeaderAttribute("AutorizationTokenValue"),  _
         System.Web.Services.WebMethodAttribute(MessageName:="Listar_Productos_Paginados1"),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/Listar_Productos_Paginados1", RequestElementName:="Listar_Productos_Paginados1", RequestNamespace:="http://www.norvalor.com.ve/", ResponseElementName:="Listar_Productos_Paginados1Response", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function Listar_Productos_Paginados(ByVal CodAlmacen As String, ByVal CodListaPrecio As String, ByVal filtroTexto As String, ByVal TipoBusqueda As String) As System.Data.DataSet
            ' This overload sends a filter text and a search type but no page number or size.
            Dim results() As Object = Me.Invoke("Listar_Productos_Paginados1", New Object() {CodAlmacen, CodListaPrecio, filtroTexto, TipoBusqueda})
            ' If the service returns no element, the cast gives Nothing, so callers get Nothing
            ' rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
    End Class
    
End Namespace
