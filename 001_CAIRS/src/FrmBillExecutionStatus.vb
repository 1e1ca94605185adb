' Shows the live progress of one billing cycle run, identified by its history Guid, until the run
' reaches a final status. Track starts a timer that calls RefreshStatus on a pool thread;
' RefreshStatus loads the history row through TransferControl and passes it to SetText and
' SetCurrentStatus, which marshal onto the UI thread with Invoke. When the status is no longer
' Preprocessing, PostProcessing or Started, the form shows that status for a second and closes
' itself. It sets _forceClose first so FormClosing skips the confirmation prompt, and FormClosing
' disposes the timer.
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class FrmBillExecutionStatus
    Private _billHistGuid As Guid
    Private _accountType As Schema.BillingAccount.Account_Type
    ''' <summary>
    ''' Used only to look up the table name and column names of the history row.
    ''' </summary>
    Dim _billCycleHist As New Schema.BillingCycleHistory
    Private _refresh As Threading.Timer
    ''' <summary>
    ''' Set only by SetCurrentStatus when the run has finished, so FormClosing closes without asking
    ''' the user.
    ''' </summary>
    Private _forceClose As Boolean = False

#Region " Constructor "
    Public Sub New(ByVal billHistGuid As Guid, ByVal accountType As Schema.BillingAccount.Account_Type)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _billHistGuid = billHistGuid
        _accountType = accountType

    End Sub
#End Region

    ''' <summary>
    ''' A null column reads as 0, so the summary can still be formatted while the counts are not yet
    ''' filled in.
    ''' </summary>
    Private Function GetInteger(ByVal row As DataRow, ByVal fn As String) As Integer
        If row(fn) Is DBNull.Value Then
            Return 0
        Else
            Return CType(row(fn), Integer)
        End If
    End Function

    Private Sub SetText(ByVal value As DataRow)

        ' Timer callbacks arrive on a pool thread, so the call re-enters this method on the
        ' label's UI thread.
        If Me.lblProgressDetails.InvokeRequired Then
            Dim d As New SetTextDelegate(AddressOf SetText)
            Me.lblProgressDetails.Invoke(d, New Object() {value})
        Else

            Dim acctsFailed As Integer = GetInteger(value, _billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Failed))
            Dim acctsProc As Integer = GetInteger(value, _billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Total_Accounts_Processed))
            Dim acctsBilled As Integer = GetInteger(value, _billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Total_Bills_Succeeded))
            Dim acctsCurr As Integer = GetInteger(value, _billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Total_Accounts_Already_Current))
            Dim totAccts As Integer = GetInteger(value, _billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Total_Accounts_In_Cycle))
            Dim acctsUnassigned As Integer = GetInteger(value, _billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Total_Unassigned_Accounts))
            Dim acctsClosedSus As Integer = GetInteger(value, _billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Total_Closed_Or_Suspended_Accounts_Not_Billed))

            ' {0} is a line break plus a tab, so each count sits on its own indented line;
            ' processed 40 and total 100 give "Processing 40 of 100".
            lblProgressDetails.Text = String.Format("Processing {1} of {2}{0}Accounts Billed: {3}{0}Accounts Failed: {4}{0}Accounts Current: {5}{0}Accounts Unassigned: {6}{0}Accounts Closed and Suspended: {7}", vbCrLf & vbTab, acctsProc, totAccts, acctsBilled, acctsFailed, acctsCurr, acctsUnassigned, acctsClosedSus)

        End If

    End Sub

    Private Sub SetCurrentStatus(ByVal stat As Schema.BillingCycleHistory.Status)
        If Me.lblCurrentProcess.InvokeRequired Then
            Dim d As New SetCurrentStatusDelegate(AddressOf SetCurrentStatus)
            Me.lblProgressDetails.Invoke(d, New Object() {stat})
        Else
            ' These three statuses mean the run is still going, so the label gets a trailing
            ' ellipsis; underscores in the enum names become spaces.
            If stat = Schema.BillingCycleHistory.Status.Preprocessing OrElse _
                                stat = Schema.BillingCycleHistory.Status.PostProcessing OrElse _
                                stat = Schema.BillingCycleHistory.Status.Started Then
                lblCurrentProcess.Text = String.Format("{0}...", stat.ToString.Replace("_", " "))
            Else
                ' Any other status counts as final.
                lblCurrentProcess.Text = stat.ToString.Replace("_", " ")
                ' DoEvents paints the final status before the one-second Sleep blocks the UI
                ' thread and the form closes.
                Application.DoEvents()
                System.Threading.Thread.Sleep(1000)
                _forceClose = True
                Me.Close()
            End If
        End If
    End Sub

    Private Sub RefreshStatus(ByVal state As Object)

        ' Any exception, including a missing row at Rows(0), is discarded, so the timer simply
        ' polls again on its next tick.
        Try
            Dim mState As New ModelState("BillingCycleHistory.SELECT")
            mState.HashTable(ModelState.Key_GUID) = _billHistGuid

            TransferControl(mState)

            Dim billHist As DataSet = CType(mState.HashTable(ModelState.Key_DataSet), DataSet)
            Dim row As DataRow = billHist.Tables(_billCycleHist.TableName).Rows(0)

            SetText(row)

            SetCurrentStatus(CType(row(_billCycleHist.Fn(Schema.BillingCycleHistory.Fields.Status)), Schema.BillingCycleHistory.Status))

        Catch ex As Exception

        End Try

    End Sub

    Private Delegate Sub SetTextDelegate(ByVal value As DataRow)
    Private Delegate Sub SetCurrentStatusDelegate(ByVal stat As Schema.BillingCycleHistory.Status)

    Public Overloads Sub Track(Optional ByVal owner As System.Windows.Forms.IWin32Window = Nothing)
        ' First poll after 5 seconds, then every 15 seconds, until FormClosing disposes the timer.
        _refresh = New Threading.Timer(AddressOf RefreshStatus, Nothing, 5000, 15000)
        MyBase.Show(owner)
        Me.loadIndicator.Active = True
    End Sub

    ''' <summary>
    ''' Each Show and ShowDialog overload here goes through Track, so the form always opens modeless
    ''' and starts polling.
    ''' </summary>
    Public Overloads Sub Show()
        Track(Nothing)
    End Sub

    Public Overloads Sub Show(ByVal owner As System.Windows.Forms.IWin32Window)
        Track(owner)
    End Sub

    Public Overloads Sub ShowDialog()
        Track(Nothing)
    End Sub

    Public Overloads Sub ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window)
        Track(owner)
    End Sub

    Private Sub FrmBillExecutionStatus_FormClosing(ByVal sender As Object, _
                                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                                    Handles Me.FormClosing
        ' Only a close started by the user asks for confirmation; answering No cancels the close
        ' and polling continues.
        If _forceClose = False Then
            If DisplayMessage.Show("Are you sure you want to stop tracking bill execution progress?", "Progress", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                e.Cancel = True
                Return
            End If
        End If

        _refresh.Dispose()
    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnDetails.Click
        ' Opens the cycle history details for the same run and account type.
        Dim form As New FrmBillCycleHistoryMain(Nothing, _accountType)
        form.ShowForm(_billHistGuid)
    End Sub
End Class
