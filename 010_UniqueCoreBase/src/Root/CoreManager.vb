' Holds a process-wide ICoreManager and a lazily created CommandProcessor that runs queued
' commands one at a time on a BackgroundWorker. The manager is first looked up in the ASP.NET
' HttpRuntime cache. If it is absent there, a BaseWebCoreManager is created and stored under the
' same key. Commands are wrapped in CommandQueueItem objects and enqueued, and each is started
' when the worker is idle. Their progress events are relayed through the worker to the command. On
' completion the error is recorded, the finished callback runs, and the next item starts.
Imports System.Web
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.Root.Extensions
Imports Unique.Utilities.DataManip
Imports Unique.Utilities.StringManip

Namespace Root
   Public NotInheritable Class CoreManager

#Region " SettingsChanged event "

      Friend Shared Event SettingsChanged(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region


      ''' <summary>
      ''' Used both to read an existing manager from HttpRuntime.Cache and to store a newly created
      ''' one.
      ''' </summary>
      Public Const WebAppCoreControllerAppCacheKey As String = "CoreController"

      ''' <summary>
      ''' Shared fields, so one manager and one processor exist per application domain.
      ''' </summary>
      Private Shared m_manager As ICoreManager
      Private Shared m_commandExecutionManager As CommandProcessor
      ''' <summary>
      ''' One lock object guards both lazy getters, so creating the manager and creating the
      ''' processor are serialized against each other.
      ''' </summary>
      Private Shared m_syncObject As New Object

      Private Sub New()
         ' no op
      End Sub


      ''' <summary>
      ''' Only reports whether the manager exists. Unlike reading Value, it never triggers lookup or
      ''' creation.
      ''' </summary>
      Public Shared ReadOnly Property IsInitialized() As Boolean
         Get
            Return m_manager IsNot Nothing
         End Get
      End Property

      Public Shared Property Value() As ICoreManager
         Get
            ' Double-checked: the outer test skips the lock once the manager is set, and the inner
            ' test stops two waiting threads from both creating one.
            If m_manager Is Nothing Then
               SyncLock m_syncObject
                  If m_manager Is Nothing Then
                     Try
                        ' An empty cache slot gives Nothing and leads to creation below. An object
                        ' that is not an ICoreManager makes CType throw, and that error is wrapped
                        ' by the Catch.
                        m_manager = CType(HttpRuntime.Cache(WebAppCoreControllerAppCacheKey), ICoreManager)
                        If m_manager Is Nothing Then
                           m_manager = New BaseWebCoreManager
                           m_manager.Memory.Cache(WebAppCoreControllerAppCacheKey) = m_manager
                        End If

                     Catch ex As Exception
                        Throw New Exceptions.WelbeNexException("Core Manager not initialized for application", ex)
                     End Try
                  End If
               End SyncLock
            End If

            Return m_manager
         End Get
         Set(p_value As ICoreManager)
            ' Bypasses the lock and the cache. Once a manager is assigned, the getter never
            ' consults HttpRuntime.Cache.
            m_manager = p_value
         End Set
      End Property

      Public Shared ReadOnly Property HasCoreManager() As Boolean
         Get
            Return m_manager IsNot Nothing
         End Get
      End Property

      Public Shared Property CommandExecutionManager() As CommandProcessor
         Get
            ' Created on first read, checked again inside the lock.
            If m_commandExecutionManager Is Nothing Then
               SyncLock m_syncObject
                  If m_commandExecutionManager Is Nothing Then
                     m_commandExecutionManager = New CommandProcessor
                  End If
               End SyncLock
            End If
            Return m_commandExecutionManager
         End Get
         Private Set(ByVal value As CommandProcessor)
            m_commandExecutionManager = value
         End Set
      End Property

      ''' <summary>
      ''' Runs commands strictly one after another: a new item starts only when the worker is idle,
      ''' and each completion starts the next item.
      ''' </summary>
      Public Class CommandProcessor
         Private WithEvents m_asyncWorker As System.ComponentModel.BackgroundWorker
         Private m_lstCommandQueue As New Queue(Of CommandQueueItem)
         Private m_lstActiveCommand As New List(Of Unique.CoreBase.Root.Interfaces.ICommandBase)
         Private WithEvents m_cmdCurrent As CommandQueueItem
         ''' <summary>
         ''' Set only while DoWork is running; the progress handler uses it as a flag to decide
         ''' whether reporting is allowed.
         ''' </summary>
         Private m_asyncArgs As System.ComponentModel.DoWorkEventArgs
         Private ReadOnly m_queueLock As New Object

         Friend Sub New()
            m_asyncWorker = New System.ComponentModel.BackgroundWorker
            ' Needed because ReportProgress throws InvalidOperationException when this is False.
            m_asyncWorker.WorkerReportsProgress = True

         End Sub
         Friend Sub QueueCommand(p_queueData As CommandQueueItem)
            SyncLock m_queueLock
               m_lstCommandQueue.Enqueue(p_queueData)
               ' Calls back into m_queueLock while already holding it, which works because
               ' SyncLock is re-entrant on the same thread.
               RunNextAsyncProcessIfNeeded()
            End SyncLock
         End Sub

         Private Sub RunNextAsyncProcessIfNeeded()
            SyncLock m_queueLock
               ' While busy, the new item waits in the queue; RunWorkerCompleted calls this again
               ' when the worker finishes.
               If m_asyncWorker.IsBusy Then Return
               If m_lstCommandQueue.Count = 0 Then Return


               ' Assigning the WithEvents field moves the ProgressNotification handler from the
               ' previous item to this one.
               m_cmdCurrent = m_lstCommandQueue.Dequeue
               ' The started callback runs on the calling thread, before the work begins.
               m_cmdCurrent.StartedDelegate.Invoke()
               m_asyncWorker.RunWorkerAsync()
            End SyncLock
         End Sub

         ''' <summary>
         ''' Cancels only items that have not started; the command currently in DoWork is not
         ''' touched.
         ''' </summary>
         Public Sub CancelAllPendingCommands()
            Dim objItem As CommandQueueItem

            While m_lstCommandQueue.Count <> 0
               objItem = m_lstCommandQueue.Dequeue
               objItem.Command.Cancel()
            End While

         End Sub

         Private Sub m_asyncWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles m_asyncWorker.DoWork
            m_asyncArgs = e

            Try
               ' Runs on a worker thread. An exception here is captured by BackgroundWorker and
               ' appears as e.Error in RunWorkerCompleted.
               m_cmdCurrent.Command.PerformActionNow()
            Finally
               ' Cleared in Finally, so progress raised after the command returns or throws is
               ' ignored.
               m_asyncArgs = Nothing
            End Try

         End Sub

         Private Sub m_cmdCurrent_ProgressNotification(sender As Object, e As Unique.CoreBase.Root.Events.ProgressEventArgs) Handles m_cmdCurrent.ProgressNotification

            'only report progress from within asyncworker_dowork
            If Me.m_asyncArgs Is Nothing Then Return
            If e.InUIThread Then Return

            ' ReportProgress raises ProgressChanged on the synchronization context that was
            ' current when RunWorkerAsync was called.
            m_asyncWorker.ReportProgress(
               e.PercentComplete,
               e.ProgressMessage
            )
         End Sub

         Private Sub m_asyncWorker_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles m_asyncWorker.ProgressChanged
            ' The message travelled as UserState and is converted back to a string before it is
            ' handed to the command.
            m_cmdCurrent.Command.OnProgressChanged(e.ProgressPercentage, ObjectToString(e.UserState), False)
         End Sub

         Private Sub m_asyncWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_asyncWorker.RunWorkerCompleted
            Dim objCurrent As CommandQueueItem

            objCurrent = m_cmdCurrent
            ' The error is stored on the command's model state instead of being rethrown, so the
            ' queue keeps running after a failed command.
            If e.Error IsNot Nothing Then
               objCurrent.Command.ModelState.Exception = e.Error
            End If
            If objCurrent.FinishedDelegate IsNot Nothing Then
               objCurrent.FinishedDelegate.Invoke()
            End If

            ' Chains to the next queued item, which keeps processing going until the queue is
            ' empty.
            RunNextAsyncProcessIfNeeded()
         End Sub

         Public Delegate Sub CommandFinished()
         Public Delegate Sub CommandStarted()

         ''' <summary>
         ''' Pairs a command with its start and finish callbacks and re-raises the command's
         ''' progress events. The processor therefore only has to handle events from m_cmdCurrent.
         ''' </summary>
         Public Class CommandQueueItem

            ''' <summary>
            ''' WithEvents, so setting Command rewires the forwarding handler to the new command.
            ''' </summary>
            Private WithEvents m_command As ICommandBase
            Private m_startedDelegate As CommandStarted
            Private m_finishedDelegate As CommandFinished

            Friend Sub New(p_command As ICommandBase)
               Me.Command = p_command
            End Sub

            Public Property Command() As ICommandBase
               Get
                  Return m_command
               End Get
               Set(value As ICommandBase)
                  m_command = value
               End Set
            End Property

            Public Property StartedDelegate() As CommandStarted
               Get
                  Return m_startedDelegate
               End Get
               Set(value As CommandStarted)
                  m_startedDelegate = value
               End Set
            End Property

            Public Property FinishedDelegate() As CommandFinished
               Get
                  Return m_finishedDelegate
               End Get
               Set(value As CommandFinished)
                  m_finishedDelegate = value
               End Set
            End Property

            Public Event ProgressNotification(ByVal sender As Object, ByVal e As Events.ProgressEventArgs)


            Private Sub m_command_ProgressNotification(ByVal sender As Object, ByVal e As Events.ProgressEventArgs) Handles m_command.ProgressNotification
               RaiseEvent ProgressNotification(sender, e)

            End Sub
         End Class

      End Class

   End Class

End Namespace
