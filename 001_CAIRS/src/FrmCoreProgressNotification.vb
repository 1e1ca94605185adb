' A small status window that docks at the bottom-right of the screen's working area and reports
' progress, either for a group of asynchronous commands or for an operation the caller drives
' directly. When it is built with a group notification object, that object's events drive the
' form. Group start shows it, each action start sets the text and the cancel button, and progress
' updates the bar. A failure switches the form to the error state, and group completion closes it.
' One button serves as both Cancel and Error Details, depending on whether an exception is stored,
' and InitializeAndShow clears that exception so each new run starts with Cancel.
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.View
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.TextFormatting
Imports UI = Unique.CAIRS.UI
Imports System.Windows.Forms

' *********************************************************************************************************************
'   Class       : FrmCoreProgressNotification
'   Inherits    : Form
'   Purpose     : Core Progress Notification form.
' *********************************************************************************************************************

Public Class FrmCoreProgressNotification

	''' <summary>
	''' Builds a form that is not bound to any group and is already in the error state. ShowProgress
	''' first sets the heading to the exception message, and ShowError keeps that heading because it
	''' passes lblCurrentProcess.Text back in.
	''' </summary>
	Public Shared Function ShowForError(ByVal ex As Exception) As FrmCoreProgressNotification
		Dim ret = New FrmCoreProgressNotification
		ret.ShowProgress(ex.Message)
		ret.ShowError(ex)
		Return ret
	End Function

#Region "Members"

	''' <summary>
	''' Stays Nothing when the parameterless constructor is used, and cancel then goes out through
	''' the RequestCancel event instead. It is cleared on closing so that later group events no
	''' longer update this form.
	''' </summary>
	Private WithEvents m_coreActionGroup As Unique.CoreBase.Root.Interfaces.IGroupCommandNotification

	''' <summary>
	''' While this is set, the button opens the error details instead of cancelling;
	''' InitializeAndShow resets it.
	''' </summary>
	Private m_exception As Exception
#End Region

