' Shows a form that prefills an issue title and its steps from a task-list row passed to the
' constructor, after first checking network reachability when the form loads. The constructor only
' stores the row. Form1_Load pings a fixed host and then either copies the row's name and
' description into the text boxes or shows an information message and closes the form. The send
' button runs AddIssue inside a handler that displays the full text of any exception. GetIssueData
' builds an empty table whose column names come from the nested constant class.
Imports Unique.Base.Utilities
Imports Unique.Base.FormsEngine.Data
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class FrmReportToUnique

#Region "  Class Members  "

    ''' <summary>
    ''' Row supplied by the caller; when it is Nothing, LoadExistingRecord leaves both text boxes
    ''' untouched.
    ''' </summary>
    Dim m_issueDataRow As DataRow
    Dim m_geminiData As DataTable
    Dim m_issueID As Int32

#End Region

    ''' <summary>
    ''' Column names for the table built by GetIssueData; several of them contain spaces, so lookups
    ''' by name must match them exactly.
    ''' </summary>
    Private Class GeminiColumns
        Public Shared ID As String = "ID"
        Public Shared Type As String = "Type"
        Public Shared Summary As String = "Summary"
        Public Shared Description As String = "Description"
        Public Shared Status As String = "Status"
        Public Shared Priority As String = "Priority"
        Public Shared AffectedVersion As String = "Affected Version"
        Public Shared FixedInVersion As String = "Fixed In Version"
        Public Shared DateCreated As String = "Date Created"
        Public Shared DateRevised As String = "Date Revised"
    End Class


#Region "  Class Methods  "

    Public Sub New(record As DataRow)
        InitializeComponent()
        ' Only stored here; the controls are filled later in the Load handler, once connectivity
        ' has been confirmed.
        m_issueDataRow = record
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When the check fails, loading is skipped and the form closes without ever showing the
        ' record.
        If IsConnected() Then
            Try
                LoadExistingRecord()
            Catch ex As Exception
                ' Shows only the message text, unlike the send handler, which shows the whole
                ' exception string.
                DisplayMessage.Show(ex.Message)
            End Try
        Else
            DisplayMessage.Show("It does not appear that you are connected to the internet.  These can only be reported if you are connected to the internet.", "fabrikam.example is unavailable", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Me.Close()
        End If

    End Sub
    Private Sub LoadExistingRecord()
        If Not m_issueDataRow Is Nothing Then
            ' Each field is copied only when it is not DBNull, so a null description or name
            ' leaves the matching box at its designer default.
            If Not m_issueDataRow(SystemTaskListTasks.Fields.Tc_Task_Description.ToString()) Is DBNull.Value Then
                rtbIssueSteps.Text = m_issueDataRow(SystemTaskListTasks.Fields.Tc_Task_Description.ToString()).ToString()
            End If
            If Not m_issueDataRow(SystemTaskListTasks.Fields.Tx_Task_Name) Is DBNull.Value Then
                txtIssueTitle.Text = m_issueDataRow(SystemTaskListTasks.Fields.Tx_Task_Name.ToString()).ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pings a fixed host with a one-second timeout; a ping failure or an invalid operation is
    ''' reported as not connected, while any other exception still reaches the caller.
    ''' </summary>
    Private Function IsConnected() As Boolean
        Try
            Return My.Computer.Network.Ping("google.com", 1000)
        Catch ex As System.Net.NetworkInformation.PingException
            Return False
        Catch ex As InvalidOperationException
            Return False
        End Try
    End Function

    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        Try
            AddIssue()
        Catch ex As Exception
            ' ToString includes the exception type and stack trace, not just the message.
            DisplayMessage.Show(ex.ToString())
        End Try

    End Sub

    Public Sub AddIssue()

    End Sub

    Private Function GetIssueData() As DataTable
        GetIssueData = Nothing

        ' Every column is created without a type, so each one, including the ID and date columns,
        ' defaults to String.
        Dim dtIssue As New DataTable("Issue")
        dtIssue.Columns.AddRange({New Data.DataColumn(GeminiColumns.ID),
            New Data.DataColumn(GeminiColumns.Type),
            New Data.DataColumn(GeminiColumns.Summary),
            New Data.DataColumn(GeminiColumns.Description),
            New Data.DataColumn(GeminiColumns.Status),
            New Data.DataColumn(GeminiColumns.Priority),
            New Data.DataColumn(GeminiColumns.AffectedVersion),
            New Data.DataColumn(GeminiColumns.FixedInVersion),
            New Data.DataColumn(GeminiColumns.DateCreated),
            New Data.DataColumn(GeminiColumns.DateRevised)})

        Return dtIssue
    End Function

    Private Sub GetIssue()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

End Class
