' Shows a message box or error form after an optional delay without blocking the caller. Each
' public call creates its own BackgroundWorker and wires it to the same two handlers. It passes a
' DisplayMessageAsyncArgs holding the delay and a lambda that captures the display arguments.
' DoWork sleeps off the delay on a worker thread and hands the same args back as its result.
' RunWorkerCompleted then invokes the captured lambda, which forwards to DisplayMessage. When
' started from a UI thread, that completion event runs back on the UI thread, so the dialog is
' created there.
Imports Microsoft.SqlServer.MessageBox

Public Class DisplayMessageAsync
    Private WithEvents m_bgworker As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Delay is in milliseconds because it goes straight to Thread.Sleep. Even with the default of
    ''' 0, the message appears only after this method has returned, once the worker completes.
    ''' </summary>
    Public Sub ShowMessage(owner As Form, message As String, caption As String, ByVal icon As Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol, Optional ByVal buttons As Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons = ExceptionMessageBoxButtons.OK, Optional ByVal delay As Integer = 0)
        Dim worker As New System.ComponentModel.BackgroundWorker
        AddHandler worker.DoWork, AddressOf m_bgworker_DoWork
        AddHandler worker.RunWorkerCompleted, AddressOf m_bgworker_RunWorkerCompleted

        ' The lambda captures owner, message, caption, icon and buttons now, and uses them only
        ' when the worker completes.
        worker.RunWorkerAsync(New DisplayMessageAsyncArgs With {.Delay = delay, _
                                                                    .Callback = Sub() DisplayMessage.ShowMessage(owner, message, caption, icon, buttons)
                                                                          })
    End Sub
    ''' <summary>
    ''' Unlike the overload below, this one forwards an explicit buttons choice. Both pass an empty
    ''' string as the last argument to DisplayMessage.ShowErrorForm.
    ''' </summary>
    Public Sub ShowErrorForm(owner As Form, ex As Exception, buttons As Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons, Optional ByVal icon As Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol = ExceptionMessageBoxSymbol.Error, Optional ByVal delay As Integer = 0)
        Dim worker As New System.ComponentModel.BackgroundWorker
        AddHandler worker.DoWork, AddressOf m_bgworker_DoWork
        AddHandler worker.RunWorkerCompleted, AddressOf m_bgworker_RunWorkerCompleted
        worker.RunWorkerAsync(New DisplayMessageAsyncArgs With {.Delay = delay,
                                                               .Callback = Sub() DisplayMessage.ShowErrorForm(owner, ex, buttons, icon, "")})
    End Sub
    Public Sub ShowErrorForm(owner As Form, ex As Exception, Optional ByVal icon As Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol = ExceptionMessageBoxSymbol.Error, Optional ByVal delay As Integer = 0)
        Dim worker As New System.ComponentModel.BackgroundWorker
        AddHandler worker.DoWork, AddressOf m_bgworker_DoWork
        AddHandler worker.RunWorkerCompleted, AddressOf m_bgworker_RunWorkerCompleted
        worker.RunWorkerAsync(New DisplayMessageAsyncArgs With {.Delay = delay,
                                                               .Callback = Sub() DisplayMessage.ShowErrorForm(owner, ex, icon, "")})
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread. Thread.Sleep accepts 0, positive values and -1 (wait forever);
    ''' any other negative delay throws here.
    ''' </summary>
    Private Sub m_bgworker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_bgworker.DoWork
        Dim args As DisplayMessageAsyncArgs
        ' The cast assumes the argument is the DisplayMessageAsyncArgs passed by one of the public
        ' methods.
        args = e.Argument
        System.Threading.Thread.Sleep(args.Delay)
        e.Result = args
    End Sub

    ''' <summary>
    ''' If DoWork threw, reading e.Result rethrows that error here instead of running the callback.
    ''' </summary>
    Private Sub m_bgworker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_bgworker.RunWorkerCompleted
        Dim args As DisplayMessageAsyncArgs
        args = e.Result
        ' DynamicInvoke is called with no arguments, matching the parameterless Sub lambdas stored
        ' by the public methods.
        args.Callback.DynamicInvoke()
    End Sub
End Class

''' <summary>
''' Carries the delay and the deferred display call from the starting thread, through DoWork, to the
''' completion handler.
''' </summary>
Public Class DisplayMessageAsyncArgs
    Public Property Delay As Integer
    Public Property Callback As System.Delegate
End Class
