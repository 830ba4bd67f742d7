' Wraps four SOAP operations of a remote web service as methods on a SoapHttpClientProtocol
' subclass, each offered in a blocking form and in an event-based asynchronous form. The blocking
' form passes its arguments, in declared order, to Invoke and casts the first returned value to a
' DataSet or a String. The asynchronous form creates one completion callback per operation on
' first use, hands it and the caller's userState to InvokeAsync, and when the reply arrives that
' callback wraps the outcome and raises the operation's Completed event. Each event-args class
' keeps the raw result array and exposes a typed Result that rethrows any error or cancellation
' before reading it.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ServicioP2K12
    
    Partial Public Class P2K12WS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetFacturasSincronizar", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetFacturasSincronizar(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String) As System.Data.DataSet
            ' Invoke looks up the client method by this exact name to read its SOAP attribute, so
            ' the string must match the function name. The object array is bound to parameters by
            ' position, so FechaMinima, IdSucursal, Caso and SubCaso must stay in declared order.
            ' The call blocks until the reply arrives, and a SOAP fault surfaces as an exception,
            ' not as a returned value.
            Dim results() As Object = Me.Invoke("ProfitGetFacturasSincronizar", New Object() {FechaMinima, IdSucursal, Caso, SubCaso})
            ' Element 0 holds the operation's return value. A nil reply gives Nothing, and a value
            ' of any other type fails this cast with InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetFacturasSincronizarAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String)
            ' Forwards with Nothing as userState, so the Completed handler gets no caller token
            ' back. Use the longer overload to tell overlapping calls apart or to cancel one of
            ' them by its token.
            Me.ProfitGetFacturasSincronizarAsync(FechaMinima, IdSucursal, Caso, SubCaso, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetFacturasSincronizarAsync(ByVal FechaMinima As Integer, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
            ' The callback delegate is built once, on the first asynchronous call of this
            ' operation, and the same instance is reused for every later call.
            If (Me.ProfitGetFacturasSincronizarOperationCompleted Is Nothing) Then
                Me.ProfitGetFacturasSincronizarOperationCompleted = AddressOf Me.OnProfitGetFacturasSincronizarOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply, a fault or a cancellation arrives, the
            ' cached callback runs on the synchronization context that was current when this call
            ' started, such as a UI thread, and userState comes back unchanged.
            Me.InvokeAsync("ProfitGetFacturasSincronizar", New Object() {FechaMinima, IdSucursal, Caso, SubCaso}, Me.ProfitGetFacturasSincronizarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs built by the base class and re-raises it as this
        ''' operation's own typed Completed event.
        ''' </summary>
        Private Sub OnProfitGetFacturasSincronizarOperationCompleted(ByVal arg As Object)
            ' This tests the event's backing delegate. With no subscriber, no event args are
            ' built, so the outcome, including any error, is dropped without notice.
            If (Not (Me.ProfitGetFacturasSincronizarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through as they are. The typed
                ' Result property on the new args is what later decides whether Results may be
                ' read.
                RaiseEvent ProfitGetFacturasSincronizarCompleted(Me, New ProfitGetFacturasSincronizarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/ProfitGetFacturasProfitDsALL", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfitGetFacturasProfitDsALL(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String) As System.Data.DataSet
            ' Five arguments go out in this order. NumFactura is sent as text here, while the
            ' update operation further down takes it as an Integer, so callers holding a number
            ' must convert it for this call.
            Dim results() As Object = Me.Invoke("ProfitGetFacturasProfitDsALL", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda})
            ' Same rule as the first operation: element 0 is the return value, and a nil reply
            ' gives Nothing rather than an empty DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProfitGetFacturasProfitDsALLAsync(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String)
            ' No userState is attached, so a handler cannot tell this call from another call of
            ' the same operation.
            Me.ProfitGetFacturasProfitDsALLAsync(NumFactura, IdSucursal, Caso, SubCaso, Moneda, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProfitGetFacturasProfitDsALLAsync(ByVal NumFactura As String, ByVal IdSucursal As String, ByVal Caso As String, ByVal SubCaso As String, ByVal Moneda As String, ByVal userState As Object)
            ' Lazy one-time creation of this operation's callback, kept apart from the other
            ' operations' callbacks so each raises only its own event.
            If (Me.ProfitGetFacturasProfitDsALLOperationCompleted Is Nothing) Then
                Me.ProfitGetFacturasProfitDsALLOperationCompleted = AddressOf Me.OnProfitGetFacturasProfitDsALLOperationCompleted
            End If
            ' This argument array must mirror the synchronous call exactly, because the server
            ' binds values by position under the same method name.
            Me.InvokeAsync("ProfitGetFacturasProfitDsALL", New Object() {NumFactura, IdSucursal, Caso, SubCaso, Moneda}, Me.ProfitGetFacturasProfitDsALLOperationCompleted, userState)
        End Sub
        
        Private Sub OnProfitGetFacturasProfitDsALLOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the finished call, whether success or fault, leaves no trace.
            If (Not (Me.ProfitGetFacturasProfitDsALLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object is built fresh for each completion, so handlers for different
                ' calls never share one.
                RaiseEvent ProfitGetFacturasProfitDsALLCompleted(Me, New ProfitGetFacturasProfitDsALLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/InsertFacturaRealizadaProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsertFacturaRealizadaProfit(ByVal DsALL As System.Data.DataSet) As String
            ' The DataSet is serialized into the request body as XML with its schema, so the table
            ' and column names it carries are what the server receives. The reply is a single
            ' string.
            Dim results() As Object = Me.Invoke("InsertFacturaRealizadaProfit", New Object() {DsALL})
            ' A nil reply becomes Nothing. A fault never reaches this line, because Invoke throws
            ' first.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub InsertFacturaRealizadaProfitAsync(ByVal DsALL As System.Data.DataSet)
            ' Convenience overload with no userState.
            Me.InsertFacturaRealizadaProfitAsync(DsALL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub InsertFacturaRealizadaProfitAsync(ByVal DsALL As System.Data.DataSet, ByVal userState As Object)
            ' Created on the first asynchronous insert and then reused for every later one.
            If (Me.InsertFacturaRealizadaProfitOperationCompleted Is Nothing) Then
                Me.InsertFacturaRealizadaProfitOperationCompleted = AddressOf Me.OnInsertFacturaRealizadaProfitOperationCompleted
            End If
            ' The DataSet is serialized when the request is sent, not now, so changing it before
            ' the call completes can affect what is sent.
            Me.InvokeAsync("InsertFacturaRealizadaProfit", New Object() {DsALL}, Me.InsertFacturaRealizadaProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnInsertFacturaRealizadaProfitOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached to the insert's Completed event.
            If (Not (Me.InsertFacturaRealizadaProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base outcome so that handlers read a String Result instead of an
                ' object array.
                RaiseEvent InsertFacturaRealizadaProfitCompleted(Me, New InsertFacturaRealizadaProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.norvalor.com.ve/UpdateFacturaEnviadoAKLKProfit", RequestNamespace:="http://www.norvalor.com.ve/", ResponseNamespace:="http://www.norvalor.com.ve/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateFacturaEnviadoAKLKProfit(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String) As String
            ' NumFactura is an Integer here, so it is written as an XML int. CodCliente, Caso and
            ' SubCaso follow as text, in that order.
            Dim results() As Object = Me.Invoke("UpdateFacturaEnviadoAKLKProfit", New Object() {NumFactura, CodCliente, Caso, SubCaso})
            ' The reply is a single string. A SOAP fault raises an exception before this cast is
            ' reached.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaEnviadoAKLKProfitAsync(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String)
            ' Forwards with no userState, so overlapping update calls cannot be told apart in the
            ' handler.
            Me.UpdateFacturaEnviadoAKLKProfitAsync(NumFactura, CodCliente, Caso, SubCaso, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UpdateFacturaEnviadoAKLKProfitAsync(ByVal NumFactura As Integer, ByVal CodCliente As String, ByVal Caso As String, ByVal SubCaso As String, ByVal userState As Object)
            ' Same lazy, one-time delegate creation as the other operations, keyed to this
            ' operation's own field.
            If (Me.UpdateFacturaEnviadoAKLKProfitOperationCompleted Is Nothing) Then
                Me.UpdateFacturaEnviadoAKLKProfitOperationCompleted = AddressOf Me.OnUpdateFacturaEnviadoAKLKProfitOperationCompleted
            End If
            ' Positional array in the same order as the synchronous update. Reordering it would
            ' send values to the wrong parameters without any error.
            Me.InvokeAsync("UpdateFacturaEnviadoAKLKProfit", New Object() {NumFactura, CodCliente, Caso, SubCaso}, Me.UpdateFacturaEnviadoAKLKProfitOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdateFacturaEnviadoAKLKProfitOperationCompleted(ByVal arg As Object)
            ' With no subscriber, neither a success nor a failure of the update is reported
            ' anywhere.
            If (Not (Me.UpdateFacturaEnviadoAKLKProfitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the base outcome to handlers through this operation's typed args, whose
                ' Result is a String.
                RaiseEvent UpdateFacturaEnviadoAKLKProfitCompleted(Me, New UpdateFacturaEnviadoAKLKProfitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call registered under this userState. A call
            ' cancelled this way reports Cancelled to its Completed handler, and reading Result on
            ' those args then throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides from the URL text alone, with no network access, whether the endpoint is
        ''' localhost on a port of 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing is turned away before parsing, because the Uri constructor would throw on
            ' it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw UriFormatException,
            ' which reaches the caller.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetParametrizacionSelectAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply values in the order the response produced them. Only element 0 is ever read,
        ''' and nothing checks it until Result is requested.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build one. The array reference is stored as
        ''' given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws before touching the array when the call failed or was cancelled. A stored
                ' error is rethrown wrapped in TargetInvocationException, and cancellation gives
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Reached only on success. Element 0 is cast to DataSet, and a nil reply gives
                ' Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetParametrizacionIntegracionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Exception, cancelled flag and userState go to the base class, which exposes them as
        ''' Error, Cancelled and UserState. Only the result array is kept here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A handler that checks Error or Cancelled first avoids the exception this line
                ' throws for a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetClienteSelectRifCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept as an Object array so the same constructor signature serves every result type. The
        ''' typed view is built only in Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Result may be read any number of times. Each read repeats the check and the cast
                ' and returns the same DataSet instance.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ProfitIntegrarCliente2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Its Result is text rather than a DataSet, yet the constructor and storage match the
        ''' DataSet classes exactly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' CType on an Object goes through the VB runtime conversion, so a boxed number
                ' would become its text here instead of failing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFacturasPorEnviarProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The array is kept by reference, so changing it after construction changes what Result
        ''' returns.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This must run before the index. On a failed call the array need not hold a
                ' value, and indexing it first would hide the real error behind an unrelated one.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTablasFacturasByCodigoConsolidadoProfit2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' MyBase.New must come first, as VB requires, so the base error, cancel and state fields
        ''' are set before the array is stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The returned DataSet is the deserialized reply itself, so a handler that edits
                ' it changes what every later read of Result sees.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The DebuggerStepThrough attribute on this class makes the debugger step over this
        ''' constructor and Result. A breakpoint placed inside still stops here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' For a cancelled call this throws InvalidOperationException, though UserState
                ' stays readable on the same args object.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateLogErrorIntegradorCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passing the exception in, instead of throwing it, lets a failure reach subscribers
            ' as data. It is rethrown only when Result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The same check-then-cast order as the other String results, so a failed call
                ' never reaches this cast.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ProfitIntegrarFactura2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The field shares its name with the constructor parameter, so the assignment needs Me. to
        ''' reach the field rather than the parameter.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Yields the reply text, or Nothing for a nil reply. Errors surface on the line
                ' above instead.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTablaCobrosHDRConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same construction as the other classes. The base class stores the error and cancel flag,
        ''' and this class stores only the values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The DataSet cast throws InvalidCastException if element 0 holds another type,
                ' unlike the String results, which convert.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTablaCobrosByCodigoConsolidadoProfit2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Once built, the stored array is never replaced, since the field has no other writer in
        ''' this class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading Result on the args of a failed call rethrows that call's error, so guard
                ' with Error when a handler must not throw.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTablasReciboCobroByNroCobroConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Each instance carries one call's outcome, and the userState passed here lets a handler
        ''' match it to the call that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 only. Any further values in the array are ignored.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Mirrors the other String-result classes: the base class holds status and state, and this
        ''' class holds the reply values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancellation and failure are checked before the reply string is produced, in
                ' that one call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateLogErrorIntegradorCobroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The exception argument may be Nothing on success, and the base class then reports no
        ''' error.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the reply as text. CType of a nil value gives Nothing rather than
                ' throwing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ProfitIntegrarCobro2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the values untouched. Conversion to the typed result is deferred until Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A handler that never reads Result never sees an exception from this class, even
                ' for a failed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetNCHDRConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Values kept as an Object array, and the DataSet view is built on demand in Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Raises the stored error, or the cancellation, before any cast is attempted.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetNCHDRConsolidadoProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Construction order matters here too: base state first, then the result array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Success path only: the first reply element is returned as a DataSet.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetTablasNCreditoByCodigoConsolidadoProfit2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the reply values for later typed access through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Guards the index below. A cancelled call throws here instead of returning
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateNCEnviadoASAPConsolidadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Base class keeps error, cancel flag and userState, and this class keeps only the values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Only a successful call returns here, and its first reply value comes back as
                ' text.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built once per completed call and never changed afterwards.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check runs on every read of Result, not just the first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateLogErrorIntegradorNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the outcome, and the error is surfaced only when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The first reply value is converted to String, with nil giving Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ProfitIntegrarNotaCredito2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same construction as the other String-result classes above.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws the stored error or the cancellation before the reply text is reached.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFacturasPorEnviarDespachoERPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Holds the reply values for a DataSet result read later through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Failed or cancelled calls throw here, so handlers should check Error and
                ' Cancelled first when they must not throw.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDatosFacturaProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the values by reference, the same as every other class here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Check first, then cast: element 0 becomes the DataSet handed to the caller.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFacturaSerialConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Values stay untyped until Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A cancelled call makes this throw InvalidOperationException rather than return a
                ' partial result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdateFacturaDespachoEnviadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The base class records error, cancellation and userState, and this class adds only the
        ''' reply values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Rethrows any stored failure before the reply text is produced.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThrough(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ProfitIntegrarNotaDespacho2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The last of the String-result classes, built the same way as the others.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the first reply value as text, or Nothing when the reply is nil.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
