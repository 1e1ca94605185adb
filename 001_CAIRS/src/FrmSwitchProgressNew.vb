Imports Unique.Utilities

''' <summary>
''' Shows the progress of a switch script request and lets the user cancel it
''' while it is waiting.
''' </summary>
''' <remarks></remarks>
Public Class FrmSwitchProgressNew

#Region " Custom Events "
#Region "Pre-compiler Definitions"
    Public Event RequestCompletedSuccessfully(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
    Public Event RequestFailed(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
#End Region

#End Region

#Region "Private Variables"
    Private m_success As Boolean
    Private m_RequestID As Guid
    Private m_startPnt As Point
    Private m_frmOwner As CAIRSDetailsFormBase
    Private m_IsCancelled As Boolean = False
#End Region

#Region "Constructors"
    '-------------------------------------------------------------------------
    '   Constructor (default)
    '
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
#End Region

#Region "EventHandlers"
    Private Sub UltraLabel_Heading_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraLabel_Heading.MouseMove
        If e.Button = MouseButtons.Left Then
            ' Moves the form by the cursor's offset from the grab point, which keeps that point
            ' under the cursor. For example, grabbed at (20,5) and moved to (25,7), the form
            ' shifts by (5,2).
            Me.Location = New Point(Me.Left - (m_startPnt.X - e.X), Me.Top - (m_startPnt.Y - e.Y))
        End If
    End Sub

    Private Sub UltraLabel_Heading_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraLabel_Heading.MouseDown
        UltraLabel_Heading.Focus()
        ' Grab point within the label, in label coordinates, used by MouseMove.
        m_startPnt = New Point(e.X, e.Y)
    End Sub

#End Region

#Region "Properties"

    '------------------------------------------------------------------
    ' (Title) property
    '
    Public Property Title() As String
        Get
            Return Me.Text
        End Get
        Set(ByVal Value As String)
            ' Update repaints at once, so the new text shows even if the UI thread is busy.
            Me.Text = Value
            Me.Update()
        End Set
    End Property

    '------------------------------------------------------------------
    ' (Message) property
    '
    Public Property Message() As String
        Get
            Return Me.Lbl_Status.Text
        End Get
        Set(ByVal Value As String)
            Me.Lbl_Status.Text = Value
            ' Repaints at once, as Title does.
            Me.Update()
        End Set
    End Property
    '-------------------------------------------------------------------------
    '   (OwnerForm) property
    '
    Public Property OwnerForm() As CAIRSDetailsFormBase
        Get
            Return Me.m_frmOwner
        End Get
        Set(ByVal value As CAIRSDetailsFormBase)
            Me.m_frmOwner = value
        End Set
    End Property

    Public ReadOnly Property IsCancelled() As Boolean
        Get
            Return m_IsCancelled
        End Get
    End Property
#End Region

#Region "Public and Private Methods "

    ''' <summary>
    ''' Cancel button is clicked; sends a cancel request
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting the flag does not stop polling. The loop ends only when the server reports a
        ' final status such as Cancelled, and the caller reads IsCancelled afterwards.
        m_IsCancelled = True

        Dim ms As New ModelState("SwitchRequest.UPDATE.CANCEL")
        ms.HashTable.Add("RequestId", m_RequestID)

        'Remove the request from the queue
        WinController.TransferControl(ms)
    End Sub

    Private Sub Frm_WaitDialog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Undoes the IsDialogDisplayed flag set in ShowDialog.
        If Me.OwnerForm IsNot Nothing Then
            Me.OwnerForm.IsDialogDisplayed = False
        End If
    End Sub


    Public Sub ShowDialog(ByVal Owner_Frm As CAIRSDetailsFormBase, ByVal requestID As Guid, ByVal statusCheck As Unique.DTO.Table.SwitchRequest.ProcessStatus, ByVal statusMsg As String, Optional ByVal otherForm As System.Windows.Forms.Form = Nothing)

        ' Set the request id member variable
        m_RequestID = requestID

        'set owning form member variable
        If Owner_Frm IsNot Nothing Then
            Me.OwnerForm = Owner_Frm
            ' Cleared again in the Disposed handler. It is only set when an owner is passed.
            Me.OwnerForm.IsDialogDisplayed = True
        End If


        Me.PictureBox_Progress.Image = My.Resources.Images.Switch_communication_flash

        Me.TopMost = True
        ' added this to prevent form iconising making cairs go back
        Me.ShowInTaskbar = True

        'make a new thread and start the progress executing 
        Dim locParameters(2) As Object
        ' ParameterizedThreadStart takes one Object, so the values are packed into an array. The
        ' order must match the unpacking in DoProgress.
        locParameters(0) = requestID
        locParameters(1) = statusCheck
        locParameters(2) = statusMsg

        Dim parameters As New Object
        parameters = locParameters
        Dim t As New System.Threading.Thread(AddressOf Me.DoProgress)
        ' The window handle must exist before polling starts, so calls from the polling thread
        ' are marshalled to this thread and wait for the modal loop below.
        Dim formHandle As IntPtr = Me.Handle
        t.Start(parameters)

        ' Blocks until AddFormToControls closes the form. The polling thread is already running,
        ' so status checks go on while this modal loop is up.
        MyBase.ShowDialog()

    End Sub


    ''' <summary>
    ''' Polls the status of the switch script request
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <remarks></remarks>
    Private Sub DoProgress(ByVal obj As Object)

        Dim keepProcessing As Boolean = True

        'ser values sent from requesting form
        Dim mypara As Object() = CType(obj, Object())
        ' Indexes 0, 1 and 2 must match the packing order in ShowDialog. statusCheck and
        ' statusMessage are overwritten by the first poll before they are read.
        Dim requestID = CType(mypara(0), Guid)
        Dim statusCheck = CType(mypara(1), Unique.DTO.Table.SwitchRequest.ProcessStatus)
        Dim statusMessage = CType(mypara(2), String)

        ' Set up state objects
        Dim statusCheckState As ModelState

        ' One args object is shared by every event raised for this request.
        Dim completedArgs As New SwitchRequestCompletedEventArgs(requestID)

        Try ' Starts the Request Process
            ' Note: (no need to catch the scripts object reference, as its lost in this context )

            ' Pool for the state of the process
            While keepProcessing
                statusCheckState = New ModelState("SwitchRequest.UPDATE.StatusCheck")
                statusCheckState.LogAction = False

                'Add the token to the query
                statusCheckState.HashTable.Add("RequestId", requestID)


                ' Check to see if there are any status updates
                WinController.TransferControl(statusCheckState)   ' State is completed in Update_Processor

                'get the results:
                statusCheck = CType(statusCheckState.HashTable.Item("StatusCode"), Unique.DTO.Table.SwitchRequest.ProcessStatus)
                statusMessage = CType(statusCheckState.HashTable.Item("StatusMsg"), String)

                AddLabelStatusToControls(statusMessage) ' change status message

                ' The cancel button stays enabled only while the status is Waiting or
                ' NotificationRequired. Any other status disables it, and nothing here enables it
                ' again.
                If statusCheck <> Unique.DTO.Table.SwitchRequest.ProcessStatus.NotExecuted AndAlso statusCheck <> Unique.DTO.Table.SwitchRequest.ProcessStatus.NotificationRequired Then
                    AddCancelButtonToControls(False)
                End If

                Select Case statusCheck
                    Case Unique.DTO.Table.SwitchRequest.ProcessStatus.Completed 'if request completes, then report success
                        m_success = True
                        keepProcessing = False ' stop the "while loop"
                        ' Raised on the polling thread, not the UI thread, so handlers that touch
                        ' controls must marshal the call themselves.
                        RaiseEvent RequestCompletedSuccessfully(Me, completedArgs)

                        Exit While

                    Case Unique.DTO.Table.SwitchRequest.ProcessStatus.CompletedWithWarnings
                        m_success = True
                        keepProcessing = False ' stop the "while loop"
                        RaiseEvent RequestCompletedSuccessfully(Me, completedArgs)

                        Exit While


                    Case Unique.DTO.Table.SwitchRequest.ProcessStatus.Failed 'if Failed, then return the error

                        m_success = False 'set bad flag for caller
                        keepProcessing = False 'cancel downloading process

                        ' Get the error message
                        statusCheckState.ActionKey = "SwitchRequest.UPDATE.ErrorCheck"
                        WinController.TransferControl(statusCheckState)
                        Dim errorMessage As String = statusCheckState.HashTable("ErrorMsg").ToString

                        DisplayMessage.Show("The script failed.  Below is the message from Wopr: " + vbNewLine + vbNewLine + errorMessage, "WOPR Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        RaiseEvent RequestFailed(Me, completedArgs)

                        Exit While

                    Case Unique.DTO.Table.SwitchRequest.ProcessStatus.Cancelled ' if Cancelled, then return the message

                        m_success = False 'set bad flag for caller
                        keepProcessing = False 'cancel downloading process

                        ' Get the error message
                        statusCheckState.ActionKey = "SwitchRequest.UPDATE.ErrorCheck"
                        WinController.TransferControl(statusCheckState)
                        Dim cancelledMessage As String = statusCheckState.HashTable("ErrorMsg").ToString

                        DisplayMessage.Show("The script was cancelled. Below is the message from Wopr: " + vbNewLine + vbNewLine + cancelledMessage, "WOPR Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        RaiseEvent RequestFailed(Me, completedArgs)

                        Exit While


                    ' Unlike Failed and Cancelled, no message box is shown; only the event is
                    ' raised.
                    Case Unique.DTO.Table.SwitchRequest.ProcessStatus.NotFound ' if Missing, then report failure

                        m_success = False 'set bad flag for caller
                        keepProcessing = False 'cancel downloading process

                        RaiseEvent RequestFailed(Me, completedArgs)

                        Exit While

                    ' The notification label is updated only while Processing. Other ongoing
                    ' statuses leave the previous text in place.
                    Case Unique.DTO.Table.SwitchRequest.ProcessStatus.InProcess
                        AddLabelNotificationToControls(CType(statusCheckState.HashTable.Item("Notification_Message"), String))

                End Select

                ' Terminal statuses leave the loop with Exit While, so the one-second wait happens
                ' only between ongoing polls.
                System.Threading.Thread.Sleep(1000) ' Sleep for 1 seconds

            End While

        Catch ex As Exception
            ' Any exception while polling ends the loop, and the caller sees it as RequestFailed.
            DisplayMessage.Show("Script failed.", "Switch Request", MessageBoxButtons.OK, MessageBoxIcon.Information)
            RaiseEvent RequestFailed(Me, completedArgs)
        Finally

        End Try
        ' Reached on every way out of the loop, including the Catch, so the dialog always closes
        ' when polling stops. It runs after the events have been raised.
        AddFormToControls()

    End Sub

#Region "Cross Thread AccessAFileProgress Methods"

    Public Delegate Sub AddLabelNotificationToControlsDel(ByVal messageText As String)
    Private Sub AddLabelNotificationToControls(ByVal messageText As String)
        If Me.Lbl_Notification.InvokeRequired Then
            ' Call this same method on the thread that owns the control
            Dim d As New AddLabelNotificationToControlsDel(AddressOf AddLabelNotificationToControls)
            ' Invoke is synchronous, so the polling thread waits until the label is set.
            Me.Lbl_Notification.Invoke(d, New Object() {messageText})
        Else
            ' I must be on the same thread that owns the control.
            Me.Lbl_Notification.Text = messageText
        End If
    End Sub

    Public Delegate Sub AddLabelStatusToControlsDel(ByVal messageText As String)
    Private Sub AddLabelStatusToControls(ByVal messageText As String)
        If Me.Lbl_Status.InvokeRequired Then
            ' Call this same method on the thread that owns the control
            Dim d As New AddLabelStatusToControlsDel(AddressOf AddLabelStatusToControls)
            Me.Lbl_Status.Invoke(d, New Object() {messageText})
        Else
            ' I must be on the same thread that owns the control.
            Me.Lbl_Status.Text = messageText
        End If
    End Sub

    Public Delegate Sub AddCancelButtonToControlsDel(ByVal btnEnabled As Boolean)
    Private Sub AddCancelButtonToControls(ByVal btnEnabled As Boolean)
        If Me.btnCancel.InvokeRequired Then
            ' Call this same method on the thread that owns the control
            Dim d As New AddCancelButtonToControlsDel(AddressOf AddCancelButtonToControls)
            Me.btnCancel.Invoke(d, New Object() {btnEnabled})
        Else
            ' I must be on the same thread that owns the control.
            Me.btnCancel.Enabled = btnEnabled
        End If
    End Sub

    Public Delegate Sub AddFormToControlsDel()
    Private Sub AddFormToControls()
        If Me.InvokeRequired Then
            ' Call this same method on the thread that owns the form
            Dim d As New AddFormToControlsDel(AddressOf AddFormToControls)
            ' Synchronous, so the polling thread ends only after Close has run on the UI thread.
            Me.Invoke(d)
        Else
            ' I must be on the same thread that owns the control.
            Me.Close()

        End If
    End Sub

#End Region

#End Region

End Class