#Region "Constructors"

	Sub New(ByVal p_coreActionGroup As Unique.CoreBase.Root.Interfaces.IGroupCommandNotification)
		Me.New()
		m_coreActionGroup = p_coreActionGroup

	End Sub

	''' <summary>
	''' Each instance gets a fresh GUID, which outside code can read but only this class can set.
	''' </summary>
	Sub New()

		Me.InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		Me.LoadReferenceGUID = Guid.NewGuid

	End Sub

#End Region

#Region "Methods"


	''' <summary>
	''' Raised by the button only when there is neither a stored exception nor a bound group, so
	''' callers driving the form directly can stop their own work.
	''' </summary>
	Public Event RequestCancel(ByVal sender As Object, ByVal e As System.EventArgs)

	Public Sub ShowProgress(ByVal progressText As String)
		InitializeAndShow()
		ShowProgress_SetProperties(progressText, False)
	End Sub

	Public Sub ShowProgress(ByVal progressText As String, ByVal supportCancellation As Boolean)
		InitializeAndShow()
		ShowProgress_SetProperties(progressText, supportCancellation)
	End Sub

	''' <summary>
	''' Used by the public entry points and by the action-started handler. It switches to the
	''' spinner and hides the percentage bar, which ProgressChanged shows again once a non-zero
	''' percentage arrives.
	''' </summary>
	Private Sub ShowProgress_SetProperties(ByVal progressText As String, ByVal supportCancellation As Boolean)
		Me.lblCurrentProcess.Text = progressText
		Me.lblProgressDetails.Text = "Processing . . ."
		Me.btnCancelOrViewError.Visible = supportCancellation
		Me.loadIndicator.Active = True

		'Hide progBar, show loading indicator
		Me.progBar.Visible = False
	End Sub

	''' <summary>
	''' Shows a static notice with a red, stopped indicator and no button, so the user cannot cancel
	''' or open details from this state.
	''' </summary>
	Public Sub ShowMessage(ByVal progressText As String, ByVal detailText As String)
		Me.lblCurrentProcess.Text = progressText
		Me.lblProgressDetails.Text = detailText
		Me.btnCancelOrViewError.Visible = False
		Me.loadIndicator.Color = Color.Red
		Me.loadIndicator.Active = False

		'Hide progBar
		Me.progBar.Visible = False
	End Sub

	Public Sub EndProgress()
		Me.loadIndicator.Active = False
		Me.Close()
	End Sub

	''' <summary>
	''' If showDirectMessageText is Nothing, the exception type decides what is shown. True forces
	''' the raw message, and False forces the generic prompt.
	''' </summary>
	Public Sub ShowError(ByVal ex As Exception, Optional ByVal showDirectMessageText As Boolean? = Nothing)

		If Not Me.Visible Then
			'Ensure the form is visible so that the user may give attention to it.
			InitializeAndShow()
		End If

		' Passing the current heading back keeps it. This call also hides the button and starts
		' the indicator, and the lines below then stop the indicator, turn it red and show the
		' button.
		ShowProgress_SetProperties(Me.lblCurrentProcess.Text, False)
		Me.loadIndicator.Color = Color.Red
		Me.loadIndicator.Active = False
		m_exception = ex
		Me.btnCancelOrViewError.Text = "&Error Details"
		Me.btnCancelOrViewError.Enabled = True
		Me.btnCancelOrViewError.Visible = True

		'Decide whether to show a short message or a suggestion to view the full message (non technical user).
		'Specificaly allow the caller to force the decision.
		'use custom error messages only
		If Not showDirectMessageText.HasValue Then
			' Only these two exception types are treated as carrying user-facing text; every other
			' type gets the prompt to click Error Details.
			If TypeOf ex Is Unique.Utilities.UniqueException Then
				showDirectMessageText = True
			ElseIf TypeOf ex Is Unique.CoreBase.Exceptions.InformationMessageException Then
				showDirectMessageText = True
			Else
				showDirectMessageText = False
			End If
		End If

		If showDirectMessageText.Value Then
			Me.lblProgressDetails.Text = ex.Message
		Else
			Me.lblProgressDetails.Text = "Failed! Click 'Error Details' for more information"
		End If

	End Sub

	Public Sub CloseWithDelay()
		CloseWithDelay(TimeSpan.FromSeconds(2), "Operation completed.")
	End Sub

	Public Sub CloseWithDelay(ByVal totalDelay As TimeSpan, ByVal closingMessage As String)
		ShowProgress(closingMessage)
		CloseWithDelay(totalDelay)
	End Sub

	''' <summary>
	''' The Windows Forms timer ticks on the UI thread, so closing from the tick is allowed. For
	''' example, the default two seconds gives an Interval of 2000. CInt overflows for delays beyond
	''' about 24.8 days.
	''' </summary>
	Public Sub CloseWithDelay(ByVal totalDelay As TimeSpan)
		Dim t As New Timer
		AddHandler t.Tick, AddressOf FinishClose
		t.Interval = CInt(totalDelay.TotalMilliseconds)
		t.Start()
	End Sub

	''' <summary>
	''' The sender is the timer created in CloseWithDelay, and it is handed to DisposeExistingObject
	''' before the form closes.
	''' </summary>
	Private Sub FinishClose(ByVal sender As Object, ByVal e As EventArgs)
		ObjectHelper.DisposeExistingObject(sender)
		Me.Close()
	End Sub

	Private Sub m_coreActionGroup_AsyncActionStarted(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs) Handles m_coreActionGroup.AsyncActionStarted
		ShowProgress_SetProperties(e.TransferCommand.FriendlyDisplayProgressText, e.TransferCommand.CanCancel)
	End Sub

	Private Sub m_coreActionGroup_AsyncCommandFailed(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs) Handles m_coreActionGroup.AsyncCommandFailed
		' A failure that arrives after the user asked to cancel closes the form quietly instead of
		' reporting an error.
		If m_coreActionGroup.IsCancelled Then
			Me.Close()
		Else
			ShowError(e.TransferCommand.ModelState.Exception)
		End If
	End Sub

	''' <summary>
	''' Clears the details and stops the spinner but leaves the form open; the form closes on
	''' AsyncGroupCompleted.
	''' </summary>
	Private Sub m_coreActionGroup_AsyncCommandSuccessful(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs) Handles m_coreActionGroup.AsyncCommandSuccessful
		Me.lblProgressDetails.Text = String.Empty
		Me.loadIndicator.Active = False
	End Sub

	Private Sub m_coreActionGroup_AsyncGroupCompleted(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_coreActionGroup.AsyncGroupCompleted
		Me.Close()
	End Sub

	''' <summary>
	''' Resets the form for a new run. The stored exception is cleared first, so the button reverts
	''' to Cancel even when the form is disposed and the method returns early.
	''' </summary>
	Private Sub InitializeAndShow()
		Me.m_exception = Nothing
		Me.btnCancelOrViewError.Text = "&Cancel"
		If Me.IsDisposed Then
			Return
		End If

		Dim monitorWorkingArea As Rectangle = My.Computer.Screen.WorkingArea
		Dim formSize As Size = Me.Size

		Me.lblCurrentProcess.Text = String.Empty
		Me.lblProgressDetails.Text = String.Empty
		Me.loadIndicator.Color = SystemColors.HotTrack
		Me.loadIndicator.Active = True

		' The form is placed only while hidden, so a visible form stays where the user moved it.
		' Its right and bottom edges meet the working area's edges: for example, a 1920x1040 area
		' and a 400x120 form give a location of (1520, 920).
		If Not Me.Visible Then
			' Ensure we don't cover up the application task bar
			Me.Location = New System.Drawing.Point(monitorWorkingArea.Right - formSize.Width, monitorWorkingArea.Bottom - formSize.Height)

			Me.Show()
		End If
	End Sub

	Private Sub m_coreActionGroup_AsyncGroupStarted(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_coreActionGroup.AsyncGroupStarted
		InitializeAndShow()
	End Sub

	Private Sub m_coreActionGroup_ProgressChanged(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.ProgressEventArgs) Handles m_coreActionGroup.ProgressChanged
		Me.lblProgressDetails.Text = e.ProgressMessage
		' A value of zero hides the bar. Values outside 0 to 100 still update the text and the
		' bar's visibility but leave the bar's value untouched.
		Me.progBar.Visible = Not e.PercentComplete = 0
		If e.PercentComplete >= 0 And e.PercentComplete <= 100 Then
			Me.progBar.Value = e.PercentComplete
			' Reaching 100 stops the spinner while the form stays open.
			If e.PercentComplete = 100 Then
				Me.loadIndicator.Active = False
			End If
		End If
	End Sub

	Private Sub FrmCoreProgressNotification_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Me.loadIndicator.Active = False
		' Dropping the WithEvents reference detaches its handlers, so a group that finishes after
		' closing does not call Close or ShowError on this form.
		m_coreActionGroup = Nothing
	End Sub
#End Region

	Private m_loadReferenceGUID As Guid
	Public Property LoadReferenceGUID As Guid
		Get
			Return m_loadReferenceGUID
		End Get
		Private Set(ByVal value As Guid)
			m_loadReferenceGUID = value
		End Set
	End Property

	''' <summary>
	''' A stored exception takes priority and opens the error dialog. Otherwise cancellation goes to
	''' the bound group if there is one, or to RequestCancel listeners if not. In both cancel paths
	''' the button is disabled, so a run can be cancelled only once.
	''' </summary>
	Private Sub btnCancelOrViewError_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelOrViewError.Click
		'If an exception has been specified then show this error form instead of booting the error up to CAIRS MDI.
		If m_exception IsNot Nothing Then
			DisplayMessage.ShowErrorForm(Me, m_exception, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
		ElseIf Me.m_coreActionGroup IsNot Nothing Then
			Me.btnCancelOrViewError.Enabled = False
			Me.btnCancelOrViewError.Text = "Cancelling ..."
			Me.m_coreActionGroup.RequestCancel()
		Else
			Me.btnCancelOrViewError.Enabled = False
			Me.btnCancelOrViewError.Text = "Cancelling ..."
			RaiseEvent RequestCancel(Me, EventArgs.Empty)
		End If

	End Sub
End Class
