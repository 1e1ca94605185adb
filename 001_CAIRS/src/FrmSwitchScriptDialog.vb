' A modal dialog where the user reviews script parameters for one switch and then sends them,
' schedules them, runs them unattended, sends them as a web request, or skips them. Continue, Run
' Unattended and Web Request each run DoNumberParameterCheck first and then HandleSwitchRequest.
' HandleSwitchRequest checks the visible parameters, sends each unscheduled script on its own
' through SendToSwitch(DataSet), and collects the dated rows into ScriptsToSchedule for one
' chained send through SendToSwitch(). Every request goes through WinController.TransferControl
' with a ModelState whose HashTable carries the inputs in and brings RequestId and ReturnValue
' back. Callers learn the outcome in two ways: through the single-handler RequestSucceeded and
' RequestFailed events, which FormClosing clears, and through DialogResult, which is Yes after a
' send, Cancel after a failure and No after a skip.
Imports System.Text
Imports System.Data.SqlClient
Imports Unique.CoreBase.Root
Imports Microsoft.SqlServer.MessageBox
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema


Public Class FrmSwitchScriptDialog

    Public Enum ScriptStatus
        None
        Failed
        Complete
        PartialComplete
    End Enum
    Public Delegate Sub SwitchRequestStatusChangedEventHandler(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)

    ''' <summary>
    ''' Backing field for RequestFailed. It holds at most one delegate, because AddHandler assigns
    ''' rather than combines.
    ''' </summary>
    Private _requestFailedEventHandler As SwitchRequestStatusChangedEventHandler
    Private _requestSucceededEventHandler As SwitchRequestStatusChangedEventHandler

    ''' <summary>
    ''' Each AddHandler replaces the earlier handler, and RemoveHandler clears the field whatever
    ''' delegate it is given. RaiseEvent does nothing while no handler is set.
    ''' </summary>
    Public Custom Event RequestFailed As SwitchRequestStatusChangedEventHandler
        AddHandler(ByVal value As SwitchRequestStatusChangedEventHandler)
            _requestFailedEventHandler = value
        End AddHandler
        RemoveHandler(ByVal value As SwitchRequestStatusChangedEventHandler)
            _requestFailedEventHandler = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
            If _requestFailedEventHandler IsNot Nothing Then
                _requestFailedEventHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Uses the same single-subscriber scheme as RequestFailed, backed by
    ''' _requestSucceededEventHandler.
    ''' </summary>
    Public Custom Event RequestSucceeded As SwitchRequestStatusChangedEventHandler
        AddHandler(ByVal value As SwitchRequestStatusChangedEventHandler)
            _requestSucceededEventHandler = value
        End AddHandler
        RemoveHandler(ByVal value As SwitchRequestStatusChangedEventHandler)
            _requestSucceededEventHandler = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
            If _requestSucceededEventHandler IsNot Nothing Then
                _requestSucceededEventHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

#Region " Private Member Variables "

    Private Shared result As DialogResult
    ''' <summary>
    ''' HandleSwitchRequest sets both as empty clones of ScriptsAndParams, with the same tables and
    ''' relations but no rows. m_scriptsToSchedule then collects the rows that have a Schedule date.
    ''' </summary>
    Private m_scriptsToRun As DataSet
    Private m_scriptsToSchedule As DataSet


