' Base for commands that send a ModelState through the core manager's transfer, either at once
' with PerformActionNow or by queuing with PerformActionAsync. The constructor creates the
' ModelState, subclasses fill its hashtable, and ThrowErrorIfFailed turns an exception recorded in
' the ModelState into an ApplicationException. Queued items are given the CommandStarted and
' CommandFinished delegates, which raise AsyncActionStarted and AsyncCommandEnded. Neither event
' is raised once the command is disposed.
Imports System.ComponentModel
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root.Events
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.BusinessBase
Imports Unique.Utilities.Constants

Namespace Root
   Public MustInherit Class CommandBase
      Inherits DisposableBase
      Implements ICommandBase


      Public Event AsyncActionStarted As ICommandBase.AsyncActionStartedEventHandler Implements ICommandBase.AsyncActionStarted
      Public Event AsyncCommandEnded As ICommandBase.AsyncCommandEndedEventHandler Implements ICommandBase.AsyncCommandEnded
      Public Event ProgressNotification As ICommandBase.ProgressNotificationEventHandler Implements ICommandBase.ProgressNotification

      Private Sub CommandFinished()
         If IsDisposed Then Return
         RaiseEvent AsyncCommandEnded(Me, New TransferEventArgs(Me))
      End Sub
      Private Sub CommandStarted()
         If IsDisposed Then Return
         RaiseEvent AsyncActionStarted(Me, New TransferEventArgs(Me))
      End Sub


      Protected Sub New()
         CanCancel = True
         ' ActionKey is an overridable property read here, during base construction. A derived
         ' class whose key comes from its own constructor therefore returns Nothing at this point.
         ' GeneralCommandBase and GeneralSelectCommandBase set ModelState.ActionKey again after
         ' their fields are filled.
         ModelState = New ModelState(ActionKey)
      End Sub
      Public Sub OnProgressChanged(percentComplete As Integer, progressMessage As String, Optional isAsync As Boolean = True) Implements ICommandBase.OnProgressChanged

         ' InUIThread is the inverse of isAsync, so the default isAsync = True gives InUIThread =
         ' False.
         Dim e As New ProgressEventArgs(Me) With {.PercentComplete = percentComplete, .ProgressMessage = progressMessage, .InUIThread = Not isAsync}
         RaiseEvent ProgressNotification(Me, e)


      End Sub
      Public MustOverride ReadOnly Property ActionKey() As String Implements ICommandBase.ActionKey
      Public MustOverride ReadOnly Property FriendlyDisplayProgressText() As String Implements ICommandBase.FriendlyDisplayProgressText
      ''' <summary>
      ''' Resolved through Root.CoreManager.Value on each access.
      ''' </summary>
      Protected ReadOnly Property Manager As ICoreManager
         Get
            Return Root.CoreManager.Value
         End Get
      End Property
      Public Sub PerformActionAsync() Implements ICommandBase.PerformActionAsync
         Dim ccQueue As New Root.CoreManager.CommandProcessor.CommandQueueItem(Me)
         ccQueue.StartedDelegate = AddressOf CommandStarted
         ccQueue.FinishedDelegate = AddressOf CommandFinished

         ' Only queues the command; it does not run here.
         Root.CoreManager.CommandExecutionManager.QueueCommand(ccQueue)
      End Sub
      Public Sub PerformActionNow() Implements ICommandBase.PerformActionNow


         ' Set before the disposed check. The Finally block clears it even when the run throws, so
         ' InProgress is True only while this method runs.
         m_inProgress = True

         Try
            If IsDisposed Then Throw New ApplicationException("Cannot execute a disposed command")

            PerformActionNow_RunCommand()

         Finally
            m_inProgress = False
         End Try

      End Sub
      ''' <summary>
      ''' An overridable hook. By default it hands the whole ModelState to
      ''' Manager.Transfer.DoTransfer.
      ''' </summary>
      Protected Overridable Sub PerformActionNow_RunCommand()
         Manager.Transfer.DoTransfer(ModelState)
      End Sub
      ''' <summary>
      ''' Records an ActionCancelledException, so a later ThrowErrorIfFailed throws with it as the
      ''' inner exception. It then raises AsyncCommandEnded at once. CanCancel is not consulted
      ''' here.
      ''' </summary>
      Public Sub Cancel() Implements ICommandBase.Cancel
         ModelState.Exception = New ActionCancelledException
         CommandFinished()
      End Sub


      Private m_inProgress As Boolean
      Public ReadOnly Property InProgress() As Boolean Implements ICommandBase.InProgress
         Get
            Return m_inProgress
         End Get
      End Property

      Protected m_modelState As ModelState
      ''' <summary>
      ''' Contains the requested action data, and response data
      ''' </summary>
      ''' <value></value>
      ''' <returns></returns>
      ''' <remarks></remarks>
      Public Property ModelState() As ModelState Implements ICommandBase.ModelState
         Get
            Return m_modelState
         End Get
         Friend Set(ByVal value As ModelState)
            m_modelState = value
         End Set
      End Property

      ''' <summary>
      ''' Maps the interface's IsDisposed onto the value kept by DisposableBase.
      ''' </summary>
      Private ReadOnly Property ICommandBase_IsDisposed() As Boolean Implements ICommandBase.IsDisposed
         Get
            Return MyBase.IsDisposed
         End Get

      End Property

      Private m_canCancel As Boolean
      Public Property CanCancel() As Boolean Implements ICommandBase.CanCancel
         Get
            Return m_canCancel
         End Get
         Set(ByVal Value As Boolean)
            m_canCancel = Value
         End Set
      End Property

      ''' <summary>
      ''' The failure stays in ModelState.Exception until this is called. It is then wrapped as the
      ''' inner exception.
      ''' </summary>
      Public Sub ThrowErrorIfFailed()
         Dim mdlState = Me.ModelState

         If mdlState.Exception IsNot Nothing Then
            Throw New ApplicationException("Remote command failed.", mdlState.Exception)
         End If
      End Sub
   End Class
End Namespace
