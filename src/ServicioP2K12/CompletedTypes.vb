' Declares completion callbacks and event-argument classes that carry the outcome of asynchronous
' operations back to handlers. Each argument class takes a raw Object array, an exception, a
' cancellation flag and the caller's user state. It passes the last three to
' System.ComponentModel.AsyncCompletedEventArgs and keeps the array. Its Result property first
' lets the base class throw if the call failed or was cancelled, then converts element zero to a
' String or a System.Data.DataSet. Data therefore flows from whoever builds the array, through the
' Friend constructor, to a handler with a matching delegate signature that reads Result.
Option Strict Off
Option Explicit On

Namespace ServicioP2K12

    ''' <summary>
    ''' Each delegate follows the standard .NET event shape of an Object sender plus an arguments
    ''' object. A handler should check e.Error or e.Cancelled before e.Result, because Result throws
    ''' in both of those cases.
    ''' </summary>
    Public Delegate Sub ProfitGetPedidosOrCotizacionDsALL2k12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPedidosOrCotizacionDsALL2k12CompletedEventArgs)
    Public Delegate Sub ProfitGetPedidosOrCotizacionesCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPedidosOrCotizacionesCompletedEventArgs)
    ''' <summary>
    ''' A handler must match Sub (Object, the named argument type). VB relaxed delegate conversion
    ''' also lets a method whose second parameter is the base AsyncCompletedEventArgs bind, since
    ''' the specific type widens to it.
    ''' </summary>
    Public Delegate Sub ProfitGetPrecios2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPrecios2K12CompletedEventArgs)
    Public Delegate Sub ProfitGetPrecios2K12TransaccionalCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPrecios2K12TransaccionalCompletedEventArgs)
    Public Delegate Sub ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompletedEventArgs)
    ''' <summary>
    ''' Declaring a delegate type allocates nothing. A variable of this type holds Nothing until a
    ''' handler is assigned to it.
    ''' </summary>
    Public Delegate Sub ProfitGetTarjetas2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetTarjetas2K12CompletedEventArgs)
    Public Delegate Sub ProfitGetTasa2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetTasa2K12CompletedEventArgs)
    Public Delegate Sub ProfitGetVendedores2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitGetVendedores2K12CompletedEventArgs)
    ''' <summary>
    ''' Invoking a variable of this delegate type while it is Nothing throws NullReferenceException.
    ''' By contrast, RaiseEvent on an event with no attached handlers does nothing.
    ''' </summary>
    Public Delegate Sub ProfitIntegrarAdelanto2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarAdelanto2K12CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarCliente2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarCliente2K12CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarCobro2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarCobro2K12CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarFactura2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarFactura2K12CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarNotaCredito2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarNotaCredito2K12CompletedEventArgs)
    Public Delegate Sub ProfitIntegrarNotaDespacho2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitIntegrarNotaDespacho2K12CompletedEventArgs)
    ''' <summary>
    ''' Handlers run synchronously on whichever thread invokes the delegate, because nothing
    ''' declared here marshals the call to another thread.
    ''' </summary>
    Public Delegate Sub ProfitSincronizarAlmacen2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarAlmacen2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarArticulos2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarArticulos2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarBancos2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarBancos2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarCajas2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarCajas2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarCuentasBancos2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarCuentasBancos2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarExistencias2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarExistencias2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarExistenciasLote2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarExistenciasLote2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarImpuestos2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarImpuestos2K12CompletedEventArgs)
    ''' <summary>
    ''' When several handlers are combined through AddHandler or Delegate.Combine, they run in
    ''' attachment order, and an exception thrown by one stops the remaining ones from running.
    ''' </summary>
    Public Delegate Sub ProfitSincronizarListaPrecioAll2k12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarListaPrecioAll2k12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarMonedas2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarMonedas2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarPrecios2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarPrecios2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarTarjetas2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarTarjetas2K12CompletedEventArgs)
    Public Delegate Sub ProfitSincronizarUnidadesConsolidadoCompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarUnidadesConsolidadoCompletedEventArgs)
    Public Delegate Sub ProfitSincronizarVendedor2K12CompletedEventHandler(ByVal sender As Object, ByVal e As ProfitSincronizarVendedor2K12CompletedEventArgs)
    ''' <summary>
    ''' A handler that reads e.Result outside a Try block lets TargetInvocationException or
    ''' InvalidOperationException escape into the code that invoked the callback.
    ''' </summary>
    Public Delegate Sub UpdateAnticipoEnviadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateAnticipoEnviadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateCobroEnviadoASAPConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateFacturaDespachoEnviadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaDespachoEnviadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateFacturaEnviadoAKLKProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEnviadoAKLKProfitCompletedEventArgs)
    Public Delegate Sub UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateFacturaEnviadoASAPConsolidadoProfitCompletedEventArgs)
    ''' <summary>
    ''' These delegates are Subs, so a handler cannot return a value. Any reply has to go through
    ''' state the handler can reach, or through the sender object.
    ''' </summary>
    Public Delegate Sub UpdateLogErrorIntegradorCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorAnticipoCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorAnticipoCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorCobroCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorCobroCompletedEventArgs)
    Public Delegate Sub UpdateLogErrorIntegradorNCCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateLogErrorIntegradorNCCompletedEventArgs)
    Public Delegate Sub UpdateNCEnviadoASAPConsolidadoProfitCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCEnviadoASAPConsolidadoProfitCompletedEventArgs)
    Public Delegate Sub UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateNCEnviadoASAPConsolidadoProfitFiscalCompletedEventArgs)
    Public Delegate Sub UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12CompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12CompletedEventArgs)
    ''' <summary>
    ''' The sender parameter is typed Object, so a handler that needs the originating object must
    ''' cast it, and Nothing is a legal value for it.
    ''' </summary>
    Public Delegate Sub UpdatePrecioUsdBackoficeTasaSincCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatePrecioUsdBackoficeTasaSincCompletedEventArgs)

    Partial Public Class CreateUpdateParametrizacionesTasaCambioSincCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Holds the raw return values given to the constructor, and only element zero is ever
        ''' read, by Result. The array reference is stored as passed, not copied, so if the creator
        ''' later changes that array, the change shows here.
        ''' </summary>
        Private results() As Object
        ''' <summary>
        ''' Friend limits construction to code in the same assembly, so outside callers only receive
        ''' instances. When exception is Nothing and cancelled is False, results needs at least one
        ''' element. Otherwise Result fails with IndexOutOfRangeException, or with
        ''' NullReferenceException if results itself is Nothing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores exception, cancelled and userState and exposes them as Error,
            ' Cancelled and UserState. Those three stay readable even when Result would throw.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Returns the operation's text outcome. For example, results = {"OK"} gives "OK", and
        ''' results = {Nothing} gives Nothing without raising an error.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' Runs before the array is touched. If an exception was supplied, it throws
                ' TargetInvocationException with that exception as InnerException. Otherwise, if
                ' cancelled was True, it throws InvalidOperationException. Otherwise it returns
                ' normally.
                Me.RaiseExceptionIfNecessary
                ' CType to String goes through the VB runtime conversion, so a non-string element
                ' such as the Integer 42 comes back as "42" instead of failing. An element the
                ' runtime cannot convert raises InvalidCastException.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class GetAnticiposHDRConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Same storage pattern as the class above, but here element zero is expected to be a
        ''' DataSet.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Returns the same DataSet instance on every read. A handler that edits its tables
        ''' therefore changes what any later reader of this argument sees.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Unlike the String getters, CType to DataSet succeeds only when the element is a
                ' DataSet, a subclass of it, or Nothing. Any other object, such as a String,
                ' raises InvalidCastException.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetAnticiposSelectRowConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' userState is whatever token the caller supplied when it started the operation. It passes
        ''' through untouched, so a handler can tell concurrent calls apart.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' VB allows calling an argument-less Sub as a statement without parentheses.
                ' Removing this line would make Result skip the error and cancellation checks and
                ' go straight to element zero.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class GetCategoriasCostoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' Example: results = {ds}, exception = Nothing and cancelled = False give Result = ds. The
        ''' same call with cancelled = True makes Result throw InvalidOperationException, while
        ''' Cancelled and UserState still read normally.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' When results(0) is Nothing the cast yields Nothing, so a handler must null-check
                ' the DataSet before touching its Tables.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class InsertFacturaEnEsperaPedidoCotizacionProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' The property has no setter, so the outcome can change only through the array reference
        ''' captured at construction.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' If an exception and cancelled = True are both supplied, the error check runs
                ' first. The handler therefore sees TargetInvocationException, not
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class InsertFacturaRealizadaProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' No validation happens here. A bad or empty results array shows up only later, when
        ''' Result is read, not when the argument object is built.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Only index zero is read. Any further elements in results are kept but never
                ' exposed through this class.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetAlmacenes2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: if results(0) holds a DataSet with one table of three rows, the handler
                ' receives that same object with those three rows, with nothing filtered or
                ' copied.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetArticulosAll2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' This getter returns text, unlike the DataSet getters around it. Under Option Strict Off,
        ''' assigning it to a DataSet variable compiles but throws InvalidCastException at run time.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetArticulosAll2K12TransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' exception should be Nothing on success. Any non-Nothing value makes Result throw, even
        ''' when results holds a valid element zero.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetArticulosAll2K12Transaccional_By_UltimaModificacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' Each instance keeps its own reference. Two argument objects share data only if their
        ''' creator passed both the same array.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Boolean True in element zero would convert to "True" through the VB runtime
                ' rather than raise an error, so the text a handler sees may not have been a
                ' String originally.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetBancos2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The outcome of this check is not cached, so every read of Result after a failure
                ' throws again, including reads from several handlers on the same argument.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetCajas2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Reading the base Error property instead of Result gives the raw exception without the
        ''' TargetInvocationException wrapper, and it never throws.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetCuentasBancos2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetDatosTarjeta2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' The returned DataSet may hold any number of tables, because this class makes no
        ''' assumption about table names or count.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetExistenciaByAlmacen2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Keeping the whole array instead of unpacking element zero now defers the cast, so an
            ' incompatible value fails only when a handler actually asks for Result.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetExistenciaByAlmacen2K12_By_UltimaModificacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Example: cancelled = False, exception = Nothing and results = {Nothing} make Result
        ''' return Nothing without error. A handler must treat that case separately from a thrown
        ''' failure.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetExistenciasLote2k12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' The base constructor accepts all three values as given, including a Nothing userState,
        ''' so a missing state token is not reported here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetExistenciasLote2k12TransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Because the failure is wrapped in TargetInvocationException, a catch block that
                ' looks for the specific operation error must inspect InnerException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetExistenciasLote2k12_By_UltimaModificacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetFacturasProfitDsALLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        ''' <summary>
        ''' A separate class per operation gives each handler a strongly typed Result, even though
        ''' every one of them stores an Object array in the same way.
        ''' </summary>
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetFacturasSincronizarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' UserState is untouched by this check and stays readable after a failure, so a
                ' handler can still match the failed call to the request that started it.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetImpuestos2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetListaPreciosAll2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off the implicit conversion from Object to DataSet would
                ' also compile, but the explicit CType makes the target type visible and behaves
                ' the same at run time.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetMonedas2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A DataSet that was cancelled or failed is never returned, because the throw
                ' above happens before the array element is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetPedidosOrCotizacionDsALL2k12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' This argument class is paired with the first delegate declared above, which fixes the
        ''' exact handler signature that can receive it.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetPedidosOrCotizacionesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Callers should dispose of or keep the returned DataSet deliberately, since this
                ' class neither clones nor disposes it.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetPrecios2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results = {ds, "extra"} returns ds, and the second element is ignored.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetPrecios2K12TransaccionalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast happens on every read, so repeated reads cost one conversion each but
                ' always yield the same object reference.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetPrecios2K12Transaccional_By_UltimaModificacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' This getter yields a String even though the neighboring price getters return a DataSet.
        ''' Code that switches between these operations must change how it handles the result.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetTarjetas2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' An element of a DataSet subclass passes the cast and is returned typed as the
                ' base DataSet.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetTasa2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Null-check the returned DataSet before reading its tables, because a call that succeeded
        ''' can still carry Nothing in element zero.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitGetVendedores2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' If results holds no elements and there was no error or cancellation, indexing
                ' zero throws IndexOutOfRangeException inside this getter.
                Return CType(Me.results(0), System.Data.DataSet)
            End Get
        End Property
    End Class

    Partial Public Class ProfitIntegrarAdelanto2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For a cancelled call this line is never reached, so handlers that only catch
                ' InvalidCastException will miss the InvalidOperationException thrown just above.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarAlmacen2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' Returns exactly the text at index zero after runtime conversion, with no
                ' trimming or parsing applied.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarArticulos2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Date element would be turned into text by the VB runtime using its own
                ' formatting rules, not the caller's.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarBancos2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarCajas2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result is the only way this class exposes the outcome, so the error and
                ' cancellation checks apply to every consumer of the value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarCuentasBancos2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarExistencias2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' If a handler needs to distinguish success from failure without exceptions, it
                ' can test Error and Cancelled first and read this property only when both are
                ' clear.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarExistenciasLote2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' An element that is already a String is returned as the same instance.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarImpuestos2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The conversion runs on each read, so a mutable element in the shared array could
                ' yield different text across reads.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarListaPrecioAll2k12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in element zero yields Nothing here, so string operations on the result
                ' need a null check.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarMonedas2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' The error check above uses the exception captured at construction, so later
                ' changes to results cannot clear a failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarPrecios2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' For a successful call whose element zero is a number, the handler receives its
                ' text form, such as 7 becoming "7".
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarTarjetas2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' No default value is substituted on failure. The only outcomes are a converted
                ' element or an exception.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarUnidadesConsolidadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                ' If results is Nothing on an otherwise successful call, this line throws
                ' NullReferenceException instead of returning.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class ProfitSincronizarVendedor2K12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Like every getter in the file, only the first element of the stored array
                ' contributes to the returned value.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateAnticipoEnviadoProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The stored reference can be Nothing without any error until Result is read on a
            ' non-failed, non-cancelled call.
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateFacturaEnviadoAKLKProfitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns text converted from element zero, or throws if the call reported an
                ' error or cancellation.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdateLogErrorIntegradorAnticipoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Because the class is Partial, other declarations of it in the same assembly can add
        ''' members, but Result keeps reading only results(0).
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdatePedidosOrCotizacionEnviadoAKLKProfit2k12CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        ''' <summary>
        ''' Example: results = {"1"} returns "1" as text. Callers that need a number must convert it
        ''' themselves.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

    Partial Public Class UpdatePrecioUsdBackoficeTasaSincCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Last getter in the file. It follows the same order as the rest: base checks
                ' first, then conversion of element zero to String.
                Return CType(Me.results(0), String)
            End Get
        End Property
    End Class

End Namespace
