' Contract for notifying listeners about a group of asynchronous commands: group start and
' completion, each command's start, success or failure, and progress. It is disposable, and
' cancellation is requested through RequestCancel and observed through the read-only IsCancelled.
Imports Unique.CoreBase.Root.Events

Namespace Root.Interfaces
    Public Interface IGroupCommandNotification
        Inherits IDisposable

        Event AsyncGroupStarted(ByVal sender As Object, ByVal e As EventArgs)
        Event AsyncGroupCompleted(ByVal sender As Object, ByVal e As EventArgs)
        Event AsyncActionStarted(ByVal sender As Object, ByVal e As TransferEventArgs)
        Event AsyncCommandSuccessful(ByVal sender As Object, ByVal e As TransferEventArgs)
        Event AsyncCommandFailed(ByVal sender As Object, ByVal e As TransferEventArgs)
        Event ProgressChanged(ByVal sender As Object, ByVal e As ProgressEventArgs)

        ReadOnly Property IsCancelled() As Boolean
        Sub RequestCancel()
    End Interface
End Namespace
