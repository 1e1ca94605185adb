' Read-only monitor grid that shows switch refresh status and keeps it current without a full
' reload. Once the list loads, a timer starts a single background fetch on each tick. Each result
' is matched against the displayed rows by GUID, script and instance number, and matched rows are
' updated in place. Any unmatched row makes the whole list reload. After each pass the rows are
' restyled by the age of their last refresh, bold red for stale and green for fresh. Timer ticks,
' the worker field and the closed flag together ensure that only one fetch runs at a time and that
' nothing touches the form after it closes.
Imports Unique.Utilities
Imports CAIRS.ControlUtilities


Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports System.Windows.Forms.Form
Imports Unique.DTO.Table.Switch
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.ClientCommonManip
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports Microsoft.SqlServer.MessageBox

Public Class FrmSwitchMonitorListDetail
    Inherits FrmGenericListDetails
    ''' <summary>
    ''' Not Nothing while a fetch is in flight; StartRefresh checks it, and the completion handler
    ''' clears it in Finally so the next tick can start again.
    ''' </summary>
    Private WithEvents BgRefreshDataWorker As System.ComponentModel.BackgroundWorker 'class level field
    ''' <summary>
    ''' Reset on every list load; it sets the lower bound behind the "More than" status text when no
    ''' refresh has been seen yet.
    ''' </summary>
    Private m_initialLoadTime As Date
    ''' <summary>
    ''' Set on close so a fetch that finishes afterwards is discarded instead of updating the closed
    ''' form.
    ''' </summary>
    Private m_formClosed As Boolean

    Public Sub New()
        MyBase.New(FrmSwitchMonitorListMain.ActionSet, True, True)
        InitializeComponent()


    End Sub
    ''' <summary>
    ''' Runs after each base load: it gives the three date columns the general short date/time
    ''' format, resets the load time, and arms the timer so the first refresh comes 10 seconds
    ''' later.
    ''' </summary>
    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
        If Not MyBase.LoadList_AfterDataLoaded Then
            Return False
        End If

        Dim schDisplay As New SwitchRefreshDerived
        With GridControl1.UltraGrid.Rows.Band
            .Columns(schDisplay.Fn(SwitchRefreshDerived.Fields.DateFinished, False)).Format = "g"
            .Columns(schDisplay.Fn(SwitchRefreshDerived.Fields.Local_Update_Time, False)).Format = "g"
            .Columns(schDisplay.Fn(SwitchRefreshDerived.Fields.Last_Refresh_Time, False)).Format = "g"

        End With
        m_initialLoadTime = Now
        TmrRefresh.Interval = 10000
        TmrRefresh.Enabled = True


        Return True

    End Function
    ''' <summary>
    ''' Hides the search options and shows only the banner, which takes its caption and image from
    ''' the action set.
    ''' </summary>
    Protected Overrides Function LoadList_InitSearchControl() As Boolean
        GridSearchControl1.ShowSearchOptions = False
        GridSearchControl1.InitControl(Nothing, "", False, True)
        GridSearchControl1.BannerLabelText = m_actionSet.CustomCaption
        GridSearchControl1.BannerImage = m_actionSet.ImageForBanner
        Return True
    End Function

    ''' <summary>
    ''' Only the first tick uses the 10-second delay set after loading; every later tick comes 30
    ''' seconds apart.
    ''' </summary>
    Private Sub TmrRefresh_Tick(sender As Object, e As System.EventArgs) Handles TmrRefresh.Tick
        TmrRefresh.Interval = 30000
        StartRefresh()
    End Sub
    Private Sub StartRefresh()
        ' If the previous fetch is still running, this tick is skipped rather than queued.
        If BgRefreshDataWorker IsNot Nothing Then Exit Sub
        BgRefreshDataWorker = New System.ComponentModel.BackgroundWorker
        BgRefreshDataWorker.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Runs off the UI thread and only fetches data, narrowing it by the searched GUID when one is
    ''' set. Exceptions are stored in Result instead of thrown, so the completion handler can report
    ''' them.
    ''' </summary>
    Private Sub BgRefreshDataWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BgRefreshDataWorker.DoWork
        Try
            Dim modelWorker As New ModelState(m_actionSet.ListActionKey)
            If m_treeController.PrimarySearchGuid <> Nothing Then modelWorker.HashTable("GUID") = m_treeController.PrimarySearchGuid
            WinController.TransferControl(modelWorker)
            e.Result = modelWorker
        Catch ex As Exception
            e.Result = ex
        End Try
    End Sub

    Private Sub BgRefreshDataWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgRefreshDataWorker.RunWorkerCompleted
        Try
            ' Exit Sub still runs Finally, so the worker field is cleared even when the result is
            ' ignored.
            If m_formClosed Then Exit Sub
            ' Reported errors here leave the timer running, so the next tick tries again.
            If e.Error IsNot Nothing Then
                DisplayMessage.ShowErrorForm(Me, e.Error, ExceptionMessageBoxSymbol.Error, "")
                Exit Sub
            End If

            If TypeOf e.Result Is Exception Then
                DisplayMessage.ShowErrorForm(Me, DirectCast(e.Result, Exception), ExceptionMessageBoxSymbol.Error, "")
                Exit Sub
            End If

            ' Any other result type, or an exception thrown while applying the data, goes to the
            ' Catch below, which stops the timer for good.
            If TypeOf e.Result Is ModelState Then
                Dim modelWorker As ModelState = e.Result
                RefreshSwitchStatus(modelWorker)
            Else
                Throw New ApplicationException("No refresh data found.")
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
            DisplayMessage.ShowMessage("Refresh is disabled due to the previous error.  Please reopen the form.", MsgBoxStyle.Information, Nothing)
            TmrRefresh.Enabled = False
        Finally
            BgRefreshDataWorker = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Matches in two passes. First each fetched row is compared with the grid row at the same
    ''' index; rows with no match there, or beyond the grid's length, are then searched for across
    ''' all grid rows. Example: the grid has 3 rows and 4 are fetched, so srcCount is 2 and idx 3
    ''' goes straight to the second pass. If a fetched row matches no grid row, the whole list is
    ''' reloaded.
    ''' </summary>
    Private Sub RefreshSwitchStatus(ByVal modelWorker As ModelState)
        Dim dsIds As DataSet = modelWorker.HashTable("DataSet")

        ' With no data nothing is updated, and the styling is not reapplied either.
        If Not ADOMod.IsDatasetWithRows(dsIds) Then Exit Sub

        Dim schDisplay As New SwitchRefreshDerived
        Dim dtSwitchDisplay As DataTable = dsIds.Tables(SwitchRefreshDerived.TblName)
        Dim srcRows As UltraDataRowsCollection = m_treeController.RootRowsCollection
        Dim srcCount As Integer = srcRows.Count - 1
        Dim drList As New List(Of DataRow)
        For idx As Integer = 0 To dtSwitchDisplay.Rows.Count - 1
            Dim drNew As DataRow = dtSwitchDisplay.Rows(idx)
            If idx > srcCount Then
                drList.Add(drNew)
                Continue For
            End If

            Dim rowManager As UniqueRowManager = m_treeController.GetRowManager(srcRows(idx))
            Dim drOld As DataRow = rowManager.RelatedDataRow

            If RefreshSwitchStatus_CheckIfRowMatches(drNew, drOld, schDisplay) Then
                RefreshSwitchStatus_UpdateMatchingRow(drNew, drOld, schDisplay)
            Else
                drList.Add(drNew)
            End If
        Next

        Dim NoMatchCount As New List(Of DataRow)
        For Each drNew As DataRow In drList
            Dim foundMatchingRow As Boolean = False
            For Each uRow As UltraDataRow In srcRows
                Dim rowManager As UniqueRowManager = m_treeController.GetRowManager(uRow)
                Dim drOld As DataRow = rowManager.RelatedDataRow
                If RefreshSwitchStatus_CheckIfRowMatches(drNew, drOld, schDisplay) Then
                    RefreshSwitchStatus_UpdateMatchingRow(drNew, drOld, schDisplay)
                    foundMatchingRow = True
                    Exit For
                End If
            Next uRow
            If foundMatchingRow = False Then
                NoMatchCount.Add(drNew)
            End If
        Next
        If NoMatchCount.Count > 0 Then
            LoadList()
            DisplayMessage.ShowMessage("Additional records were added since the last refresh.  The list has been reloaded.", MsgBoxStyle.Information, Nothing)
        End If
        ' Styling is reapplied and the list reset is signalled after every pass, because values
        ' were written directly into the bound DataRows.
        RefreshSwitchStatus_UpdateGridFont(schDisplay)
        m_treeController.RootRowsCollection.NotifyListReset()
    End Sub

    ''' <summary>
    ''' Uses Last_Refresh_Time when set, otherwise DateFinished. Older than 60 minutes gives bold
    ''' red, older than 15 minutes gives bold dark red, and a real refresh in the last 5 minutes
    ''' gives green; anything else keeps the default text colour. Example: a refresh 20 minutes ago
    ''' gives bold dark red, and one 3 minutes ago gives green. Green needs a real refresh time,
    ''' never the DateFinished fallback.
    ''' </summary>
    Private Sub RefreshSwitchStatus_UpdateGridFont(ByVal schDisplay As SwitchRefreshDerived)
        Dim lastSwitchRefreshCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.Last_Refresh_Time, False)
        Dim displayStatusCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.Status, False)
        Dim lastCreateCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.DateFinished, False)
        Dim rowEnumerator As RowEnumerator = m_treeController.UltraGridRef.Rows.GetEnumerator
        Dim boldVal As Infragistics.Win.DefaultableBoolean
        While rowEnumerator.MoveNext
            Dim uRow As UltraGridRow = rowEnumerator.Current()
            boldVal = Infragistics.Win.DefaultableBoolean.[False]
            Dim boldValBool As Boolean = False
            Dim maxModifyDate As Date? = ConvHelper.DateConvert(uRow.Cells(lastSwitchRefreshCol).Value)
            Dim displayStatus As String = uRow.Cells(displayStatusCol).Value.ToString
            Dim forceColorBlack As Boolean = False
            Dim hasRealModified As Boolean = False
            If maxModifyDate IsNot Nothing Then
                hasRealModified = True
            Else
                maxModifyDate = ConvHelper.DateConvert(uRow.Cells(lastCreateCol).Value)
            End If
            ' With neither date present, a row is still bolded, in dark red, if it has any status
            ' text.
            If maxModifyDate Is Nothing Then
                If displayStatus <> String.Empty Then boldVal = Infragistics.Win.DefaultableBoolean.True
            Else
                If maxModifyDate < DateAdd(DateInterval.Minute, -60, Now) Then
                    boldVal = Infragistics.Win.DefaultableBoolean.True
                    boldValBool = True
                ElseIf maxModifyDate < DateAdd(DateInterval.Minute, -15, Now) Then
                    boldVal = Infragistics.Win.DefaultableBoolean.True
                ElseIf maxModifyDate > DateAdd(DateInterval.Minute, -5, Now) Then
                    forceColorBlack = True
                End If
            End If
            uRow.Appearance.FontData.Bold = boldVal

            If boldVal = Infragistics.Win.DefaultableBoolean.True Then
                If boldValBool Then
                    uRow.Appearance.ForeColor = Color.Red
                Else
                    uRow.Appearance.ForeColor = Color.DarkRed
                End If
            Else
                If hasRealModified AndAlso forceColorBlack Then
                    uRow.Appearance.ForeColor = Color.Green
                Else
                    uRow.Appearance.ForeColor = SystemColors.ControlText
                End If
            End If

        End While
    End Sub

    ''' <summary>
    ''' Two rows match only if their GUIDs are equal, their SwitchScript values are both null or
    ''' have the same text, and their Switch_Instance_Number values are both null or have the same
    ''' integer value.
    ''' </summary>
    Private Function RefreshSwitchStatus_CheckIfRowMatches(ByVal drNew As DataRow, ByVal drOld As DataRow, ByVal schDisplay As SwitchRefreshDerived) As Boolean
        Dim GuidCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.GUID, False)
        Dim newGuid As Guid = drNew(GuidCol)
        Dim oldGuid As Guid = drOld(GuidCol)
        If newGuid <> oldGuid Then Return False

        Dim triReason As String = schDisplay.Fn(SwitchRefreshDerived.Fields.SwitchScript, False)
        If drOld.IsNull(triReason) <> drNew.IsNull(triReason) Then Return False
        If Not drOld.IsNull(triReason) Then
            If drOld(triReason).ToString <> drNew(triReason).ToString Then Return False
        End If

        Dim triggerGid As String = schDisplay.Fn(SwitchRefreshDerived.Fields.Switch_Instance_Number, False)
        If drOld.IsNull(triggerGid) <> drNew.IsNull(triggerGid) Then Return False

        If Not drOld.IsNull(triggerGid) Then
            Dim oldTriVal As Integer = drOld(triggerGid)
            Dim newTriVal As Integer = drNew(triggerGid)
            If oldTriVal <> newTriVal Then Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Copies ErrorMessage and Local_Update_Time, then builds the status text from DateFinished. A
    ''' null new value gives "(Never updated)". A changed value gives "(Current)" and sets the
    ''' refresh time to now. An unchanged value with no recorded refresh gives an age estimate;
    ''' otherwise the status shows the time since the recorded refresh.
    ''' </summary>
    Private Sub RefreshSwitchStatus_UpdateMatchingRow(ByVal drNew As DataRow, ByVal drOld As DataRow, ByVal schDisplay As SwitchRefreshDerived)
        Dim statusValCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.ErrorMessage, False)
        Dim currentDateTimeCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.Local_Update_Time, False)
        Dim lastSwitchRefreshCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.Last_Refresh_Time, False)
        Dim switchDisplayStatusCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.Status, False)
        Dim lastCreateCol As String = schDisplay.Fn(SwitchRefreshDerived.Fields.DateFinished, False)
        drOld(statusValCol) = drNew(statusValCol)
        drOld(currentDateTimeCol) = drNew(currentDateTimeCol)
        Dim newLastModified As Date? = ConvHelper.DateConvert(drNew(lastCreateCol))
        Dim oldLastModified As Date? = ConvHelper.DateConvert(drOld(lastCreateCol))
        Dim oldLastRefresh As Date? = ConvHelper.DateConvert(drOld(lastSwitchRefreshCol))
        If newLastModified Is Nothing Then
            Dim interval As TimeSpan = Now - m_initialLoadTime
            drOld(switchDisplayStatusCol) = "(Never updated)"
        ElseIf newLastModified.Value <> oldLastModified.GetValueOrDefault() Then
            drOld(switchDisplayStatusCol) = "(Current)"
            drOld(lastSwitchRefreshCol) = Now
        Else
            If oldLastRefresh Is Nothing Then
                Dim interval As TimeSpan = Now - m_initialLoadTime
                If oldLastModified IsNot Nothing Then
                    Dim newTimeSpan As TimeSpan = Now - oldLastModified.Value
                    ' Example: the form was loaded 10 minutes ago and the switch finished 2 hours
                    ' ago, so the status shows "Approx" with 2 hours. Had it finished 5 minutes
                    ' ago, the status would show "More than" with the 10-minute load interval
                    ' instead.
                    If newTimeSpan.Ticks > interval.Ticks Then
                        drOld(switchDisplayStatusCol) = String.Format("(Approx {0})", DateTimeManip.TimeSpanToString(newTimeSpan, False, False, True))
                    Else
                        drOld(switchDisplayStatusCol) = String.Format("(More than {0})", DateTimeManip.TimeSpanToString(interval, False, False, True))
                    End If
                Else
                    drOld(switchDisplayStatusCol) = String.Format("(More than {0})", DateTimeManip.TimeSpanToString(interval, False, False, True))
                End If
            Else
                drOld(switchDisplayStatusCol) = DateTimeManip.TimeSpanToString(Now - oldLastRefresh.Value, False, False, True)
            End If
        End If
        ' The computed status and refresh time are copied onto the fetched row as well, and
        ' DateFinished is copied into the grid row, so the next pass compares against the latest
        ' value.
        drNew(switchDisplayStatusCol) = drOld(switchDisplayStatusCol)
        drNew(lastSwitchRefreshCol) = drOld(lastSwitchRefreshCol)
        drOld(lastCreateCol) = drNew(lastCreateCol)
    End Sub
    ''' <summary>
    ''' Stops further ticks; a fetch already in flight still finishes, but its result is dropped.
    ''' </summary>
    Private Sub FrmSwitchMonitorListDetail_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        TmrRefresh.Enabled = False
        m_formClosed = True
    End Sub

    ''' <summary>
    ''' Always reports no pending changes, even though each refresh writes status values into the
    ''' displayed rows.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return False
        End Get
    End Property
    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As UniqueGridTreeController, ByVal p_actionSet As UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        ' Clicking column headers sorts by several columns at once.
        treeController.GridHeaderClickAction = HeaderClickAction.SortMulti
    End Sub
End Class