#End Region


    ''' <summary>
    ''' Completion handler for the monitor request. The async transfer calls it, or
    ''' CheckSwitchStatus calls it directly. It reads the first row of the SwitchRefreshDerived
    ''' table and shows either a black status line or a red warning. Example: a check time whose
    ''' DateDiff from now is 6 minutes is greater than 5, so the warning shows; a DateDiff of
    ''' exactly 5 is not greater and shows the normal status.
    ''' </summary>
    Private Sub CheckSwitchSyncStatusCompleted(ByVal s As Object, ByVal e As ModelState)
        ' An async result can arrive after the form has closed, so exit rather than touch a
        ' disposed label.
        If Me.IsDisposed OrElse lblStatus Is Nothing Then
            Exit Sub
        End If
        If Not e.Exception Is Nothing Then
            lblStatus.Text = "Unable to determine switch status"
            lblStatus.ForeColor = Color.Red
        Else
            Dim origMessage As String = "WOPR has not checked for a process for more than 5 minutes! It may be down. To continue working, click Run Unattended or schedule a future date"
            Dim ds As DataSet = e.GetValueFromHash(Of DataSet)("DataSet")

            ' {2} holds the script name plus ", " only while a process runs, so it appears between
            ' the flag and the time, as in "In Process: True, Name, Last Check Time: ...". When
            ' idle it is empty.
            Dim statusTextFormat As String = "In Process: {0}, {2}Last Check Time: {1}"
            Dim inProcess As Boolean = False

            Dim switchRefresherDerived As New SwitchRefreshDerived
            ' An empty table, a null check time and a stale check time all end in the same red
            ' warning.
            If ds.Tables(switchRefresherDerived.TableOrViewName).Rows.Count > 0 Then
                ' A null In_Process leaves inProcess False, so the idle format is used.
                If Not ds.Tables(switchRefresherDerived.TableOrViewName).Rows(0)(switchRefresherDerived.Fn(SwitchRefreshDerived.Fields.In_Process)) Is DBNull.Value Then
                    inProcess = CBool(ds.Tables(switchRefresherDerived.TableOrViewName).Rows(0)(switchRefresherDerived.Fn(SwitchRefreshDerived.Fields.In_Process)))
                End If

                If Not ds.Tables(switchRefresherDerived.TableOrViewName).Rows(0)(switchRefresherDerived.Fn(SwitchRefreshDerived.Fields.Last_Process_Check_Time)) Is DBNull.Value Then
                    Dim lastcheckTime As Date = CDate(ds.Tables(switchRefresherDerived.TableOrViewName).Rows(0)(switchRefresherDerived.Fn(SwitchRefreshDerived.Fields.Last_Process_Check_Time)))

                    If DateDiff(DateInterval.Minute, lastcheckTime, Date.Now) > 5 Then
                        lblStatus.Text = origMessage
                        lblStatus.ForeColor = Color.Red
                    Else
                        If inProcess Then
                            lblStatus.Text = String.Format(statusTextFormat, inProcess, lastcheckTime.ToString("MM/dd/yyyy hh:mm"), ds.Tables(switchRefresherDerived.TableOrViewName).Rows(0)(switchRefresherDerived.Fn(SwitchRefreshDerived.Fields.Process_Script_Name)) & ", ")
                        Else
                            lblStatus.Text = String.Format(statusTextFormat, inProcess, lastcheckTime.ToString("MM/dd/yyyy hh:mm"), String.Empty)
                        End If

                        lblStatus.ForeColor = Color.Black
                    End If
                Else
                    lblStatus.Text = origMessage
                    lblStatus.ForeColor = Color.Red
                End If
            Else
                lblStatus.Text = origMessage
                lblStatus.ForeColor = Color.Red

            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the monitor request for this switch's GUID. With async True the result arrives later
    ''' on CheckSwitchSyncStatusCompleted. Otherwise the call blocks and the same handler receives
    ''' the filled ModelState. A failed synchronous call changes only the text, so the label keeps
    ''' its current colour.
    ''' </summary>
    Private Sub CheckSwitchStatus(async As Boolean)
        Dim ms As New ModelState("Switch.LIST.Monitor")
        ms.HashTable("GUID") = Me.m_switchGuid

        If async Then

            WinController.TransferControlAsync(ms, New Interfaces.TransferControlAsyncCompleted(AddressOf CheckSwitchSyncStatusCompleted))
        Else
            Try
                WinController.TransferControl(ms)
                CheckSwitchSyncStatusCompleted(Me, ms)
            Catch ex As Exception
                lblStatus.Text = "Unable to determine switch status"
            End Try
        End If

    End Sub

#Region " Private Member Variables "

    Private m_tableName As String
    Private m_rowState As SwitchScriptTableAssoc.DataRowState
    Private m_category As Integer
    Private m_fieldName1 As String
    Private m_fieldName2 As String
    ''' <summary>
    ''' The switch and work order GUIDs travel with every send request. Only the multi-script
    ''' constructor sets m_setGuid, and SaveScheduledRequest does nothing while it is Guid.Empty.
    ''' </summary>
    Private m_switchGuid As Guid
    Private m_searchItem As Search.Item
    Private m_woGuid As Guid
    Private m_setGuid As Guid
    ''' <summary>
    ''' True only while a Run Unattended click is sending. SendToSwitch(DataSet) reads it to skip
    ''' the progress dialog.
    ''' </summary>
    Private m_isRunUnattended As Boolean = False
    Private m_fromViewScriptText As Boolean
    Private m_fromEnvironment As Boolean
    Private m_liteMode As Boolean

    ''' <summary>The dialog was opened from a set's View Script Text.</summary>
    Public ReadOnly Property FromViewScriptText As Boolean
        Get
            Return m_fromViewScriptText
        End Get
    End Property

    ''' <summary>The dialog was opened from the switch environment.</summary>
    Public ReadOnly Property FromEnvironment As Boolean
        Get
            Return m_fromEnvironment
        End Get
    End Property

    ''' <summary>The dialog offers only Continue, Skip and Cancel.</summary>
    Public ReadOnly Property LiteMode As Boolean
        Get
            Return m_liteMode
        End Get
    End Property

