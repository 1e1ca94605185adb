' Contract for a disposable command that carries a ModelState and an ActionKey, runs its action
' either now or asynchronously, can be cancelled when CanCancel allows, and reports through
' progress, start and end events.
Imports Unique.CoreBase.Root.Events
Imports Unique.Utilities

Namespace Root.Interfaces
    Public Interface ICommandBase
        Inherits IDisposable

        Sub Cancel()
        Property ModelState As ModelState
        Sub PerformActionAsync()
        Sub PerformActionNow()
        ReadOnly Property ActionKey As String
        ReadOnly Property InProgress As Boolean
        ReadOnly Property IsDisposed As Boolean
        Property CanCancel As Boolean
        ReadOnly Property FriendlyDisplayProgressText As String

        Event ProgressNotification(ByVal sender As Object, ByVal e As ProgressEventArgs)
        Event AsyncCommandEnded(ByVal sender As Object, ByVal e As TransferEventArgs)
        Event AsyncActionStarted(ByVal sender As Object, ByVal e As TransferEventArgs)
        ''' <summary>
        ''' Implementers raise progress through this method; isAsync defaults to True, so a
        ''' synchronous caller must pass False explicitly.
        ''' </summary>
        Overloads Sub OnProgressChanged(ByVal percentComplete As Integer, ByVal progressMessage As String, Optional isAsync As Boolean = True)
    End Interface
End Namespace
