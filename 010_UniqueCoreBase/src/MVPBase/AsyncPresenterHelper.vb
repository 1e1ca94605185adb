Imports System.ComponentModel
Imports System
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Cancel

Namespace MVPBase

#Region "RUNNING << INTERFACES >> "

	''' <summary>
	''' Each call is passed to every view in array order. Nothing entries are skipped, so one view
	''' may be absent without failing the rest.
	''' </summary>
	Public Class MultiView
		Implements IProgressView

		''' <summary>
		''' Sets the views.
		''' </summary>
		''' <value>The views.</value>
		''' <remarks></remarks>
		Private Property Views() As IStandardView()

        ''' <summary>
        ''' Calling with no arguments gives an empty array, and then every call is a no-op.
        ''' </summary>
        Sub New(ByVal ParamArray p_views() As IStandardView)
            Views = p_views
        End Sub

        ''' <summary>
		''' Begins the process.
		''' </summary>
		''' <remarks></remarks>
		Public Sub BeginProcess() Implements IProgressView.BeginProcess
			'Views can be null (generic views, for example)
			For Each oView As IStandardView In Views
				If oView Is Nothing Then
					'Do nothing
				Else
					oView.BeginProcess()
				End If
			Next
		End Sub

		''' <summary>
		''' Ends the process.
		''' </summary>
		''' <remarks></remarks>
		Public Sub EndProcess() Implements IProgressView.EndProcess
			'Views can be null (generic views, for example)
			For Each oView As IStandardView In Views
				If oView Is Nothing Then
					'Do nothing
				Else
					oView.EndProcess()
				End If
			Next
		End Sub

		''' <summary>
		''' Shows the error.
		''' </summary>
		''' <param name="ex">The ex.</param>
		''' <remarks></remarks>
		Public Sub ShowError(ByVal ex As Exception) Implements IProgressView.ShowError
			'Views can be null (generic views, for example)
			For Each oView As IStandardView In Views
				If oView Is Nothing Then
					'Do nothing
				Else
					oView.ShowError(ex)
				End If
			Next
		End Sub

		''' <summary>
		''' Updates the progress.
		''' </summary>
		''' <param name="progressText">The progress text.</param>
		''' <remarks></remarks>
		Public Sub UpdateProgress(ByVal progressText As String) Implements IProgressView.UpdateProgress
			'Views can be null (generic views, for example)
			For Each oView As IStandardView In Views
				If oView Is Nothing Then
					'Do nothing
				Else
					oView.UpdateProgress(progressText)
				End If
			Next
		End Sub

	End Class

