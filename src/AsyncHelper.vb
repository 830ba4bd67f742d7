''' <summary>
''' Runs a caller's asynchronous work on the thread pool and reports the outcome through optional
''' callbacks instead of a returned task. RunAsync returns at once; onSuccess runs after the work
''' completes, and any exception from the work or from onSuccess goes to onError, or is dropped when
''' onError is Nothing.
''' </summary>
Public Class AsyncHelper
    Public Shared Sub RunAsync(taskFunc As Func(Of Task), Optional onSuccess As Action = Nothing, Optional onError As Action(Of Exception) = Nothing)
        Task.Run(Async Function()
                     Try
                         Await taskFunc()
                         onSuccess?.Invoke()
                     Catch ex As Exception
                         ' An AggregateException is replaced by its first inner exception.
                         Dim realEx = If(TypeOf ex Is AggregateException, ex.InnerException, ex)
                         onError?.Invoke(realEx)
                     End Try
                 End Function)
    End Sub
    Public Shared Sub RunAsync(Of T)(taskFunc As Func(Of Task(Of T)), Optional onSuccess As Action(Of T) = Nothing, Optional onError As Action(Of Exception) = Nothing)
        Task.Run(Async Function()
                     Try
                         Dim result As T = Await taskFunc()
                         onSuccess?.Invoke(result)
                     Catch ex As Exception
                         Dim realEx = If(TypeOf ex Is AggregateException, ex.InnerException, ex)
                         onError?.Invoke(realEx)
                     End Try
                 End Function)
    End Sub
End Class
