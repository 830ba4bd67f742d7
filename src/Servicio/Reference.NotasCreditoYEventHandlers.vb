' Wraps the outcome of finished asynchronous web-service calls in event-argument objects and
' declares the handler delegates that deliver them. Each args class takes the reply array built by
' the code that completes a call, together with any error, the cancellation flag and the caller's
' state object. Its Result property unwraps element 0 as a String or DataSet, but only after the
' base class has confirmed that the call neither failed nor was cancelled. Each handler delegate
' pairs a sender with one args type, and no state is shared between instances. Option Strict Off
' allows implicit narrowing conversions and late binding anywhere in this file.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members, and DesignerCategory "code"
    ''' makes the designer tools open the class as plain code. This class reports the String reply
    ''' of UpdateNCreditoAplicado.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateNCreditoAplicadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply values in the order the service returned them. Only element 0 is ever
        ''' read, so any further elements are kept but ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code inside this assembly can build one. Handlers elsewhere
        ''' only receive instances through an event.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores exception, cancelled and userState as Error, Cancelled and
            ' UserState. Result relies on the first two being in place before it is read.
            MyBase.New(exception, cancelled, userState)
            ' The array is kept by reference with no null or length check. A Nothing or empty
            ' array is accepted here and only fails later, inside Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws before any reply data is touched. A non-null Error surfaces as a
                ' TargetInvocationException with the original exception as InnerException;
                ' otherwise a True Cancelled raises InvalidOperationException. Handlers that test
                ' e.Error and e.Cancelled first avoid both throws.
                Me.RaiseExceptionIfNecessary
                ' CType to String runs the Visual Basic runtime conversion. Nothing stays Nothing,
                ' and a non-string element such as the Integer 42 comes back as "42" instead of
                ' failing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNextCorrelativoReciboCobroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the String reply of GetNextCorrelativoReciboCobro. The field is written once in
        ''' the constructor and never changed inside the class, so every read of Result sees the
        ''' same element.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState comes back untouched through UserState. This lets one handler that serves
        ''' several overlapping calls tell which request this reply belongs to.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeping the whole array, instead of casting element 0 now, defers any cast failure
            ' until a handler actually asks for Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The check has to come before the index. If the order were reversed, a failed
                ' call that produced no results array would surface as a NullReferenceException
                ' and hide the real error.
                Me.RaiseExceptionIfNecessary
                ' An empty string is returned as it is. No trimming or validation of the value
                ' happens here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasReciboCobroByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetTablasReciboCobroByCodigo. Element 0 of the array is
        ''' expected to hold that DataSet.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Neither exception nor cancelled is validated. Both may be set at once, and the base
        ''' class then gives the error precedence when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Worked trace: with results {ds}, exception Nothing and cancelled False, the
                ' check passes and Result returns ds. The same call with a WebException as
                ' exception throws a TargetInvocationException wrapping it, and ds is never
                ' reached.
                Me.RaiseExceptionIfNecessary
                ' For a class type, CType is a plain reference cast. Nothing passes through as
                ' Nothing, and an element of any other type throws InvalidCastException, with none
                ' of the value conversion done for the String replies.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetReciboCobroReimpresionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetReciboCobroReimpresion, built the same way as the other
        ''' DataSet classes here.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' If exception and cancelled are both supplied, the base check reports the exception
        ''' first. A handler then sees TargetInvocationException rather than
        ''' InvalidOperationException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Each read of Result repeats this check and the cast, and nothing is cached. The
                ' field never changes, so repeated reads give the same outcome.
                Me.RaiseExceptionIfNecessary
                ' The handler gets the very DataSet instance held in the array, not a copy.
                ' Changes it makes are visible to anything else that holds the same array.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetReciboCobroDetalleReimpresionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetReciboCobroDetalleReimpresion. The property is
        ''' read-only, so a handler cannot replace the reply it was given.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The results parameter has the same name as the field it fills.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Me is needed here because the parameter name hides the field. Without it the
            ' parameter would be assigned to itself, the field would stay Nothing, and Result
            ' would throw.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Only the error and cancel state are checked here, not the content of the reply.
                Me.RaiseExceptionIfNecessary
                ' A DataSet with zero tables, or tables with zero rows, is returned normally.
                ' Testing for emptiness is left to the handler.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasReciboCobroByCodigoReimpresionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetTablasReciboCobroByCodigoReimpresion.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Worked case: exception Nothing with cancelled True still builds the object normally.
        ''' Only the later read of Result reacts to the cancellation.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' In that case this line raises InvalidOperationException, and the array is never
                ' indexed, even if it holds a DataSet.
                Me.RaiseExceptionIfNecessary
                ' With an array of one or more elements, only index 0 matters. An array such as
                ' {ds, other} returns ds.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablaVueltosSelectRowCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetTablaVueltosSelectRow. Despite the single-row name, the
        ''' reply is typed as a whole DataSet rather than a row.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Like every constructor in this file, it only stores its arguments and performs no I/O or
        ''' checks, so it cannot fail.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Handlers that only need UserState or Error can read those without touching
                ' Result, and so never trigger this throw.
                Me.RaiseExceptionIfNecessary
                ' If element 0 is a DataTable rather than a DataSet, the cast throws
                ' InvalidCastException, because no wrapping into a DataSet is done.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNextNumReintegroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the String reply of GetNextNumReintegro.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The arguments stay reachable through this object for as long as a handler keeps a
        ''' reference to it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' When a handler neither checks nor catches, the exception raised here escapes
                ' from inside the event handler that read Result.
                Me.RaiseExceptionIfNecessary
                ' Under the runtime conversion, a Boolean True element would come back as "True".
                ' The result is a string form of whatever element 0 holds, not a checked number.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablaReitegroByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetTablaReitegroByCodigo. The name is used exactly as the
        ''' service operation spells it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Results, error and cancel flag are all fixed at construction. No member of this class
        ''' changes them afterwards.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The same guard as in the other classes applies. A failed or cancelled call never
                ' exposes partial data through Result.
                Me.RaiseExceptionIfNecessary
                ' Element 0 being Nothing is not an error here. Result then returns Nothing, and
                ' the handler must test for it before reading tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasNCreditoByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetTablasNCreditoByCodigo.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base class also keeps userState for UserState, even when it is Nothing. A Nothing
        ''' state simply comes back as Nothing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' An exception raised here is not stored anywhere. Every read of Result rethrows
                ' anew from the same Error or Cancelled values.
                Me.RaiseExceptionIfNecessary
                ' Because the cast is a reference cast, reading Result costs no copying of tables,
                ' whatever the size of the DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasFacturasByCodigoNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetTablasFacturasByCodigoNC.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The fields follow the same layout as every other args class in this file, so one handler
        ''' pattern fits all of them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This runs on every property read, not once at construction. Code that stores the
                ' args object and reads Result later still gets the check.
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when element 0 is Nothing, and throws IndexOutOfRangeException
                ' when the array is empty.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCodCajaByFacturaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the reply of GetCodCajaByFactura. It is typed as a DataSet rather than a single
        ''' value, so the handler must take the value out of its tables.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is derived from the arguments. The constructor only stores them for later reads.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Until the error and cancel state are cleared, none of the DataSet is reachable
                ' through this class.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is returned with no lookup into its tables. Finding the table and row
                ' that hold the value is the handler's job.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListaFacturasByCodCajaNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the DataSet reply of GetListaFacturasByCodCajaNC. Its shape is identical to the
        ''' other DataSet-returning classes.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Since the base class owns Error, Cancelled and UserState, this class adds only the
        ''' results array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Error takes priority over Cancelled inside this check, so the two cases never
                ' surface at once.
                Me.RaiseExceptionIfNecessary
                ' Whatever list the reply holds arrives as the tables of one DataSet. An empty
                ' list is returned, not reported as an error.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateUpdateNotaCreditoTransCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the String reply of CreateUpdateNotaCreditoTrans.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The cancelled flag is taken as given. The class does not test it against exception for
        ''' consistency.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A String reply is still guarded here, so a failed or cancelled call cannot be
                ' mistaken for a returned Nothing or empty string.
                Me.RaiseExceptionIfNecessary
                ' The converted text is returned without parsing. Any meaning carried in the
                ' string is read by the handler.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCorrelativoCajaNotaCreditoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Carries the String reply of UpdateCorrelativoCajaNotaCredito. It is the last args class
        ''' in this file and the one the matching handler delegate expects.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The same four-argument order as all the other constructors here: reply array, error,
        ''' cancel flag, caller state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result on a cancelled call throws InvalidOperationException, so a
                ' handler should test e.Cancelled before reading the reply.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is converted to text; Nothing stays Nothing, and an empty or missing
                ' array throws here rather than returning a default.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub AperturaCaja_VerifyUserAllocateCompletedEventHandler(ByVal sender As Object, ByVal e As AperturaCaja_VerifyUserAllocateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub BuscarSerialeImeiByCodArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarSerialeImeiByCodArticuloCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub BuscarSerialeImeiByFacturaNCAgrupadoCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarSerialeImeiByFacturaNCAgrupadoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub BuscarSerialeImeiByFacturaNCCompletedEventHandler(ByVal sender As Object, ByVal e As BuscarSerialeImeiByFacturaNCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Buscar_IMEISerial_ArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As Buscar_IMEISerial_ArticuloCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub Buscar_SerialIMEI_ArticuloCompletedEventHandler(ByVal sender As Object, ByVal e As Buscar_SerialIMEI_ArticuloCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CargarEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As CargarEmpresaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CheckIMEI_DisponibleCompletedEventHandler(ByVal sender As Object, ByVal e As CheckIMEI_DisponibleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CheckImeiCompletedEventHandler(ByVal sender As Object, ByVal e As CheckImeiCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CheckSerialCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSerialCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CheckSerial_DisponibleCompletedEventHandler(ByVal sender As Object, ByVal e As CheckSerial_DisponibleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub ConfirmarFacturacionEcommerceCompletedEventHandler(ByVal sender As Object, ByVal e As ConfirmarFacturacionEcommerceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub ConsultarLineaCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarLineaCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateAnticipoClienteCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAnticipoClienteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateAuditoriaCalificacionAutopagoCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAuditoriaCalificacionAutopagoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateAuditoriaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAuditoriaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateAuditoriaDetalladaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAuditoriaDetalladaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateAuditoriaMesasCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAuditoriaMesasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateAuditoriaPedidoCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAuditoriaPedidoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateAuditoriaVentasFueraExistenciaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAuditoriaVentasFueraExistenciaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateCierreDeCajaZ_TransCompletedEventHandler(ByVal sender As Object, ByVal e As CreateCierreDeCajaZ_TransCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateComprobanteRetencionISLRCompletedEventHandler(ByVal sender As Object, ByVal e As CreateComprobanteRetencionISLRCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateComprobanteRetencionIVACompletedEventHandler(ByVal sender As Object, ByVal e As CreateComprobanteRetencionIVACompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateComprobanteRetencionMunicipalCompletedEventHandler(ByVal sender As Object, ByVal e As CreateComprobanteRetencionMunicipalCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateFacturaComentariosCompletedEventHandler(ByVal sender As Object, ByVal e As CreateFacturaComentariosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateFormaLibreDeterrioradaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateFormaLibreDeterrioradaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateNotaDebitoTransCompletedEventHandler(ByVal sender As Object, ByVal e As CreateNotaDebitoTransCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateTicketCashBackFidelizacionCompletedEventHandler(ByVal sender As Object, ByVal e As CreateTicketCashBackFidelizacionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateTicketSorteoCodSorteoCompletedEventHandler(ByVal sender As Object, ByVal e As CreateTicketSorteoCodSorteoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateAperturaCajaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateAperturaCajaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateAperturaCajaUserCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateAperturaCajaUserCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateArqueoCaja_EgresosCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateArqueoCaja_EgresosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateClienteCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateClienteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateCobroTransCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateCobroTransCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateCotizacionCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateCotizacionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateFacturaMesaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateFacturaMesaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateFacturaTransCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateFacturaTransCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateFacturaenEsperaTransCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateFacturaenEsperaTransCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateFondoDeCajaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateFondoDeCajaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateMesaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateMesaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateNotaCreditoTransCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateNotaCreditoTransCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateNotaDeEntregaTransCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateNotaDeEntregaTransCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdatePaseBovedaCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdatePaseBovedaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub CreateUpdateRespuestaMerchantCompletedEventHandler(ByVal sender As Object, ByVal e As CreateUpdateRespuestaMerchantCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DataUserLoginCompletedEventHandler(ByVal sender As Object, ByVal e As DataUserLoginCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteAuditoriaVentasExisCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteAuditoriaVentasExisCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteFacturasEnEsperaComentariosCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFacturasEnEsperaComentariosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteFacturasEnEsperaCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFacturasEnEsperaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteFacturasEnEsperaMesaCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFacturasEnEsperaMesaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteFacturasEnEsperaOddoCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteFacturasEnEsperaOddoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub DeleteRecetaCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteRecetaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub EnviarDocumentoElectNovusCompletedEventHandler(ByVal sender As Object, ByVal e As EnviarDocumentoElectNovusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub EnviarDocumentoUnidigitalCompletedEventHandler(ByVal sender As Object, ByVal e As EnviarDocumentoUnidigitalCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub EnviarFacturaApiODOOCompletedEventHandler(ByVal sender As Object, ByVal e As EnviarFacturaApiODOOCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAllMenuItemsBebidasCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllMenuItemsBebidasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAllMenuItemsComponentesCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllMenuItemsComponentesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAllMenuItemsExtrasCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllMenuItemsExtrasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAllMenuItemsQuitarCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllMenuItemsQuitarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAllMenuItemsSubcomponentesCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllMenuItemsSubcomponentesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAllMenuItemsTamannosCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllMenuItemsTamannosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAllMenuItemsTiposCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllMenuItemsTiposCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAlmacenByCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GetAlmacenByCodigoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAnticipoClienteReciboCompletedEventHandler(ByVal sender As Object, ByVal e As GetAnticipoClienteReciboCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetAnticipoClienteRecibo_ALLCompletedEventHandler(ByVal sender As Object, ByVal e As GetAnticipoClienteRecibo_ALLCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetApertura_VerifyCajaAbiertaCompletedEventHandler(ByVal sender As Object, ByVal e As GetApertura_VerifyCajaAbiertaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_AnticiposGeneradosCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_AnticiposGeneradosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_EgresosCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_EgresosCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_EgresosNCCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_EgresosNCCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_EgresosSinAnularCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_EgresosSinAnularCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_FacturaCreditoCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_FacturaCreditoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_FacturaDeContadoCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_FacturaDeContadoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_FondoDeCajaCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_FondoDeCajaCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0")>  _
    Public Delegate Sub GetArqueoCaja_IGTFCompletedEventHandler(ByVal sender As Object, ByVal e As GetArqueoCaja_IGTFCompletedEventArgs)
    
End Namespace
