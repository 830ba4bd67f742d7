' Carries the results of asynchronous service calls back to their completion handlers. Each
' delegate type pairs with an event-args class. The caller builds that class from a results array,
' an error, a cancelled flag and the user state, and handlers then read Result. Result first calls
' RaiseExceptionIfNecessary, so a failed or cancelled call throws when Result is read instead of
' returning a value. Only element 0 of the results array is ever read.
Option Strict Off
Option Explicit On

Namespace ServicioUpDateSTDA

    ''' <summary>
    ''' Each handler receives the sender plus its matching args class, so a handler should check
    ''' Error or Cancelled before touching Result.
    ''' </summary>
    Public Delegate Sub AsegurarTablaControlCompletedEventHandler(ByVal sender As Object, ByVal e As AsegurarTablaControlCompletedEventArgs)
    Public Delegate Sub EjecutarLoteScriptsCompletedEventHandler(ByVal sender As Object, ByVal e As EjecutarLoteScriptsCompletedEventArgs)
    Public Delegate Sub EjecutarScriptCompletedEventHandler(ByVal sender As Object, ByVal e As EjecutarScriptCompletedEventArgs)
    Public Delegate Sub ObtenerEstadoBaseDatosCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerEstadoBaseDatosCompletedEventArgs)
    Public Delegate Sub ObtenerScriptsEjecutadosCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerScriptsEjecutadosCompletedEventArgs)
    Public Delegate Sub ObtenerUltimoScriptEjecutadoCompletedEventHandler(ByVal sender As Object, ByVal e As ObtenerUltimoScriptEjecutadoCompletedEventArgs)

    Partial Public Class AsegurarTablaControlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        ''' <summary>
        ''' Friend, so only code in this assembly creates these args. The results array must hold at
        ''' least one element, or reading Result throws IndexOutOfRangeException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType converts element 0: a Nothing entry gives False, and a value that cannot
                ' convert throws InvalidCastException.
                Return CType(Me.results(0), Boolean)
            End Get
        End Property
    End Class

    Partial Public Class EjecutarLoteScriptsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As ScriptExecutionResult()
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry comes back as Nothing, so callers should test the array before
                ' iterating it.
                Return CType(Me.results(0), ScriptExecutionResult())
            End Get
        End Property
    End Class

    Partial Public Class EjecutarScriptCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As ScriptExecutionResult
            Get
                ' On a cancelled call this throws InvalidOperationException, and on a failed call
                ' it throws a TargetInvocationException that wraps Error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), ScriptExecutionResult)
            End Get
        End Property
    End Class

    Partial Public Class ObtenerEstadoBaseDatosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        Private results() As Object
        Friend Sub New(ByVal results() As Object, ByVal exception As Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        Public ReadOnly Property Result() As DatabaseStatus
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0), DatabaseStatus)
            End Get
        End Property
    End Class

End Namespace
