' Wraps the replies of asynchronous web service calls so that completion handlers can read them as
' typed values. Each class takes four arguments in its constructor: the raw reply array, the
' error, the cancel flag and the caller's state. It hands the last three to
' AsyncCompletedEventArgs and keeps the array for itself. Its Result property first lets the base
' class throw for a failed or cancelled call, and only then converts element 0 to a DataSet, a
' DataTable or a Boolean. The classes share no state with one another, and each instance holds
' only what it was built with.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace Servicio

    ''' <summary>
    ''' Carries the outcome of the GetAllMenuItemsBebidas call to its completion handler. The
    ''' debugger steps over its members, and the designer category makes the file open as code
    ''' rather than in a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAllMenuItemsBebidasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw return values of the call. Only element 0 is ever read, so any further elements are
        ''' ignored.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Declared Friend, so only code in this assembly can build one. The array is kept by
        ''' reference and not copied, so later writes to it show through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the error, the cancel flag and the caller's state. Result
            ' depends on the first two being set here, before any handler reads it.
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, with no check for Nothing or for length. Any such fault shows up
            ' only later, when Result is read.
            Me.results = results
        End Sub

        ''' <summary>
        ''' Check Error and Cancelled before reading this. Otherwise a failed or cancelled call
        ''' surfaces as an exception from the getter.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws InvalidOperationException when the call was cancelled. When it failed, it
                ' throws a TargetInvocationException wrapping Error. The cast below therefore runs
                ' only after success.
                Me.RaiseExceptionIfNecessary
                ' An element of Nothing yields Nothing, not an empty DataSet. A results array that
                ' is Nothing or empty throws here instead. An element of another type throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetCampaniasDonacionesActivasSelectAll. It has the same read
    ''' rules as the menu items wrapper above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCampaniasDonacionesActivasSelectAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetCampaniasDonacionesActivasSelectAll. The constructor assigns it once,
        ''' and no member of this class writes it again.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' An exception of Nothing together with cancelled set to False marks the call as
        ''' successful. That pair is the only case in which Result reaches its cast.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The userState given here comes back through the base class's UserState property. A
            ' handler can use it to match this completion to the request that started it.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Reads are not cached. The check and the cast run on every access, and each read returns
        ''' the same DataSet object rather than a copy.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' When Error is set and Cancelled is also True, the error wins. The base class
                ' tests Error first, so it throws TargetInvocationException rather than
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' A typed DataSet subclass passes through this cast unchanged. CType on a
                ' reference type only checks that the object is a DataSet and does not convert it.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetCampaniaDonacionSelectByCodigo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetCampaniaDonacionSelectByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetCampaniaDonacionSelectByCodigo. Only the constructor below writes it.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor validates none of its arguments. Error, Cancelled and the reply are all
        ''' taken as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Each access repeats both the state check and the cast, and nothing is kept between
        ''' reads.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Once this returns, Error is Nothing and Cancelled is False. The only exceptions
                ' left can come from indexing the array or from the cast.
                Me.RaiseExceptionIfNecessary
                ' Handlers must allow for Nothing, since a missing element passes through the cast
                ' unchanged.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of UpdateSerialDisponible. Here, unlike the DataSet wrappers, a
    ''' missing value cannot be seen as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateSerialDisponibleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Element 0 holds the answer as a boxed Object until Result converts it.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Builds the event data. The Boolean answer is not converted here but on each read of
        ''' Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' AsyncCompletedEventArgs exposes these three values as Error, Cancelled and
            ' UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A cancelled or failed call throws from this getter instead of returning False. Handlers
        ''' that treat any exception as "no" should test Error first.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Runs before the conversion, so a failed call never turns into a silent False.
                Me.RaiseExceptionIfNecessary
                ' An element of Nothing converts to False, so a missing answer cannot be told
                ' apart from a real False. A non-Boolean value is converted by Visual Basic rules
                ' rather than unboxed. For example, the string "True" reads as True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of CheckSerial_Disponible. An absent value reads as False, as in
    ''' UpdateSerialDisponible.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckSerial_DisponibleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same contract as the other Boolean wrappers: no argument is checked, and nothing is
        ''' converted until Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws for a failed or cancelled call. Handlers that only need a yes/no answer
                ' still have to handle that exception.
                Me.RaiseExceptionIfNecessary
                ' A boxed Integer 0 converts to False, and any other integer, such as 5, converts
                ' to True. A string such as "abc" that is neither a Boolean word nor a number
                ' makes this conversion throw InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of VerificaSerialDisponibleByCodArticulo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerificaSerialDisponibleByCodArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for VerificaSerialDisponibleByCodArticulo. It is private, and only the
        ''' constructor assigns it.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Whether Result will throw is fixed here, by exception and cancelled. The reply array
        ''' plays no part in that decision.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' The base class decides from Error and Cancelled alone, and never looks at the
                ' contents of results.
                Me.RaiseExceptionIfNecessary
                ' A string "1" converts to True and "0" to False, because Visual Basic parses
                ' numeric strings when it converts to Boolean.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of VerificaSerialDisponibleByCodArticuloAlmacen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerificaSerialDisponibleByCodArticuloAlmacenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for VerificaSerialDisponibleByCodArticuloAlmacen. Only this class's
        ''' constructor assigns it.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns a plain Boolean, not a nullable one, so callers cannot see that the reply held
        ''' no value.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A boxed Double 0.0 gives False. Any non-zero number, even a fraction such as
                ' 0.5, gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of VerificaSerialDisponibleExcluyendoNumPedido.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerificaSerialDisponibleExcluyendoNumPedidoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The base class keeps cancelled and later reads it in RaiseExceptionIfNecessary. When it
        ''' is True, Result throws even if results holds a valid answer.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' This check runs before results is touched. A failed call therefore reports its
                ' own error, not a NullReferenceException from indexing a results array of
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                ' An empty results array throws IndexOutOfRangeException here. It does not fall
                ' back to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of CheckSerial.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckSerialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The reply array is kept as is. The constructor neither inspects nor converts it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The getter does no waiting of its own. It only reflects the state this object was built
        ''' with, so it is meant to be read once the call has finished.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A boxed Boolean unboxes directly. The Visual Basic conversion rules come into
                ' play only when the service returns some other type.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of IsSerialExists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsSerialExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Keeps the reply array exactly as passed. The constructor inspects and converts nothing.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' A cancelled call throws InvalidOperationException here, so a handler cannot
                ' mistake a cancellation for a False answer.
                Me.RaiseExceptionIfNecessary
                ' False here can mean either "not found" or "no value returned". The conversion
                ' maps Nothing to False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by Buscar_SerialIMEI_Articulo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Buscar_SerialIMEI_ArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for Buscar_SerialIMEI_Articulo, read only by Result.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Visual Basic requires MyBase.New as the first statement, so the base class's state
            ' is set before the array is stored.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the DataSet object itself. Changes a handler makes to its tables are seen by any
        ''' other code that holds the same reference.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' If element 0 holds a DataTable instead of a DataSet, the cast throws
                ' InvalidCastException. No conversion between the two is attempted.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by BuscarSerialeImeiByCodArticulo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarSerialeImeiByCodArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' All that a handler later sees comes from these four arguments. The class adds no state
        ''' beyond the array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A handler that wraps this read in Try should catch TargetInvocationException and
                ' read its InnerException, which is the same object as Error.
                Me.RaiseExceptionIfNecessary
                ' A DataSet that is not Nothing may still hold no tables, or only empty ones. The
                ' getter does not check its contents.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by BuscarSerialeImeiByFacturaNC.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarSerialeImeiByFacturaNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Typed as Object() like every other wrapper's array, so the element's real type is
        ''' checked only by the cast in Result.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws for a failed or cancelled call before the array is indexed.
                Me.RaiseExceptionIfNecessary
                ' When the first element is Nothing, this returns Nothing without error. Handlers
                ' must test for Nothing before they read Tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by BuscarSerialeImeiByFacturaNCAgrupado.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BuscarSerialeImeiByFacturaNCAgrupadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same constructor shape as the ungrouped BuscarSerialeImeiByFacturaNC wrapper. The
        ''' exception and cancel flag pass straight to the base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast is identical to the one in
                ' BuscarSerialeImeiByFacturaNCCompletedEventArgs. The two classes differ only in
                ' name.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetArticuloConsultaBySerialOrIMEI.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetArticuloConsultaBySerialOrIMEICompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' No copy is taken of results. The field and the caller's variable point to the same
        ''' array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' This check depends only on values fixed at construction, so repeated reads
                ' agree: either every read throws or none does.
                Me.RaiseExceptionIfNecessary
                ' A reply of any other type than DataSet or a subclass of it throws
                ' InvalidCastException here.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetArticuloTodosBusquedaBySerial.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetArticuloTodosBusquedaBySerialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetArticuloTodosBusquedaBySerial. Its element 0 is expected to hold a
        ''' DataSet or Nothing.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The base class stores the error and cancel flag. This class stores only the reply.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' A failed call throws here, so a handler cannot receive a partial DataSet from
                ' it.
                Me.RaiseExceptionIfNecessary
                ' Nothing in the slot comes back as Nothing, not as an empty DataSet, so callers
                ' must test the result before use.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of UpdateIMEIDisponible. An absent value reads as False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateIMEIDisponibleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The Boolean answer is kept boxed in the array. Conversion happens in Result, not here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' A failure reaches the handler only as an exception. Testing Error first
                ' separates a failed call from a False reply.
                Me.RaiseExceptionIfNecessary
                ' A boxed String converts without regard to case, so "false" gives False and
                ' "TRUE" gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of CheckIMEI_Disponible.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckIMEI_DisponibleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same four-argument shape as every wrapper in this file. The caller's state is passed
        ''' through untouched.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws for a failed or cancelled call, so the conversion below runs only after
                ' success.
                Me.RaiseExceptionIfNecessary
                ' A boxed Integer -1, which is Visual Basic's numeric form of True, converts to
                ' True like any other non-zero number.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of IsImeiExists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsImeiExistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Error and Cancelled are fixed here and cannot change afterwards, since the base class
        ''' exposes them as read-only.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' On a failed call, the TargetInvocationException thrown here carries the
                ' service's error as its InnerException.
                Me.RaiseExceptionIfNecessary
                ' A boxed Boolean passes straight through. Other types follow the Visual Basic
                ' conversion rules shown for the other Boolean wrappers.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of CheckImei.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckImeiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Builds the event data for CheckImei. Nothing is validated or converted until Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' When Error is set, that error is reported even if Cancelled is also True.
                Me.RaiseExceptionIfNecessary
                ' A string that is neither a Boolean word nor a number throws InvalidCastException
                ' rather than reading as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by Buscar_IMEISerial_Articulo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Buscar_IMEISerial_ArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for Buscar_IMEISerial_Articulo. Its name differs from
        ''' Buscar_SerialIMEI_Articulo only in word order, so check which reply a handler is wired
        ''' to.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Each read returns the same DataSet reference. The getter never builds a new one.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast does not unwrap or convert the reply. It either returns the DataSet
                ' object as is or throws.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetLoteByCodigo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLoteByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The reply array is stored by reference, and Result reads its element 0 when called.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' A handler that reads Tables(0) should check Tables.Count first, because this getter
        ''' returns whatever DataSet arrived, including one with no tables.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws for a failed or cancelled call before the lot data is looked at.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetLotesByCodArticulo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLotesByCodArticuloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetLotesByCodArticulo. Only the constructor assigns it.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' When the call failed, no DataSet is returned at all. The failure surfaces only
                ' as the thrown exception.
                Me.RaiseExceptionIfNecessary
                ' A reply of Nothing comes back as Nothing. Handlers should test for it before
                ' reading any rows.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetLoteByNumfactura.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLoteByNumfacturaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The error and cancel flag go to the base class, and the reply stays in this class's
        ''' field.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The error is reported before the cancel flag whenever both are set.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetLotesByCodArticuloNC.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLotesByCodArticuloNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetLotesByCodArticuloNC. It has the same shape and rules as the one in
        ''' GetLotesByCodArticulo.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' The state check comes first, so the array is never indexed for a call that
                ' failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetLotesDisponiblesByMetodoGestionInv.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetLotesDisponiblesByMetodoGestionInvCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' No argument is checked here. A results array of Nothing is caught only when Result
        ''' indexes it, where it throws NullReferenceException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet object as received, so changes to its rows are visible
                ' through every reference to it.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetAlmacenByCodigo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetAlmacenByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Builds the event data for GetAlmacenByCodigo. The caller's state comes back unchanged as
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws TargetInvocationException for a failed call and InvalidOperationException
                ' for a cancelled one.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetUbicacionesArticuloByAlmacen.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUbicacionesArticuloByAlmacenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The reply array is not copied here, and this class never changes it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Runs on every read, so a handler may read Result more than once and get the same
                ' outcome each time.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetExistenciaUbicacionArticuloByCodigo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetExistenciaUbicacionArticuloByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Stores the reply after the base class has stored the error, the cancel flag and the
        ''' caller's state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A DataTable or any other non-DataSet object in the slot throws
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetUbicacionesByCodArticuloNC.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetUbicacionesByCodArticuloNCCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same contract as the other DataSet wrappers: no validation, and no conversion until
        ''' Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast either returns the DataSet object unchanged or throws. It never builds
                ' a new one.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetParametrizacionSelectAll.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetParametrizacionSelectAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Reply array for GetParametrizacionSelectAll. Result reads its element 0 as a DataSet.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Blocks the read for a failed or cancelled call, so a handler cannot receive
                ' settings from such a call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetParametrizacionSelectAllAutopago.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetParametrizacionSelectAllAutopagoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Builds the event data for GetParametrizacionSelectAllAutopago. Its reply is read the
        ''' same way as the one for GetParametrizacionSelectAll.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A typed DataSet subclass returned by the service passes through unchanged.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetParametrizacionSelectAllAutoServicio.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetParametrizacionSelectAllAutoServicioCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Builds the event data for GetParametrizacionSelectAllAutoServicio. The cancel flag given
        ''' here decides whether Result throws InvalidOperationException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws before the array is touched whenever the call did not succeed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by Get_PorcDescuentoParametizacion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_PorcDescuentoParametizacionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Stores the reply for Get_PorcDescuentoParametizacion as given, and does not inspect it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading any value out of this DataSet is up to the handler. The getter checks
                ' neither tables nor rows.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the result of Get_ParametrizacionImpresoraFiscal. This is the only wrapper here
    ''' whose Result is a DataTable rather than a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_ParametrizacionImpresoraFiscalCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same Object() storage as the DataSet wrappers. The DataTable type is imposed only when
        ''' Result is read.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor matches the DataSet wrappers exactly. Only the type Result casts to
        ''' differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Handlers written for the DataSet wrappers cannot be reused here unchanged. A DataTable
        ''' has no Tables collection to index into.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' Runs before the DataTable cast, just as in the DataSet wrappers, so the
                ' different return type changes nothing about error handling.
                Me.RaiseExceptionIfNecessary
                ' A DataSet in the slot would throw InvalidCastException here, since the cast
                ' expects a DataTable.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by Get_ParametrizacionTickera. Unlike the fiscal printer
    ''' wrapper, this is a full DataSet and not a single table.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_ParametrizacionTickeraCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Builds the event data for Get_ParametrizacionTickera. Error and Cancelled are fixed from
        ''' this point.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Any DataTable in the slot throws InvalidCastException here, whereas the fiscal
                ' printer wrapper would accept it.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the yes/no answer of GetSerialSolicitado. Despite the Get prefix, Result is a
    ''' Boolean, and an absent value reads as False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetSerialSolicitadoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Builds the event data for GetSerialSolicitado. The answer stays boxed until Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws for a failed or cancelled call, so that case can never surface as a False
                ' value.
                Me.RaiseExceptionIfNecessary
                ' Converted by Visual Basic rules: a boxed Integer 0 gives False, and a string "1"
                ' gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetMonedasTiendaAll.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetMonedasTiendaAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Stores the reply for GetMonedasTiendaAll by reference, without a copy.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when the slot holds Nothing. Handlers must test for that before
                ' reading currency rows.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by Get_UltimaTasaCambioByFecha.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Get_UltimaTasaCambioByFechaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Builds the event data for Get_UltimaTasaCambioByFecha. The base class keeps the caller's
        ''' state so the handler can tie this reply to its request.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet as received. Whether it holds any exchange rate rows is left
                ' to the handler to check.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the DataSet returned by GetParametrizacionBalanzasSelectByCodigo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9221.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetParametrizacionBalanzasSelectByCodigoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same four-argument shape as the other wrappers. No argument is validated.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' As in every wrapper here, this throws before the cast when the call was
                ' cancelled or failed.
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when the reply slot held Nothing, so callers must test the
                ' result before reading Tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace
