' Shows a small progress window for a background service run, placed in the bottom-right corner of
' the screen's working area. Callers push updates through either ShowProgress overload, which set
' the labels and then make the form visible. The form is positioned and shown only on the first of
' those calls. ShowError stores the exception and turns the single button from Cancel into an
' error-details button, and the click handler picks its action by whether an exception is stored.
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox

Public Class FrmCoreServiceMonitor

    ''' <summary>
    ''' Set on the first ShowProgress call so that later updates do not move or re-show the form.
    ''' </summary>
    Private IsInitialized As Boolean
    ''' <summary>
    ''' When not Nothing, the button shows error details instead of closing the form.
    ''' </summary>
    Private m_exception As Exception

    Private Sub InitializeAndShow()

        If IsInitialized Then

            Return

        End If

        IsInitialized = True

        ' Cleared only on the first call, because every later call returns before reaching this
        ' line.
        m_exception = Nothing

        Dim workArea As Rectangle = My.Computer.Screen.WorkingArea

        Dim formSize = Me.Size
        loadIndicator.Color = SystemColors.HotTrack
        loadIndicator.Active = True
        ' For example, a working area ending at (1920, 1040) and a 400×150 form give the location
        ' (1520, 890).
        Me.Location = New Point(workArea.Right - formSize.Width, workArea.Bottom - formSize.Height)

        MyBase.Show()

    End Sub

    Public Sub ShowError(ex As Exception)

        loadIndicator.Color = Color.Red

        loadIndicator.Active = False
        m_exception = ex
        btnCancelOrViewError.Text = "&Error Details"
        btnCancelOrViewError.Visible = True
        lblProgressDetails.Text = "Failed! Click 'Error Details' for more information"

    End Sub

    Public Sub ShowProgress(processDisplayName As String, newStatusMessage As String)

        lblCurrentProcess.Text = processDisplayName
        lblProgressDetails.Text = newStatusMessage
        ' Passing Nothing clears the record and extra-info labels and hides the bar.
        ' lblProgressDetails keeps the message set above, because UpdateProgressStatusText returns
        ' early on Nothing.
        UpdateStatusLabels(Nothing)
        loadIndicator.Active = True
        InitializeAndShow()

    End Sub

    Public Sub ShowProgress(processDisplayName As String, statusDTO As ServiceManagerStatus.DTOBasic)

        lblCurrentProcess.Text = processDisplayName
        ' Unlike the other overload, lblProgressDetails here comes from the status object rather
        ' than from a caller's message.
        UpdateStatusLabels(statusDTO)
        loadIndicator.Active = True
        InitializeAndShow()

    End Sub

    Private Sub UpdateStatusLabels(statusDTO As ServiceManagerStatus.DTOBasic)

        UpdateProgressStatusText(statusDTO)
        UpdateAdditionalInformation(statusDTO)
        UpdateRecordCount(statusDTO)

    End Sub

    Private Sub UpdateProgressStatusText(statusDTO As ServiceManagerStatus.DTOBasic)

        If statusDTO Is Nothing Then

            Return

        End If

        ' A missing status reads as zero; statuses other than Processing show their enum name.
        Dim statusOption = CType(statusDTO.LastReportedStatus.GetValueOrDefault, ServiceManagerLogging.StatusOption?)
        Dim newText = String.Empty

        If statusOption Is Nothing Then
        ElseIf statusOption.Value = ServiceManagerLogging.StatusOption.Processing Then

            newText = "Process Currently Executing"

        Else
            newText = statusOption.ToString
        End If

        lblProgressDetails.Text = newText

    End Sub

    ''' <summary>
    ''' The record line needs Processing and a nonzero current record; the bar also needs a positive
    ''' total.
    ''' </summary>
    Private Sub UpdateRecordCount(statusDTO As ServiceManagerStatus.DTOBasic)

        Dim newText As String
        Dim isShown = False

        If statusDTO Is Nothing Then

            newText = String.Empty

        ElseIf statusDTO.LastReportedStatus.GetValueOrDefault(0) <> ServiceManagerLogging.StatusOption.Processing Then

            newText = String.Empty

        ElseIf statusDTO.ProcessCurrentRecord.GetValueOrDefault(0) = 0 Then

            newText = String.Empty

        ElseIf statusDTO.TotalRecordsToProcess.GetValueOrDefault(0) <= 0 Then

            ' A missing or non-positive total shows only the current record and leaves the bar
            ' hidden.
            newText = "Processing record " & statusDTO.ProcessCurrentRecord.Value.ToString

        Else

            newText = "Processing record " & statusDTO.ProcessCurrentRecord.Value.ToString & " of " & statusDTO.TotalRecordsToProcess.Value.ToString
            ' For example, record 45 of 200 gives 22.5, and CInt rounds that to 22. Record 250 of
            ' 200 gives 125, which the next line caps at 100.
            Dim progressValue = CInt(statusDTO.ProcessCurrentRecord.Value / statusDTO.TotalRecordsToProcess.Value * 100)
            progBar.Value = Math.Min(progressValue, 100)
            isShown = True

        End If

        ' The visibility is assigned only when it differs from the current value.
        If progBar.Visible <> isShown Then

            progBar.Visible = isShown

        End If

        lblRecord.Text = newText

    End Sub

    Private Sub UpdateAdditionalInformation(statusDTO As ServiceManagerStatus.DTOBasic)

        Dim newText As String

        If statusDTO Is Nothing Then

            newText = String.Empty

        ElseIf statusDTO.LastReportedStatus.GetValueOrDefault(0) <> ServiceManagerLogging.StatusOption.Processing Then

            newText = String.Empty

        ElseIf String.IsNullOrEmpty(statusDTO.AdditionalProcessInformation) Then

            newText = String.Empty

        Else

            newText = statusDTO.AdditionalProcessInformation

        End If

        lblAdditionalInformation.Text = newText

    End Sub

    Private Sub btnCancelOrViewError_Click(sender As Object, e As EventArgs) Handles btnCancelOrViewError.Click

        If m_exception IsNot Nothing Then

            DisplayMessage.ShowErrorForm(Me, m_exception, ExceptionMessageBoxSymbol.Error, "")

        Else

            ' Without a stored error, the button acts as Cancel and simply closes the form.
            Me.Close()

        End If

    End Sub

    Private Sub FrmCoreServiceMonitor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        loadIndicator.Active = False

    End Sub

End Class