#End Region

    ''' <summary>
    ''' This method is the constructor for Win Forms system. It allows the user to be able to
    ''' run many scripts at the same time.
    ''' </summary>
    ''' <param name="dsScriptsToSend"></param>
    ''' <param name="switchGuid"></param>
    ''' <param name="workOrderGuid"></param>
    ''' <param name="enableRunUnattended"></param>
    ''' <param name="fromViewScriptText">Opened from a set's View Script Text: the caption says so (FromViewScriptText).</param>
    ''' <param name="fromEnvironment">Opened from the switch environment: the caption says so (FromEnvironment).</param>
    ''' <param name="liteMode">Only Continue, Skip and Cancel: Run Unattended and Web Request are not offered (LiteMode).</param>
    Public Sub New(ByVal dsScriptsToSend As DataSet, ByVal switchGuid As Guid, ByVal workOrderGuid As Guid, ByVal setGuid As Guid, Optional ByVal enableRunUnattended As Boolean = False, Optional ByVal hideContinueBtn As Boolean = False, Optional ByVal hideSkipBtn As Boolean = False, Optional ByVal fromViewScriptText As Boolean = False, Optional ByVal fromEnvironment As Boolean = False, Optional ByVal liteMode As Boolean = False)
        ' Adds a Schedule date column to SwitchScriptMain when it is missing, because
        ' HandleSwitchRequest reads that column on every row to choose between sending now and
        ' scheduling. The column is added to the caller's DataSet itself.
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        If (Not dsScriptsToSend.Tables("SwitchScriptMain").Columns.Contains("Schedule")) Then
            dsScriptsToSend.Tables("SwitchScriptMain").Columns.Add("Schedule", GetType(Date))
        End If

        Me.ScriptParameters1.Initialize(dsScriptsToSend)
        Me.m_switchGuid = switchGuid
        Me.m_woGuid = workOrderGuid
        Me.m_setGuid = setGuid

        ' Web Request is shown only when the ASI_URL setting is non-empty. liteMode below
        ' overrides both this and enableRunUnattended.
        btnWebRequest.Visible = EnableWebAsiButton()

        btnRunUnattended.Visible = enableRunUnattended
        btnContinue.Enabled = Not hideContinueBtn
        btnSkip.Enabled = Not hideSkipBtn

        m_fromViewScriptText = fromViewScriptText
        m_fromEnvironment = fromEnvironment
        m_liteMode = liteMode
        ' Both suffixes can apply, giving a caption such as "Title - View Script Text -
        ' Environment".
        If fromViewScriptText Then Me.Text &= " - View Script Text"
        If fromEnvironment Then Me.Text &= " - Environment"
        If liteMode Then
            btnRunUnattended.Visible = False
            btnWebRequest.Visible = False
        End If


        Me.Timer1.Enabled = True
    End Sub

    Private Property _AsiUrl As String
    ''' <summary>
    ''' Caches ASI_URL in _AsiUrl, which SendToSwitch(DataSet) later sends as AsiUrl. When Settings
    ''' is Nothing, the ?. operator yields Nothing and the function returns False.
    ''' </summary>
    Private Function EnableWebAsiButton() As Boolean
        Me._AsiUrl = Unique.Framework.SystemSetting.Data.ApplicationData.Settings?.GetString("ASI_URL")

        If String.IsNullOrEmpty(Me._AsiUrl) Then Return False Else Return True
    End Function
    ''' <summary>
    ''' This Method is the constructor for the Web system.
    ''' We use the record so the user would only have one script at 
    ''' a time.
    ''' </summary>
    ''' <param name="record"></param>
    ''' <param name="switchGuid"></param>
    ''' <param name="workOrderGuid"></param>
    ''' <remarks>Uses the scriptparams to set the record for the param user control.</remarks>
    Public Sub New(ByVal record As DataSet, ByVal switchGuid As Guid, ByVal workOrderGuid As Guid, Optional ByVal hideContinueBtn As Boolean = False)
        ' Assigns Record instead of calling Initialize. It does not add the Schedule column, set
        ' m_setGuid or load _AsiUrl, so a Web Request click from this form stops at the
        ' missing-URL message.
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.m_switchGuid = switchGuid
        Me.m_woGuid = workOrderGuid
        Me.ScriptParameters1.Record = record
        Me.btnContinue.Enabled = Not hideContinueBtn

    End Sub

    ''' <summary>
    ''' Links each request GUID to the current set by inserting SetMainScriptHistoryAssoc rows.
    ''' Every enum name becomes a Guid column in declaration order. Rows.Add fills columns by
    ''' position, so the set GUID goes into the first field, the request GUID into the second, and
    ''' any later fields stay null.
    ''' </summary>
    Private Sub SaveScheduledRequest(ByVal requestList As List(Of Guid))
        If Me.m_setGuid = Guid.Empty Then Exit Sub

        Dim dsSetRunNow As New DataSet()

        dsSetRunNow.Tables.Add("SetMainScriptHistoryAssoc")
        Dim fieldNames As String() = System.Enum.GetNames(GetType(SetMainScriptHistoryAssoc.Fields))
        For Each fieldName As String In fieldNames
            dsSetRunNow.Tables(0).Columns.Add(fieldName, GetType(Guid))
        Next

        For Each requestGuid As Guid In requestList
            dsSetRunNow.Tables(0).Rows.Add(m_setGuid, requestGuid)
        Next

        Dim ms As New ModelState("SetMainScriptHistory.INSERT")
        ms.HashTable.Add("DataSet", dsSetRunNow)

        ' An insert error is caught and discarded, so the send that came before it still counts as
        ' done.
        Try
            WinController.TransferControl(ms)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sends every scheduled row collected by HandleSwitchRequest as one request set. Returns Yes
    ''' when nothing is scheduled or everything is accepted. Returns Cancel when ScriptsAndParams is
    ''' Nothing, the send fails, or no request GUIDs come back.
    ''' </summary>
    Private Function SendToSwitch() As DialogResult
        Dim ds As DataSet = ScriptParameters1.ScriptsAndParams

        If ds Is Nothing Then Return DialogResult.Cancel

        Dim sg As Guid
        ' Chains the scheduled rows: from the second row on, each row gets the previous row's
        ' RequestId in the field named at index 8 of SwitchRequest.Fields. Example with rows A, B
        ' and C: B gets A's id, C gets B's id, and A's value stays null.
        If ScriptsToSchedule.Tables(0).Rows.Count > 0 Then
            If Not ScriptsToSchedule.Tables(0).Columns.Contains([Enum].GetName(GetType(SwitchRequest.Fields), 8)) Then
                ScriptsToSchedule.Tables(0).Columns.Add([Enum].GetName(GetType(SwitchRequest.Fields), 8), GetType(Guid))
            End If
            ' sg carries the previous row's RequestId forward through the loop.
            sg = CType(ScriptsToSchedule.Tables(0).Rows(0)("RequestId"), Guid)
            For rowIndex As Integer = 1 To ScriptsToSchedule.Tables(0).Rows.Count - 1
                ScriptsToSchedule.Tables(0).Rows(rowIndex)([Enum].GetName(GetType(SwitchRequest.Fields), 8)) = sg
                sg = CType(ScriptsToSchedule.Tables(0).Rows(rowIndex)("RequestId"), Guid)
            Next

            Dim ms As New ModelState("SwitchRequest.UPDATE.SENDSETTOSWITCH")
            ms.HashTable.Add("SwitchGUID", m_switchGuid)
            ms.HashTable.Add("ScriptsToRun", ScriptsToSchedule)
            ms.HashTable.Add("WorkOrderGUID", m_woGuid)
            Try
                WinController.TransferControl(ms)
            Catch ex As Exception
                ' On a duplicate request GUID, every row gets a fresh RequestId, the chain is
                ' rebuilt from the new ids, and the child parameter rows along RequestIDRelate are
                ' re-pointed before one retry. ms still refers to the same ScriptsToSchedule
                ' object, so the retry sends the renumbered rows.
                If ex.Message.Contains("UK_SwitchRequest_GUID") Then
                    Dim prevRequestGuid As Guid = Guid.Empty
                    For Each row As DataRow In Me.ScriptsToSchedule.Tables(0).Rows
                        Dim newRequestGuid As Guid = Guid.NewGuid()
                        row("RequestId") = newRequestGuid
                        If prevRequestGuid <> Guid.Empty Then
                            row([Enum].GetName(GetType(SwitchRequest.Fields), 8)) = prevRequestGuid
                        End If
                        prevRequestGuid = newRequestGuid
                        Dim childrows() As DataRow = row.GetChildRows("RequestIDRelate")
                        For Each cRow As DataRow In childrows
                            cRow("RequestId") = newRequestGuid
                        Next
                    Next

                    Try
                        WinController.TransferControl(ms)
                    Catch ex2 As Exception
                        ' Setting ReturnValue to False sends control to the "Request failed"
                        ' branch below.
                        ms.HashTable("ReturnValue") = False
                    End Try
                Else
                    ms.HashTable("ReturnValue") = False
                End If
            End Try

            ' ReturnValue and RequestId are read back from the HashTable after the transfer. The
            ' ToString round trip accepts either a Boolean or its text, and RequestId is the list
            ' of created request GUIDs.
            If CType(ms.HashTable("ReturnValue").ToString(), Boolean) Then
                Dim requestList As List(Of Guid) = DirectCast(ms.HashTable("RequestId"), List(Of Guid))
                If requestList.Count > 0 Then
                    ' Each created request is linked to the set and announced with its own
                    ' RequestSucceeded event.
                    SaveScheduledRequest(requestList)
                    For Each requestGuid As Guid In requestList
                        Dim args As New SwitchRequestCompletedEventArgs(requestGuid)
                        RaiseEvent RequestSucceeded(Me, args)
                    Next
                Else
                    DisplayMessage.ShowMessage("There were no requests in the request list.", MsgBoxStyle.OkOnly, Nothing)
                    Return DialogResult.Cancel
                End If
            Else
                DisplayMessage.ShowMessage("Request failed", MsgBoxStyle.OkOnly, Nothing)
                Return DialogResult.Cancel
            End If


        End If
        Return DialogResult.Yes
    End Function

    ''' <summary>
    ''' Sends one unscheduled script with its parameters, along with the ASI URL and the web flag.
    ''' Returns True when the request is accepted. For an attended send, it also needs the progress
    ''' dialog to report success.
    ''' </summary>
    Private Function SendToSwitch(ByVal scriptDs As DataSet) As Boolean
        Dim status As Unique.DTO.Table.SwitchRequest.ProcessStatus

        Dim ms As New ModelState("SwitchRequest.UPDATE.SENDSETTOSWITCH")
        ms.HashTable.Add("SwitchGUID", Me.m_switchGuid)
        ms.HashTable.Add("ScriptsToRun", scriptDs)
        ms.HashTable.Add("WorkOrderGUID", Me.m_woGuid)
        ms.HashTable.Add("AsiUrl", Me._AsiUrl)
        ms.HashTable.Add("IsWebRequest", Me.IsWebRequest)
        Try

            WinController.TransferControl(ms)

        Catch ex As Exception
            ' On a primary or unique key clash for the request GUID, this deletes the request with
            ' this script's RequestId and resends the same ModelState once. A second failure is
            ' shown with the first error as its inner exception. The delete itself is not wrapped,
            ' so its error reaches HandleSwitchRequest, which shows it and cancels.
            If ex.Message.Contains("PK_SwitchRequest_GUID") OrElse ex.Message.Contains("UK_SwitchRequest_GUID") Then
                Dim ms2 As New ModelState("SwitchRequest.DELETE")
                ms2.HashTable.Add("GUID", scriptDs.Tables("SwitchScriptMain").Rows(0)("RequestId"))
                WinController.TransferControl(ms2)
                Try
                    WinController.TransferControl(ms)
                Catch ex2 As Exception
                    Dim wrappedException As New Exception(ex2.Message, ex)
                    DisplayMessage.ShowErrorForm(Me, wrappedException, ExceptionMessageBoxSymbol.Error, "")
                    Return False
                End Try
            Else
                DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
                Return False
            End If

        End Try
        Dim requestList As New List(Of Guid)

        ' Unattended and web sends do not wait. Every row's RequestId is linked to the set, and
        ' RequestSucceeded is raised once with empty arguments.
        If m_isRunUnattended OrElse Me.IsWebRequest Then
            For Each r As DataRow In scriptDs.Tables("SwitchScriptMain").Rows
                requestList.Add(CType(r("RequestId"), Guid))
            Next
            SaveScheduledRequest(requestList)
            RaiseEvent RequestSucceeded(Me, New SwitchRequestCompletedEventArgs())
            Return True
        Else

            ' An attended send takes the first GUID the controller returned and blocks in the
            ' progress dialog until that request reports.
            Dim requestGuid As Guid = CType(ms.HashTable("RequestId"), List(Of Guid))(0)

            Dim progressDlg As New SwitchRequestProgress()

            Dim headerText As String = ""

            progressDlg.ShowProgress(requestGuid, status, headerText, Me)

            ' Cancelling the progress dialog sets Cancel on this form. The request is still
            ' recorded, and success or failure is still raised from progressDlg.Success.
            If progressDlg.IsCancelled Then
                Me.DialogResult = DialogResult.Cancel
            End If
            requestList.Add(requestGuid)
            SaveScheduledRequest(requestList)

            If progressDlg.Success Then
                RaiseEvent RequestSucceeded(Me, New SwitchRequestCompletedEventArgs(requestGuid))
                Return True
            End If
            RaiseEvent RequestFailed(Me, New SwitchRequestCompletedEventArgs(requestGuid))

            Return False
        End If


    End Function

    'This method should no longer be needed as it is handled automaticly by the grid layout editor now. It can be deleted
    ' along with all entitry/fields in the vitamin database.
    Private Sub SetScriptParamProperties()
        Dim scriptMainBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        scriptMainBand = Me.ScriptParameters1.ScriptParametersGrid.DisplayLayout.Bands(0)
        scriptMainBand.Columns(SwitchScriptMain.Fields.Guid.ToString()).Hidden = True
        scriptMainBand.Columns(SwitchScriptMain.Fields.display_order.ToString()).Hidden = True
        scriptMainBand.Columns("RequestId").Hidden = True
        scriptMainBand = Nothing

        Dim scriptValueSubBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        scriptValueSubBand = Me.ScriptParameters1.ScriptParametersGrid.DisplayLayout.Bands(1)
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.GUID.ToString()).Hidden = True
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.Hidden.ToString()).Hidden = True
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.inversion_flag.ToString()).Hidden = True
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.Translate.ToString()).Hidden = True
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.Pound_Key.ToString()).Hidden = True
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.SubframeRequestName.ToString()).Hidden = True

        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.SubframeRequestName.ToString()).Hidden = True

        If scriptValueSubBand.Columns.Exists(SwitchScriptParameter.Fields.Button_Number.ToString()) Then
            scriptValueSubBand.Columns(SwitchScriptParameter.Fields.Button_Number.ToString()).Hidden = True
        End If
        scriptValueSubBand.Columns("RequestId").Hidden = True
        scriptValueSubBand.Columns("RequestBtnNumber").Hidden = True
        scriptValueSubBand.Columns("Value").CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.Field_Name.ToString()).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        scriptValueSubBand.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        scriptValueSubBand = Nothing

    End Sub
    ''' <summary>
    ''' Shadows rather than overrides, so this check runs only when the call goes through a
    ''' FrmSwitchScriptDialog reference. An empty top band means no script columns are bound: the
    ''' user is told the table name from Record's first table, if there is one, and None is returned
    ''' without showing the form.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult

        If Me.ScriptParameters1.ScriptParametersGrid.DisplayLayout.Bands(0).Columns.Count = 0 Then

            Dim tBlName As String = ""
            If Me.ScriptParameters1.Record.Tables.Count > 0 Then

                tBlName = Me.ScriptParameters1.Record.Tables(0).ToString()

            End If
            DisplayMessage.Show("Scripts are not associated to the related table: " + tBlName, "Switch Request", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

            Return System.Windows.Forms.DialogResult.None
        End If

        ' Locks category and Field_Name before the form appears.
        ColumnDisableEdit()
        Return MyBase.ShowDialog()

    End Function

    ''' <summary>As ShowDialog(), with the dialog owned by the given window.</summary>
    Public Shadows Function ShowDialog(ByVal owner As IWin32Window) As DialogResult
        ' An owner that is not a Form becomes Nothing, and the dialog then shows without an owner.
        Me.Owner = TryCast(owner, Form)
        Return ShowDialog()
    End Function

    ''' <summary>The queue the caller's requests belong to (e.g. the switch sync queue of a sync project's scripts).</summary>
    Public Property DefaultQueueName As String

    ''' <summary>
    ''' Band 0 holds the scripts and band 1 their parameters. Both bands must already exist when
    ''' this runs.
    ''' </summary>
    Private Sub ColumnDisableEdit()
        Dim scriptMainBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        scriptMainBand = Me.ScriptParameters1.ScriptParametersGrid.DisplayLayout.Bands(0)
        scriptMainBand.Columns(SwitchScriptMain.Fields.category.ToString()).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        scriptMainBand = Nothing

        Dim scriptValueSubBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        scriptValueSubBand = Me.ScriptParameters1.ScriptParametersGrid.DisplayLayout.Bands(1)
        scriptValueSubBand.Columns(SwitchScriptParameter.Fields.Field_Name.ToString()).CellActivation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
        scriptValueSubBand = Nothing

    End Sub
    ''' <summary>
    ''' Opens one progress dialog per request, in turn, with this form's handlers attached. A
    ''' success shows a message, raises RequestSucceeded and closes this form. A failure only raises
    ''' RequestFailed.
    ''' </summary>
    Private Function StartCheckingRequests(ByVal requestList As List(Of Guid)) As Boolean
        ' Start checking to see if our request is complete.
        Dim status As Unique.DTO.Table.SwitchRequest.ProcessStatus

        Dim heading As String = ""

        For Each request As Guid In requestList
            Dim activeRequestList As SwitchRequestProgress = New SwitchRequestProgress


            AddHandler activeRequestList.RequestCompletedSuccessfully, New SwitchRequestProgress.RequestCompletedSuccessfullyEventHandler(AddressOf Me.SwitchRequestCompletedSuccessfully)
            AddHandler activeRequestList.RequestFailed, New SwitchRequestProgress.RequestFailedEventHandler(AddressOf Me.SwitchRequestFailed)

            activeRequestList.ShowProgress(request, status, heading, Me)
        Next

    End Function

    Private Sub SwitchRequestCompletedSuccessfully(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
        DisplayMessage.Show("Script completed successfully.", "Switch Request", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        RaiseEvent RequestSucceeded(sender, e)
        Me.Close()
    End Sub

    Private Sub SwitchRequestFailed(ByVal sender As Object, ByVal e As SwitchRequestCompletedEventArgs)
        RaiseEvent RequestFailed(sender, e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' A failed dump range check keeps the dialog open with nothing sent.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        'for Float Parameters check that logic to fill in A values was done
        If Not DoNumberParameterCheck() Then
            Exit Sub
        End If

        Me.TryCatchWrapperForSwitchRequest()
    End Sub
    ''' <summary>
    ''' Set only by Web Request. SendToSwitch(DataSet) passes it on as IsWebRequest and treats it
    ''' the same as an unattended send.
    ''' </summary>
    Friend IsWebRequest As Boolean = False
    ''' <summary>
    ''' m_isRunUnattended is set before the check and cleared on both exits, so it is True only
    ''' while this click's send runs.
    ''' </summary>
    Private Sub btnRunUnattended_Click(sender As Object, e As EventArgs) Handles btnRunUnattended.Click
        m_isRunUnattended = True
        If Not DoNumberParameterCheck() Then
            m_isRunUnattended = False
            Exit Sub
        End If

        Me.TryCatchWrapperForSwitchRequest()

        m_isRunUnattended = False
    End Sub

    Private Sub btnWebRequest_Click(sender As Object, e As EventArgs) Handles btnWebRequest.Click
        ' The URL was cached at construction. A failed parameter check below also clears it, so a
        ' second Web Request click in this dialog stops at this message.
        If String.IsNullOrEmpty(_AsiUrl) Then
            MsgBox("The system setting, 'Switch.ASI Url' is not set.  You cannot make a web request unless a valid URL is specified.")
            Exit Sub
        End If

        If Not DoNumberParameterCheck() Then
            _AsiUrl = String.Empty
            Exit Sub
        End If

        IsWebRequest = True
        Me.TryCatchWrapperForSwitchRequest()
        ' Kept when the dialog closes, since Frm_SwitchSyncProjectMain reads it after a Yes; reset
        ' while the dialog stays open, so a later Continue is an ordinary send.
        If Me.DialogResult = System.Windows.Forms.DialogResult.None Then IsWebRequest = False

    End Sub

    ''' <summary>
    ''' Only UniqueException is shown here; any other exception that escapes HandleSwitchRequest
    ''' leaves the click handler.
    ''' </summary>
    Private Sub TryCatchWrapperForSwitchRequest()
        Try
            HandleSwitchRequest()
        Catch ex As UniqueException
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    ''' <summary>
    ''' we can run one or many scripts depending on the model. Microsoft can run many 
    ''' at the same time, but sprint can only run one at a time. We use a tree structure
    ''' similar to CXF structure to display multiple or single scripts and center most of 
    ''' the decisions around the datasets we give to SwitchRequest.
    ''' </summary>
    Private Sub HandleSwitchRequest()

        ' Commits pending grid edits into the bound DataSet before it is read.
        Me.ScriptParameters1.ScriptParametersGrid.UpdateData()


        'Validate the script parameter sub grid for "NOT NULL" fields.

        For Each parameter As DataRow In Me.ScriptParameters1.ScriptsAndParams.Tables("SwitchScriptParameter").Rows
            ' Each parameter that is neither deleted nor hidden needs a non-blank Value. The first
            ' blank one stops the send before DialogResult is set, so the dialog stays open.
            If parameter.RowState = DataRowState.Deleted Then Continue For
            If Not CType(parameter(SwitchScriptParameter.Fields.Hidden.ToString()), Boolean) Then
                If parameter("Value") Is Nothing OrElse parameter("Value") Is DBNull.Value _
                   OrElse parameter("Value").ToString().Trim() = "" Then

                    DisplayMessage.Show("Please fill out all required fields before attempting to send this script")
                    Exit Sub

                End If
            End If
        Next


        ' Yes is set before sending. Any failure below replaces it with Cancel, and the Close at
        ' the end keeps whichever value is left.
        Me.DialogResult = Windows.Forms.DialogResult.Yes

        ' Clones carry the schema only. m_scriptsToRun serves here as the template for each
        ' per-script DataSet, while m_scriptsToSchedule collects the dated rows.
        Me.m_scriptsToRun = Me.ScriptParameters1.ScriptsAndParams.Clone()
        Me.m_scriptsToSchedule = Me.ScriptParameters1.ScriptsAndParams.Clone()

        ' A Copy keeps the rows, their states and the RequestIDRelate relation, so GetChildRows
        ' works on it.
        Dim dsScriptsToSend As DataSet = Me.ScriptParameters1.ScriptsAndParams.Copy()
        For Each dr As DataRow In dsScriptsToSend.Tables("SwitchScriptMain").Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            ' Rows without a Schedule date are sent at once, one DataSet each. The first failure
            ' cancels and stops, so later rows are not processed. Example with rows A (no date), B
            ' (dated) and C (no date): A is sent, B is queued, C is sent, and then SendToSwitch()
            ' sends B.
            If (dr.Item("Schedule") Is DBNull.Value OrElse dr.Item("Schedule") Is Nothing) Then
                ' Import row
                Dim sendToSwitchDs As DataSet = Me.m_scriptsToRun.Clone()

                sendToSwitchDs.Tables("SwitchScriptMain").ImportRow(dr)

                For Each parameter As DataRow In dr.GetChildRows("RequestIDRelate")
                    sendToSwitchDs.Tables("SwitchScriptParameter").ImportRow(parameter)
                Next

                Dim success As Boolean
                Try
                    success = SendToSwitch(sendToSwitchDs)
                    If Not success Then
                        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                        Exit Sub
                    End If
                Catch ex As Exception
                    DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                    Exit Sub
                End Try
            Else
                ' Import row
                Me.m_scriptsToSchedule.Tables("SwitchScriptMain").ImportRow(dr)

                For Each parameter As DataRow In dr.GetChildRows("RequestIDRelate")
                    If (parameter.RowState = DataRowState.Deleted) Then Continue For
                    Me.m_scriptsToSchedule.Tables("SwitchScriptParameter").ImportRow(parameter)
                Next
            End If
        Next

        Try
            ' Runs even when no row was scheduled; SendToSwitch() then returns Yes without sending
            ' anything.
            Dim dr As DialogResult = SendToSwitch()
            If dr = System.Windows.Forms.DialogResult.Cancel Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            End If
        Catch ex As Exception
            'so we don't log a second warning message
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        End Try

        Me.Close()

    End Sub


    ''' <summary>
    ''' Marks every script row deleted and reports success with an empty GUID. The caller gets No,
    ''' so it can tell a skip from a send.
    ''' </summary>
    Private Sub btnSkip_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        Dim dr As DialogResult = DisplayMessage.Show("Are you sure you want to skip running these scripts?", "Skip Scripts?", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If dr = Windows.Forms.DialogResult.Yes Then
            ' Walks from the end because Delete removes rows that were never committed outright,
            ' which would shift the indexes still to come.
            For i As Integer = Me.ScriptParameters1.ScriptsAndParams.Tables("SwitchScriptMain").Rows.Count - 1 To 0 Step -1
                Me.ScriptParameters1.ScriptsAndParams.Tables("SwitchScriptMain").Rows(i).Delete()
            Next
            RaiseEvent RequestSucceeded(sender, New SwitchRequestCompletedEventArgs(Guid.Empty))
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The first FindDumpRangeParameter call, with an empty string, yields the current dump range
    ''' value. A blank value or "X" in any case skips the check. Otherwise VerifyDumpRange must
    ''' accept the value, and the controller then returns a range that is passed back to
    ''' FindDumpRangeParameter only when it differs. An error from that lookup propagates to the
    ''' button handler.
    ''' </summary>
    Private Function DoNumberParameterCheck() As Boolean
        'tables
        Dim dsScriptsAndParams As DataSet = Me.ScriptParameters1.ScriptsAndParams
        Dim dtScriptParams As DataTable = dsScriptsAndParams.Tables("SwitchScriptParameter")
        'class
        Dim scriptParams As New CairsSwitchTranslateNumber

        Dim originalDumpRangeValue As String = scriptParams.FindDumpRangeParameter(dtScriptParams, "")
        If originalDumpRangeValue <> "" AndAlso UCase(originalDumpRangeValue) <> "X" Then
            Dim isValid As Boolean = scriptParams.VerifyDumpRange(Me.m_switchGuid, originalDumpRangeValue)
            If Not isValid Then
                Return False
            End If
            Dim ms As New ModelState("SwitchSync.SELECT.GetCairsSwitchPrefix")
            ms.HashTable.Add("DumpRange", originalDumpRangeValue)
            ms.HashTable.Add("SwitchGUID", Me.m_switchGuid)

            WinController.TransferControl(ms)

            Dim fixedDumpRange As String = CType(ms.HashTable("DumpRange"), String)
            If fixedDumpRange <> originalDumpRangeValue Then
                scriptParams.FindDumpRangeParameter(dtScriptParams, fixedDumpRange)

            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Nothing until HandleSwitchRequest has run; after that, a schema-only template.
    ''' </summary>
    Public ReadOnly Property ScriptsToRun() As DataSet
        Get
            Return Me.m_scriptsToRun
        End Get
    End Property
    ''' <summary>
    ''' Nothing until HandleSwitchRequest has run; after that, the dated rows with their parameters,
    ''' chained and given RequestIds by SendToSwitch().
    ''' </summary>
    Public ReadOnly Property ScriptsToSchedule() As DataSet
        Get
            Return Me.m_scriptsToSchedule
        End Get
    End Property

    ''' <summary>
    ''' Used by the cases using a not modal dialog calling BringToFront and ShowDialog(me) 
    ''' causing our SwitchRequestStatusChanged to think that this form recived focus 
    ''' causing the progress form to close which closes the script dialog form... : - /
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmSwitchScriptDialog_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing both handlers means no event raised during or after closing reaches a caller.
        Me._requestFailedEventHandler = Nothing
        Me._requestSucceededEventHandler = Nothing
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
    End Sub
End Class
