Imports Unique.CoreBase.Root.Events
Imports Unique.CoreBase.Root.Interfaces

Namespace Root
''' <summary>
''' This utility class manages executing and reporting the status of a 
''' group of asynchronous command actions.
''' </summary>
''' <remarks>
''' May be used in conjunction with BackgroundWorker or other async-execution utilities
''' </remarks>
Public Class GroupActionManager : Implements IGroupCommandNotification, IDisposable
#Region " Variables "
    ''' <summary>
    ''' Holds only commands that succeeded, in the order they finished.
    ''' </summary>
    Private m_lstCompletedCommands As List(Of ICommandBase) 'completed commands
    Private m_qPendingCommands As Queue(Of ICommandBase) = New Queue(Of ICommandBase)
    Private m_isStarted As Boolean
    Private m_isCancelled As Boolean
#End Region
#Region " Constructors "
    Public Sub New()
        LstCompletedCommands = New List(Of ICommandBase)
    End Sub
#End Region
#Region " Properties "
    Public Property LstCompletedCommands() As List(Of ICommandBase)
        Get
            Return m_lstCompletedCommands
        End Get
        Private Set(ByVal value As List(Of ICommandBase))
            m_lstCompletedCommands = value
        End Set
    End Property
#End Region
#Region " Management Methods "
    Public Sub AddAsyncCommandToQueue(ByVal p_cmd As ICommandBase)
        m_qPendingCommands.Enqueue(p_cmd)
    End Sub
    Public Property IsStarted() As Boolean
        Get
            Return m_isStarted
        End Get
        Private Set(ByVal Value As Boolean)
            m_isStarted = Value
        End Set
    End Property
    Public ReadOnly Property IsCancelled() As Boolean Implements IGroupCommandNotification.IsCancelled
        Get
            Return m_isCancelled
        End Get
    End Property
    Public Sub ProcessGroupAsync()
        If Me.IsStarted Then
            Throw New ApplicationException("The command group has already started processing.")
        End If

        ProcessGroupAsync_DoProcess()
    End Sub

    ''' <summary>
    ''' Starts or restarts processing (only use in last instance, after it has completed).
    ''' </summary>
    ''' <remarks>This method is called recursively until processing is complete or cancelled.</remarks>
    Private Sub ProcessGroupAsync_DoProcess()
        ' An empty queue raises AsyncGroupCompleted straight away, so a group with no commands
        ' reports completion and never reports a start.
        If m_qPendingCommands.Count = 0 Then
            Me.IsStarted = False
            'Raise Group Completed Event:
            RaiseEvent AsyncGroupCompleted(Me, New EventArgs)
        Else
            If Not Me.IsStarted Then
                Me.IsStarted = True
                'Raise Group Started Event:
                RaiseEvent AsyncGroupStarted(Me, New EventArgs)
            End If

            If _cmd IsNot Nothing Then RemoveCommandEventHandlers()
            'Execute next command in the stack:
            _cmd = m_qPendingCommands.Dequeue
            ' Handlers are attached before the command starts, so events it raises at once are not
            ' missed.
            AddCommandEventHandlers()

            _cmd.PerformActionAsync()
        End If
    End Sub

    Public Event AsyncActionStarted(ByVal sender As Object, ByVal e As Events.TransferEventArgs) Implements _
       IGroupCommandNotification.AsyncActionStarted
    Public Event AsyncCommandFailed(ByVal sender As Object, ByVal e As Events.TransferEventArgs) Implements _
       IGroupCommandNotification.AsyncCommandFailed
    Public Event AsyncCommandSuccessful(ByVal sender As Object, ByVal e As Events.TransferEventArgs) Implements _
       IGroupCommandNotification.AsyncCommandSuccessful

    Public Event AsyncGroupStarted(ByVal sender As Object, ByVal ignore As EventArgs) Implements _
        IGroupCommandNotification.AsyncGroupStarted
    Public Event AsyncGroupCompleted(ByVal sender As Object, ByVal e As EventArgs) Implements _
       IGroupCommandNotification.AsyncGroupCompleted

    Public Event ProgressChanged(ByVal sender As Object, ByVal e As ProgressEventArgs) Implements _
       IGroupCommandNotification.ProgressChanged

    Private _cmd As ICommandBase
    Private Sub OnAsyncActionStarted(ByVal sender As Object, ByVal e As TransferEventArgs)
        RaiseEvent AsyncActionStarted(sender, e)
    End Sub
    Private Sub OnAsyncCommandEnded(ByVal sender As Object, ByVal e As TransferEventArgs)
        ' Cancellation is only checked when a command ends. The running command finishes, is
        ' reported as failed, and the rest stay queued with no AsyncGroupCompleted.
        If Me.IsCancelled Then
            ' This overwrites any exception the command had already recorded.
            e.TransferCommand.ModelState.Exception = New Exceptions.ActionCancelledException()
            Me.IsStarted = False
            RaiseEvent AsyncCommandFailed(sender, e)
        ElseIf e.TransferCommand.ModelState.Exception IsNot Nothing Then
            ' A failure stops the group: later commands stay queued and AsyncGroupCompleted is not
            ' raised.
            Me.IsStarted = False
            RaiseEvent AsyncCommandFailed(sender, e)
        Else
            'add this command to the list of completed commands:
            LstCompletedCommands.Add(e.TransferCommand)
            ' The next command starts from inside this handler, so the call stack grows with each
            ' command that ends synchronously.
            RaiseEvent AsyncCommandSuccessful(sender, e)

            'pop off the next command:
            ProcessGroupAsync_DoProcess()
        End If
    End Sub
    Private Sub OnProgressNotification(ByVal sender As Object, ByVal e As ProgressEventArgs)
        ' Progress reported off the UI thread is dropped, so subscribers only see calls made on
        ' the UI thread.
        If e.InUIThread Then
            RaiseEvent ProgressChanged(sender, e)
        End If
    End Sub
    Private Sub AddCommandEventHandlers()
        AddHandler _cmd.AsyncActionStarted, AddressOf OnAsyncActionStarted
        AddHandler _cmd.AsyncCommandEnded, AddressOf OnAsyncCommandEnded
        AddHandler _cmd.ProgressNotification, AddressOf OnProgressNotification
    End Sub
    Private Sub RemoveCommandEventHandlers()
        RemoveHandler _cmd.AsyncActionStarted, AddressOf OnAsyncActionStarted
        RemoveHandler _cmd.AsyncCommandEnded, AddressOf OnAsyncCommandEnded
        RemoveHandler _cmd.ProgressNotification, AddressOf OnProgressNotification
    End Sub
    Public Sub RequestCancel() Implements IGroupCommandNotification.RequestCancel
        ' Only sets a flag; the running command is not interrupted.
        m_isCancelled = True
    End Sub

#End Region
#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
            If disposing Then
                ' The last dequeued command is detached and disposed here, along with the completed ones.
                If _cmd IsNot Nothing Then
                    RemoveCommandEventHandlers()
                    _cmd.Dispose()
                End If
                For Each c As ICommandBase In LstCompletedCommands
                    If c IsNot _cmd Then c.Dispose()
                Next
            End If
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
End Class

End Namespace
