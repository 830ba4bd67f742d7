' Each class here carries the outcome of one finished asynchronous web-service call to its
' completion handler, and each one derives from AsyncCompletedEventArgs. The Friend constructor
' takes four things: the raw results array, the exception, the cancelled flag and the caller's
' user state. It passes the last three to the base class and keeps the array. The read-only Result
' property first calls RaiseExceptionIfNecessary, so a failed or cancelled call surfaces as an
' exception instead of a value. Only then does it convert element 0 of the array to the
' operation's declared type, which is DataSet, String or Integer. Instances share no state; each
' reads only its own array.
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
    ''' These three attributes apply to every class in this file. They mark the class as
    ''' tool-generated, make the debugger step over its members, and make Visual Studio open the
    ''' file as code rather than in a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFidelizacionesActivasSelectAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This field keeps a reference to the caller's array, not a copy. Only element 0 is ever
        ''' read, and Result returns it as a DataSet.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Because the constructor is Friend, only code in the same assembly can build these
        ''' arguments. Handlers outside the assembly only receive and read them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' VB requires MyBase.New to be the first statement here. The base class stores
            ' exception, cancelled and userState and exposes them as Error, Cancelled and
            ' UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This check runs before the array is touched. A non-Nothing Error is rethrown as
                ' a TargetInvocationException with Error as its inner exception, and a cancelled
                ' call throws InvalidOperationException, so a failed call never yields a value.
                Me.RaiseExceptionIfNecessary
                ' This is a reference cast. Nothing gives Nothing, a DataSet comes back as the
                ' same instance on every read, and any other type in element 0 throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNextNumTicketCashBackCorrelativoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 of this array becomes the String Result. Any later elements are never read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The results array may be Nothing when exception is set. Result then throws before
        ''' indexing it, because the error check comes first.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error is checked before Cancelled. A call that both failed and was cancelled
                ' therefore reports the TargetInvocationException, not the
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' With Option Strict Off, CType from Object to String converts rather than only
                ' casting. A boxed Integer 12 gives "12", and Nothing gives Nothing rather than an
                ' empty string.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTicketCashBackFidelizacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array is stored by reference. If the creator changes element 0 after construction,
        ''' later reads of Result see the new value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A handler can compare userState with the state it passed when starting the call. This
        ''' tells overlapping completions of the same operation apart.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Result does not cache anything. Every read repeats this check and the cast
                ' below, so reading it twice after an error throws twice.
                Me.RaiseExceptionIfNecessary
                ' The cast returns the DataSet itself. Changes a handler makes to its tables are
                ' seen by any other code reading Result from the same instance.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateTicketCashBackFidelizacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The String result sits at index 0 of this array. Nothing else in the class reads the
        ''' array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The exception passed here is what RaiseExceptionIfNecessary later wraps. Passing
            ' Nothing with cancelled False marks the call as successful.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A handler that wants to inspect a failure without catching should read Error or
                ' Cancelled first. Reading Result on a failed call always throws.
                Me.RaiseExceptionIfNecessary
                ' An empty results array passes the check above on a successful call, but indexing
                ' element 0 then throws IndexOutOfRangeException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWalletSelectCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This field holds the raw array for the DataSet Result. It is set once, in the
        ''' constructor.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor does no validation. A Nothing or empty array is accepted here and only
        ''' fails when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Putting this call first keeps a cancelled operation from exposing a partly
                ' filled array. The caller gets InvalidOperationException instead.
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be a DataSet or Nothing. For example, a String there throws
                ' InvalidCastException, because a reference cast does no conversion.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCobroByWalletCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The field is Private with no setter, so the array reference cannot be replaced after
        ''' construction. Only its elements could change.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The three base values become read-only on the instance. Cancelled, for example, cannot
        ''' be flipped by a handler after it is raised.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' When Error is set, a caller that catches TargetInvocationException finds the
                ' original exception in InnerException.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in element 0 comes back as Nothing, so handlers should test for
                ' Nothing before reading tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateSaldoWalletCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 of this array holds the value that Result converts to String.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' This constructor has the same four-argument shape as every class in the file. Only the
        ''' declared type of Result differs between classes.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled call throws InvalidOperationException here even when exception is
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                ' Under VB conversion rules, a boxed Boolean True in element 0 would give "True",
                ' and a DataSet there throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCaja_FormaPagoWalletCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 is read, so a longer results array still works. The extra entries are
        ''' ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Since the constructor is not public, handlers receive these objects from the assembly's
        ''' own completion code and cannot build them themselves.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading Result inside a handler of a failed call throws from within that
                ' handler. The handler must catch the exception or check Error first.
                Me.RaiseExceptionIfNecessary
                ' This returns the DataSet without copying it. Two reads give the same object
                ' reference.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetWalletsByCodClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array given to the constructor is kept as is. Its element 0 is the DataSet that
        ''' Result hands out.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The arguments map one-to-one: results is kept here, and the other three go to
        ''' AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' When Error is Nothing and Cancelled is False, this call does nothing, and
                ' control reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' If results itself is Nothing on a successful call, indexing it throws
                ' NullReferenceException rather than returning Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCorrelativoCajaDevolucionNotaEntregaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The String result for this operation lives at position 0 of this stored array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' MyBase.New has to run before the field assignment because VB allows no statement ahead
        ''' of it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The order is fixed: the outcome is checked first and the value is read second.
                ' Swapping the two lines would let a failed call index a possibly missing array.
                Me.RaiseExceptionIfNecessary
                ' A String Result of Nothing means element 0 was Nothing. VB's CType does not turn
                ' Nothing into an empty string here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateFacturaCreditoMontoPendienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The field name matches the constructor parameter, so Me is needed in the constructor to
        ''' tell them apart.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The userState value is stored untouched and returned through UserState. It plays no part
        ''' in computing Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Exceptions raised here leave the instance unchanged. A retry reading Result
                ' fails the same way.
                Me.RaiseExceptionIfNecessary
                ' A boxed Long 5 in element 0 gives "5". VB's String conversion accepts numeric
                ' types as well as strings.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateFacturaCreditoAnuladaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This field stores the raw array whose first entry becomes the String Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is copied here. The caller's results array and this field point to the same
        ''' array object.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A TargetInvocationException thrown here carries the original error. Unwrap it
                ' through InnerException to see what failed.
                Me.RaiseExceptionIfNecessary
                ' CType to String from Object calls the VB runtime conversion. A Char "A" gives
                ' "A", and an unsupported object type throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFacturaLineExistenciaNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array carries the DataSet Result as element 0. The class ignores any other entries.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Construction never throws on its own. Every check is deferred to the first read of
        ''' Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This is where a cancelled or failed call becomes visible to code that only reads
                ' Result.
                Me.RaiseExceptionIfNecessary
                ' The cast to DataSet succeeds for a DataSet or any subclass of it. The value
                ' returned is still typed as DataSet.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetArticulosNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 of this stored array is the DataSet handed out by Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Handlers get error and cancellation details through the inherited Error and Cancelled
        ''' properties, which this constructor fills.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Reading Error directly never throws. Reading Result on the same failed call
                ' always does.
                Me.RaiseExceptionIfNecessary
                ' A subclass of DataSet in element 0 passes the cast and is returned as is.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCantidadSerialesDespachadosByNumfacturaNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The stored array is read only through Result, and only at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Every argument is accepted as given: an exception, a cancelled flag of True, or a
        ''' Nothing userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Cancellation wins only when Error is Nothing. If both are set, the wrapped error
                ' is thrown instead.
                Me.RaiseExceptionIfNecessary
                ' The cast does not check the DataSet's contents. An empty DataSet with no tables
                ' is returned like any other.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMotivosNotaCreditoActivoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This field holds the caller's array by reference. The DataSet at index 0 is what Result
        ''' returns.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Passing cancelled True makes every later read of Result throw InvalidOperationException,
        ''' whatever the array holds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Nothing is recorded when this throws. The exception goes straight to the code
                ' reading Result.
                Me.RaiseExceptionIfNecessary
                ' Element 0 comes back as a DataSet only when it is one, or Nothing when it is
                ' empty. Any other type throws InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMotivosNotaDebitoActivoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only position 0 of this array matters to the class. Its DataSet is the value of Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor keeps userState as an opaque object. This class never reads or
        ''' changes it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Because Result runs this check on every read, no handler can reach the value of
                ' a failed call through this property.
                Me.RaiseExceptionIfNecessary
                ' The DataSet returned is the live object from the array. Disposing it affects any
                ' other holder of the same reference.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetArticulosNotaDebitoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The stored array is the only data this class adds to the base event arguments.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Both a Nothing exception and a False cancelled flag are needed for Result to return a
        ''' value.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A cancelled call raises InvalidOperationException here, so handlers that treat
                ' cancellation as normal should test Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' No conversion is attempted for DataSet. Element 0 must already be a DataSet or
                ' Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasNotaDebitoByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array is assigned once in the constructor and then read by Result at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor simply forwards three values to the base class and stores the fourth. It
        ''' has no other logic.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A non-Nothing exception argument turns every later read of Result into a
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' When element 0 is Nothing, the cast yields Nothing. Callers reading tables from
                ' it must guard against that.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateNotaDebitoTransCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 of this array supplies the String Result. Nothing else in the class touches the
        ''' array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The results argument is not checked for length. A zero-length array is accepted and only
        ''' fails when Result reads it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A read on a failed call never reaches the conversion below, so no
                ' InvalidCastException can hide the original error.
                Me.RaiseExceptionIfNecessary
                ' VB's runtime String conversion applies here. A boxed Decimal or Double is
                ' formatted with the current culture, so the text of a decimal value can vary
                ' between machines.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetFacturasNotaDebitoByFacturaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The field holds the DataSet carrier array. Its first element is the value of Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Calling the base constructor with the exception ties failure reporting to the standard
        ''' Error property, which callers can read without catching.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This call is the only place where the inherited outcome affects Result.
                Me.RaiseExceptionIfNecessary
                ' The value is cast, not cloned, so every reader shares one DataSet and sees the
                ' others' edits.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasFacturasByCodigoNotaDebitoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This is the stored array. Result reads element 0 as a DataSet on each access.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Since the constructor is Friend, a new event argument for this operation can only be
        ''' created inside this assembly.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' For a cancelled call, this throws InvalidOperationException before the array is
                ' looked at, even if element 0 holds data.
                Me.RaiseExceptionIfNecessary
                ' The DataSet cast has no fallback. A wrong type in element 0 throws
                ' InvalidCastException to the reader of Result.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNextNroControlNotaDebitoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The String Result comes from index 0 of this stored array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The cancelled flag and exception are kept separately by the base class. Either one alone
        ''' blocks Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Only after this check passes does the getter read the array.
                Me.RaiseExceptionIfNecessary
                ' A String already in element 0 is returned as the same instance. A boxed Integer
                ' 7 gives "7", and Nothing gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCorrelativoCajaNroControlNotaDebitoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result reads this array's first entry and converts it to String.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The results array is handed over by reference, so whoever builds the arguments keeps
        ''' write access to it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error takes precedence over Cancelled in this check.
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry gives a Nothing String. Callers comparing Result with "" should
                ' treat Nothing separately or use String.IsNullOrEmpty.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCorrelativoCajaNotaDebitoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array's element 0 is converted to String on every read of Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' No defaults are substituted. A Nothing userState stays Nothing when read through
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' The thrown exception depends only on Error and Cancelled, never on the contents
                ' of results.
                Me.RaiseExceptionIfNecessary
                ' VB conversion turns a boxed Short 3 into "3". A DataTable in element 0 throws
                ' InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateFacturaCreditoMontoPendienteNotaDebitoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This stored array carries the String result in its first slot.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Forwarding cancelled to the base class makes Cancelled readable on the instance without
        ''' touching Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed call surfaces here as a TargetInvocationException. Catching only the
                ' inner exception type will not catch it.
                Me.RaiseExceptionIfNecessary
                ' Each read converts element 0 again rather than caching a String, so a changed
                ' array entry shows up on the next read.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasNotaDeEntregaByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only index 0 of this array is used. It must hold a DataSet or Nothing.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor shape matches the other classes, so the assembly's completion code can
        ''' build any of them the same way.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' When the call failed, this rethrows rather than handing back a possibly missing
                ' DataSet.
                Me.RaiseExceptionIfNecessary
                ' The returned DataSet is the one in the array. Nothing in element 0 returns
                ' Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateUpdateNotaDeEntregaTransCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The String Result is taken from this array's first element.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The exception stored here stays available through Error even after Result has thrown it,
        ''' wrapped, to a reader.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Handlers that read Error first avoid the wrapped exception this call would
                ' throw.
                Me.RaiseExceptionIfNecessary
                ' The conversion follows VB rules: a boxed Integer 0 gives "0", not Nothing, and
                ' only an actual Nothing gives Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateCorrelativoCajaNotaEntregaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array is the class's single field. Element 0 supplies the String Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' This is the only constructor, and it is Friend, so the type has no public way to be
        ''' created.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' If cancelled was True at construction, every read here throws
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' A Double 1.5 in element 0 converts with the current culture. One culture may
                ' give "1.5" and another "1,5".
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNotaDeEntregaPorFacturarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This stored array provides the DataSet Result at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is done with results beyond storing it. Validation happens lazily when Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This guard means a reader never receives a half-valid DataSet from a failed
                ' call.
                Me.RaiseExceptionIfNecessary
                ' A cast, not a copy: every read returns the same DataSet reference.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNotaDeEntregaPorFacturarDetalleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 of this array is the only entry Result looks at.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base class records the outcome. This constructor only adds the array that holds the
        ''' value.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' For both error and cancellation this throws, so Result has exactly one
                ' non-throwing path.
                Me.RaiseExceptionIfNecessary
                ' A DataSet or Nothing passes the cast. Any other object type in element 0 throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetTablasNotaDeEntregaPorFacturarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array is kept by reference. Its first element is the DataSet returned by Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The exception argument is not inspected here. Whether it is Nothing decides only what
        ''' Result does later.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' An error is thrown wrapped, so handlers should catch TargetInvocationException,
                ' or check Error first.
                Me.RaiseExceptionIfNecessary
                ' Reads of Result return the shared DataSet, and no defensive copy is made.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 of this array becomes the Integer Result through VB conversion.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' As elsewhere, the results array may be any length when exception is set, because Result
        ''' throws before indexing it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' This check runs first, so a failed call throws instead of returning the 0 that a
                ' Nothing element would give.
                Me.RaiseExceptionIfNecessary
                ' CType to Integer from Object uses VB conversion. Nothing gives 0, the String
                ' "42" gives 42, a Double 2.5 rounds to even and gives 2 (3.5 gives 4), "abc"
                ' throws InvalidCastException, and a Long above Integer.MaxValue throws
                ' OverflowException.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNotaDeEntregaPorFacturarPeriodosAnterioresRecordatorioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array feeds the Integer Result from its first entry.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Nothing in this constructor limits the types in results. The Integer conversion in
        ''' Result decides what is accepted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Without this check first, a cancelled call with a Nothing element would quietly
                ' read as 0.
                Me.RaiseExceptionIfNecessary
                ' Because Nothing converts to 0, a Result of 0 cannot tell a Nothing element from
                ' a real zero. For example, element 0 holding the String "7" gives 7, while an
                ' empty element gives 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNotaDeEntregaPorFacturarPeriodosAnterioresReporteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The DataSet Result comes from index 0 of this stored array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' All four arguments are taken as given. The constructor performs no checks and cannot
        ''' throw on bad data.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Every read repeats this check, so catching the exception once does not make
                ' later reads succeed.
                Me.RaiseExceptionIfNecessary
                ' The cast gives back the array's DataSet object itself, or Nothing if the slot is
                ' empty.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateEnviadoNotaDeEntregaPorFacturarPeriodosAnterioresCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This array's first element is converted to the String Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The userState passed in lets a handler tell which of several pending calls this
        ''' completion belongs to.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A cancelled call throws InvalidOperationException here. A failed one throws
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' A boxed Integer 15 gives "15". A String element is returned unchanged, and
                ' Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetNextCorrelativoReciboAnticipoClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Position 0 of this array holds the value returned as a String by Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' This constructor stores the array and defers every check to Result, so building the
        ''' arguments for a failed call never throws.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' This line stops a failed or cancelled call from reaching the String conversion.
                Me.RaiseExceptionIfNecessary
                ' Conversion, not a pure cast: numeric and Boolean elements are turned into their
                ' text, and an unsupported object throws InvalidCastException.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAnticipoClienteReciboCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' This field keeps the carrier array. Result reads its first element as a DataSet.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState come from the base class, filled by this MyBase.New call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' With no error and no cancellation, this returns at once and the cast runs.
                Me.RaiseExceptionIfNecessary
                ' The DataSet is returned by reference. Nothing in element 0 gives Nothing, and a
                ' non-DataSet throws InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAnticipoClienteRecibo_ALLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only the first slot of this array is read. It carries the DataSet.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Handlers outside this assembly cannot create instances, because the constructor is
        ''' Friend.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This throws on failure or cancellation, so the cast below runs only for a
                ' successful call.
                Me.RaiseExceptionIfNecessary
                ' Two reads of Result return the same DataSet object. Edits through one are
                ' visible through the other.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateAnticipoClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The String Result is read from element 0 of this array.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The four-argument constructor forwards the outcome to the base class and keeps the value
        ''' array for Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A TargetInvocationException from here wraps the original exception, and an
                ' InvalidOperationException signals cancellation.
                Me.RaiseExceptionIfNecessary
                ' A boxed Integer 9 gives "9", and Nothing gives Nothing. Callers should test for
                ' Nothing before using the text.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