#End Region

	''' <summary>
	''' The event args which are passed when the user adds a DoWork subroutine.
	''' </summary>
	''' <remarks></remarks>
	Public Class AsyncDoWorkEventArgs
		Inherits DoWorkEventArgs

		Private m_AsyncHelper As AsyncPresenterHelper

		''' <summary>
		''' Friend, so only AsyncPresenterHelper creates these args and AsyncHelper always points at
		''' the helper running the work.
		''' </summary>
		Friend Sub New(ByVal p_helper As AsyncPresenterHelper, ByVal argument As Object)
			MyBase.New(argument)
			m_AsyncHelper = p_helper
		End Sub

		''' <summary>
		''' Gets the async helper (if you missed this in any event, or wish to raise another event, please don't store this as the reference to raise a DoWork again - only RaiseEvent - however you can use this to report progress or retrieve the cancel value, etc.).
		''' </summary>
		''' <value>The async helper.</value>
		''' <remarks></remarks>
		Public ReadOnly Property AsyncHelper() As AsyncPresenterHelper
			Get
				Return m_AsyncHelper
			End Get
		End Property

	End Class


	''' <summary>
	''' Pass the same helper class to the view during calls to BeginProcess or ReportProgress.
	''' </summary>
	''' <remarks></remarks>
    Public Class AsyncPresenterHelper
        Implements ICancellable

#Region "Running"

		Private WithEvents m_bgProcess As BackgroundWorker
		Private m_watchProgress As Stopwatch

		''' <summary>
		''' Gets or sets the view.
		''' </summary>
		''' <value>The view.</value>
		''' <remarks></remarks>
		Private Property View() As IProgressView

        ''' <summary>
        ''' View must not be Nothing: BeginProcess, progress and completion all call it without a
        ''' check.
        ''' </summary>
        Sub New(ByVal p_view As IProgressView)
            View = p_view
        End Sub

        ''' <summary>
		''' Begins the async process (provided any inheriting classes call the base function).
		''' </summary>
		''' <param name="p_argument">The passed argument.</param>
		''' <remarks></remarks>
		Public Sub BeginProcess(ByVal p_argument As Object, ByVal p_throwErrorIfAlreadyRunning As Boolean)
			' The worker is created before the view is told anything. If a run is already active
			' and p_throwErrorIfAlreadyRunning is True, the exception comes before
			' View.BeginProcess.
			CreateWorker(p_throwErrorIfAlreadyRunning)
			m_isCancelled = False

			m_watchProgress = Stopwatch.StartNew
			View.BeginProcess()
			' DoWork is raised on a thread-pool thread. Handlers must report to the view through
			' ReportProgress rather than touching it directly.
			m_bgProcess.RunWorkerAsync(p_argument)
		End Sub

		''' <summary>
		''' This will call all other overloads - you should probably be reporting new progress to the user as well.
		''' </summary>
		''' <param name="currentRecordCount">The currently processed record (i.e. 1 for first, 11 for 11th, etc.).</param>
		''' <remarks>This is used to update progress and ensure the percentage is 100% for the final event.</remarks>
		Public Sub ReportProgress(ByVal currentRecordCount As Integer)
			' String.Empty rather than Nothing matters for a count of 0. ReportProgress(0) then
			' shows empty text instead of "0 items processed."
			m_totalProcessed = currentRecordCount
			ReportProgress(currentRecordCount, String.Empty)
		End Sub

		''' <summary>
		''' This will autoincrement the current progress.
		''' </summary>
		''' <remarks>Used to keep track of total records actually processed.</remarks>
		Private m_totalProcessed As Integer

		''' <summary>
		''' 
		''' </summary>
		''' <remarks><paramref name="userState">We're taking Object and assuming in the view each object we get can be ToStringed easily.  This means that we can support whatever the user passed to us - bonus points!</paramref></remarks>
		Public Sub ReportProgress(ByVal currentRecordCount As Integer, ByVal userState As Object)
			' Storing the count lets ReportNextRecord continue from it. ReportProgress(5) followed
			' by ReportNextRecord reports 6.
			m_totalProcessed = currentRecordCount
			' This is only valid between BeginProcess and completion, because the completed
			' handler sets the worker to Nothing. The value is a record count, not a percentage.
			m_bgProcess.ReportProgress(currentRecordCount, userState)
		End Sub

		''' <summary>
		''' If you wish to report any progress to the user that's unrelated to processing a record (but an error was thrown, for example, which should be visible for the user), you can report that here.  In the normal flow of handling a recordcount (from 1 to n for every record processed), please do not just call this over and over - you can cycle progress (i.e. the window now shows that message).  On every call, it does the following:
		'''    *DELETES all messages in any bounded view thus far.
		'''    *Add the given message.
		''' </summary>
		''' <param name="userState"></param>
		''' <remarks></remarks>
		Public Sub ReportProgress(ByVal userState As Object)
            ' Progress 0 with a non-Nothing state is the text-only signal. If userState is
            ' Nothing, the view shows "0 items processed." instead.
            m_bgProcess.ReportProgress(0, userState)
        End Sub

        ''' <summary>
        ''' Increases the reported record count.  Useful if you only wish to report (report) that you've processed the next record, but don't care which number.  Note <b>this starts from 1 each time the async process is started.</b>
        ''' </summary>
        ''' <remarks>The order in which these are reported are important.  If you process 5 records, the sixth BackgroundWorker progress reported record (counting from 1) will be 6.  HOWEVER since this is running in the background, it may still be in a queue when you hit the return key and the final, completed event runs and reports 99/99 (i.e. StandardPresenter assumes 99% completion before going to the "completed" status).  However, just as the "completed event" is being raised, the BackgroundWorker's finished process then reports progress of 1/99 (as runs right before the completed event is finally run).  This will prevent another async process for running again until the previous async one is completed (when the pointer is null).
        ''' The pointer will be null even if the rest of the code has run, but the UI hasn't updated yet and the user hits F5 (which is not polite), and all's good (in theory).
        ''' </remarks>
        Private Sub ReportNextRecord()
            ' This counts on from the last value set by any ReportProgress overload or earlier
            ' increment.
            m_totalProcessed += 1
            m_bgProcess.ReportProgress(m_totalProcessed, String.Empty)
        End Sub

        ''' <summary>
		''' Cancels the process.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CancelProcess()
			' The flag is set even when no worker exists. It stays True until Cancel is set to
			' False or BeginProcess starts a new run.
			m_isCancelled = True
			If m_bgProcess Is Nothing Then Return
			' CancelAsync only sets CancellationPending. Work stops only if the DoWork handler
			' checks IsCancelled and sets e.Cancel.
			If m_bgProcess.IsBusy Then
				m_bgProcess.CancelAsync()
			End If
        End Sub

        Private m_isCancelled As Boolean
        ''' <summary>
        ''' Gets a value indicating whether this instance is cancelled.
        ''' </summary>
        ''' <value><c>true</c> if this instance is cancelled; otherwise, <c>false</c>.</value>
        ''' <remarks></remarks>
        Public ReadOnly Property IsCancelled() As Boolean
            Get
                ' After completion the worker is Nothing, so only the local flag counts.
                Return m_isCancelled OrElse ((m_bgProcess IsNot Nothing) AndAlso (m_bgProcess.CancellationPending))
            End Get
        End Property

        ''' <summary>
        ''' Handles the DoWork event of the m_bgProcess control.
        ''' </summary>
        ''' <param name="sender">The source of the event.</param>
        ''' <param name="e">The <see cref="System.ComponentModel.DoWorkEventArgs"/> instance containing the event data.</param>
        ''' <remarks></remarks>
        Private Sub m_bgProcess_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles m_bgProcess.DoWork
            OnDoWork(sender, e)
        End Sub

        ''' <summary>
        ''' Handles the ProgressChanged event of the m_bgProcess control.
        ''' </summary>
        ''' <param name="sender">The source of the event.</param>
        ''' <param name="e">The <see cref="System.ComponentModel.ProgressChangedEventArgs"/> instance containing the event data.</param>
        ''' <remarks></remarks>
        Private Sub m_bgProcess_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles m_bgProcess.ProgressChanged
            'A progress of 0 with a user state shows the user state as text.
            If (e.UserState IsNot Nothing) AndAlso (e.ProgressPercentage = 0) Then
                ' ProgressChanged is raised through the worker's async operation, on the starting
                ' thread when that thread has a synchronization context, so views are updated on
                ' that thread.
                View.UpdateProgress(e.UserState.ToString)
            Else
                ' For example, a report of 12 shows "12 items processed."
                View.UpdateProgress(e.ProgressPercentage.ToString & " items processed.")
            End If

        End Sub

        ''' <summary>
        ''' Handles the RunWorkerCompleted event of the m_bgProcess control.
        ''' </summary>
        ''' <param name="sender">The source of the event.</param>
        ''' <param name="e">The <see cref="System.ComponentModel.RunWorkerCompletedEventArgs"/> instance containing the event data.</param>
        ''' <remarks></remarks>
        Private Sub m_bgProcess_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles m_bgProcess.RunWorkerCompleted
			' The worker is disposed and cleared before the events below are raised. A handler can
			' then start a new run with p_throwErrorIfAlreadyRunning True without hitting the
			' already-running exception.
			DisposeWorker()
			m_watchProgress.Stop()

			Try
				' On error the view is ended, then given the message and the exception.
				' RunWorkerCompletedSuccessfully is not raised.
				If e.Error IsNot Nothing Then
					View.EndProcess()
					View.UpdateProgress("Error:  " & e.Error.Message)
					View.ShowError(e.Error)
				Else
					'Must report completion after ThreadPool events have completed.
					View.UpdateProgress(String.Empty)
					View.EndProcess()

					'If there was an error or the user has cancelled, don't say "Completed Successfully :D"
					If e.Error Is Nothing AndAlso Not e.Cancelled Then
						OnRunWorkerCompletedSuccessfully(e)
					End If
				End If
			Finally
				' AfterRunWorkerCompleted is raised on every path, even when a view call above
				' throws.
				OnAfterRunWorkerCompleted(e)
			End Try
		End Sub

		''' <summary>
		''' Create a new instance of the background worker.
		''' </summary>
		''' <remarks></remarks>
		Private Sub CreateWorker(ByVal p_throwErrorIfAlreadyRunning As Boolean)
			' A worker is Nothing only after completion, so this check means "a run has not
			' finished yet".
			If m_bgProcess IsNot Nothing Then
                If p_throwErrorIfAlreadyRunning Then
                    Throw New ApplicationException("Background worker is already running.  Cannot run the same async process more than once.")
                End If
                'Otherwise continue creating a new instance.
			End If

            ' With the throw option False the old worker is replaced without being cancelled or
            ' disposed. WithEvents unhooks these handlers from it, so its later progress and
            ' completion are never seen.
            m_bgProcess = New BackgroundWorker()
            ' Both flags are required: ReportProgress and CancelAsync throw
            ' InvalidOperationException when they are off.
            m_bgProcess.WorkerReportsProgress = True
            m_bgProcess.WorkerSupportsCancellation = True
        End Sub

		''' <summary>
		''' Disposes the worker.
		''' </summary>
		''' <remarks></remarks>
		Private Sub DisposeWorker()
			ObjectHelper.DisposeExistingObject(m_bgProcess)
			m_bgProcess = Nothing
		End Sub

#End Region

#Region "DoWork"
		''' <summary>
		''' The event argument when our background worker runs a new thread.
		''' </summary>
		''' <param name="sender">The sender.</param>
		''' <param name="e">The <see cref="MVPBase.AsyncDoWorkEventArgs"/> instance containing the event data.</param>
		''' <remarks></remarks>
		Public Event DoWork(ByVal sender As Object, ByVal e As AsyncDoWorkEventArgs)

		''' <summary>
		''' RaiseEvent.
		''' </summary>
		''' <param name="e">The <see cref="AsyncDoWorkEventArgs"/> instance containing the event data.</param>
		''' <remarks></remarks>
        Private Sub OnDoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
            ' Handlers get the helper through the args so they can report progress and read
            ' IsCancelled. The original argument is passed through.
            Dim args As AsyncDoWorkEventArgs = New AsyncDoWorkEventArgs(Me, e.Argument)
            RaiseEvent DoWork(sender, args)

            ' Cancel and Result are copied back so RunWorkerCompleted sees them. Without this,
            ' Cancelled would be False and Result Nothing. An exception thrown by a handler
            ' reaches the completed handler as e.Error.
            e.Cancel = args.Cancel
            e.Result = args.Result
        End Sub
#End Region

#Region "RunWorkerCompleted (No Error)"

		''' <summary>
		''' The event argument when our background worker runs a new thread.
		''' </summary>
		''' <param name="sender">The sender.</param>
		''' <param name="e">The <see cref="AsyncCompletedEventArgs"/> instance containing the event data.</param>
		''' <remarks></remarks>
		Public Event RunWorkerCompletedSuccessfully(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs)

		''' <summary>
		''' RaiseEvent.
		''' </summary>
		''' <param name="e">The <see cref="System.ComponentModel.RunWorkerCompletedEventArgs"/> instance containing the event data.</param>
		''' <remarks></remarks>
        Private Sub OnRunWorkerCompletedSuccessfully(ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
            ' Reading e.Result throws when Error or Cancelled is set. This is only called for runs
            ' with neither.
            Dim args As AsyncCompletedEventArgs = New AsyncCompletedEventArgs(e.Result, e.Error, e.Cancelled)
            RaiseEvent RunWorkerCompletedSuccessfully(Me, args)
        End Sub

#End Region

#Region "AfterRunWorkerCompleted (Error or success)"

		''' <summary>
		''' The event argument when our background worker runs a new thread.
		''' </summary>
		''' <param name="sender">The sender.</param>
		''' <param name="e">The <see cref="System.ComponentModel.RunWorkerCompletedEventArgs"/> instance containing the event data.</param>
		''' <remarks></remarks>
		Public Event AfterRunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)

		''' <summary>
		''' RaiseEvent.
		''' </summary>
		''' <param name="e">The <see cref="System.ComponentModel.RunWorkerCompletedEventArgs"/> instance containing the event data.</param>
		''' <remarks></remarks>
		Private Sub OnAfterRunWorkerCompleted(ByVal e As RunWorkerCompletedEventArgs)
			RaiseEvent AfterRunWorkerCompleted(Me, e)
		End Sub

#End Region

#Region "Implements ICancellable"

        ''' <summary>
        ''' Gets or sets a value indicating whether this instance is cancelled.
        ''' </summary>
        ''' <value><c>true</c> if this instance is cancelled; otherwise, <c>false</c>.</value>
        ''' <remarks></remarks>
        Public Property Cancel() As Boolean Implements ICancellable.Cancel
            Get
                Return IsCancelled
            End Get
            Set(ByVal value As Boolean)
                ' Setting True cancels. Setting False only clears the local flag, so a pending
                ' worker cancellation still makes Cancel read True.
                If value Then
                    CancelProcess()
                Else
                    m_isCancelled = False
                End If
            End Set
        End Property

#End Region

    End Class

    ''' <summary>
	''' The event data passed when an async process has completed successfully.
	''' </summary>
	''' <remarks></remarks>
	Public Class AsyncCompletedEventArgs
		Inherits RunWorkerCompletedEventArgs
		''' <summary>
		''' Friend, so these args are only created by AsyncPresenterHelper for clean completions.
		''' </summary>
		Friend Sub New(ByVal result As Object, ByVal asyncError As Exception, ByVal cancelled As Boolean)
			MyBase.New(result, asyncError, cancelled)
		End Sub

	End Class

End Namespace
