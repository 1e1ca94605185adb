' Provides the detail editing form for a standard report record, built on the generic edit-details
' base. When the base loads a record, four loads start, each keyed by the record GUID: the
' report's own fields into amcGeneral, and grid trees for schedules, email rows and the process
' log. The report, schedule and email parts each have a has-changes check and a save that returns
' True when there is nothing to save. Double-clicking a schedule row translates it into a schedule
' model and opens a schedule dialog. The edited row is then replaced by the rows translated back
' from the returned model.
Imports Unique.Utilities

Public Class FrmStandardReportDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.StandardReport, Nothing, False)
        InitializeComponent()
        ' Points the base's amcDetails at the designer's amcGeneral control, so base code that
        ' uses amcDetails works on the same control this form loads and saves.
        amcDetails = amcGeneral
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean
        ' These calls start loads whose results arrive through callbacks or the tree controllers.
        ' The base result below is therefore returned without waiting for the data.
        LoadStandardReportAsync(detailRecordGuid)
        LoadScheduleAsync(detailRecordGuid)
        LoadEmailAsync(detailRecordGuid)
        LoadRecordLogAsync(detailRecordGuid)
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub LoadStandardReportAsync(detailRecordGuid As Guid)
        Dim m_modelStandardReport As ModelState
        ' Requests the report list action filtered to this record's GUID. The result is handled by
        ' LoadStandardReportAsyncCompleted.
        m_modelStandardReport = New ModelState("StandardReport.LIST")
        m_modelStandardReport.HashTable("GUID") = detailRecordGuid
        WinController.TransferControlAsync(m_modelStandardReport, New Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf LoadStandardReportAsyncCompleted))
    End Sub
    Private Sub LoadStandardReportAsyncCompleted(sender As Object, modelLoad As ModelState)
        ' Fills the general control from the loaded model, then writes the form's GuidFieldValue
        ' into its GUID field so it matches the record being edited.
        amcGeneral.Initialize(modelLoad, 0, Nothing)
        amcGeneral.CurrentFieldValue("GUID", False, True, False) = GuidFieldValue
    End Sub

    Private Function HasStandardReportChanges() As Boolean
        ' Reports no changes while the load has not completed or has failed, so a save skips the
        ' control instead of writing an empty or failed model.
        If amcGeneral.ModelState Is Nothing Then Return False
        If amcGeneral.ModelState.Exception IsNot Nothing Then Return False
        Return amcGeneral.HasChanges
    End Function

    Private Function SaveStandardReport() As Boolean
        ' Returning True when there is nothing to save lets callers treat an untouched section as
        ' a successful save.
        If Not HasStandardReportChanges() Then Return True
        If amcGeneral.IsNewRecord Then
            Return amcGeneral.Save("StandardReport.INSERT", True, True)
        Else
            Return amcGeneral.Save("StandardReport.UPDATE", True, True)
        End If
    End Function

#Region "Schedule Tree"
    Private WithEvents m_treeSchedule As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadScheduleAsync(detailRecordGuid As Guid)
        ' Disposes the controller from any earlier load before replacing it, so a reload does not
        ' keep an old controller bound to the same grid.
        ObjectHelper.DisposeExistingObject(m_treeSchedule)
        m_treeSchedule = Nothing
        m_treeSchedule = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdSchedule.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.StandardReportSchedule, Nothing))
        m_treeSchedule.LoadDataAsync(detailRecordGuid)
    End Sub
    Private Function HasScheduleChanges() As Boolean
        ' Until the async load has initialized the tree, there are no changes to report, and
        ' SaveSchedule returns True without saving.
        If m_treeSchedule.IsDataInitialized = False Then Return False
        Return m_treeSchedule.HasChanges
    End Function
    Private Function SaveSchedule() As Boolean
        If Not HasScheduleChanges() Then Return True
        Return m_treeSchedule.SaveData()
    End Function

    ''' <summary>
    ''' Gives a new schedule row its defaults: start now, all days, all supported months, no
    ''' recurrence skip, and this report's GUID as parent. UpdateFieldIfFound only writes fields the
    ''' row actually has.
    ''' </summary>
    Private Sub m_treeSchedule_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeSchedule.AfterRowAdded
        Dim schSchedule As New Unique.DTO.Table.StandardReportSchedule.SchemaName
        e.rowManagerForNewRow.UpdateFieldIfFound(schSchedule.FnInitialStartDate(False), Date.Now)
        e.rowManagerForNewRow.UpdateFieldIfFound(schSchedule.FnScheduledDayofWeek(False), Unique.Framework.Scheduling.Model.DayOfWeekToRun.AllDays)
        e.rowManagerForNewRow.UpdateFieldIfFound(schSchedule.FnScheduledMonth(False), Unique.Framework.Scheduling.Model.MonthToRun.AllSupported)
        e.rowManagerForNewRow.UpdateFieldIfFound(schSchedule.FnStandardReportMainGUID(False), GuidFieldValue)
        e.rowManagerForNewRow.UpdateFieldIfFound(schSchedule.FnRecurrenceSkipCount(False), 0)
    End Sub

    Private Sub m_treeSchedule_DoubleClickRow(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeSchedule.DoubleClickRow
        UpdateExistingScheduleItem(e.RowManager)
    End Sub

    Private Sub UpdateExistingScheduleItem(uniqueRowManager As ControlUtilities.GridTreeController.UniqueRowManager)
        Try
            ' Any exception, including the one from an uninitialized schedule, goes to the catch
            ' below and is shown in an error form rather than propagating.
            VerifyScheduleInitialized()
            Dim helper As New Unique.Framework.StandardReports.Model.ScheduleTranslation
            Dim model As Unique.Framework.Scheduling.Model.ScheduleModel
            model = helper.TranslateToStandard(uniqueRowManager.RelatedDataRow)

            Dim frmSchedule As New Unique.CAIRS.WPF.Element.Schedule.FrmSchedule
            Main.PositionToMainForm(frmSchedule)
            ' A Nothing result leaves the grid unchanged, because AfterUpdateSchedule returns
            ' early on Nothing.
            model = frmSchedule.ShowExistingSchedule(model)
            AfterUpdateSchedule(model, uniqueRowManager, helper)
        Catch exUnhandled As System.Exception
            DisplayMessage.ShowErrorForm(Me, exUnhandled, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub AfterUpdateSchedule(schedule As Unique.Framework.Scheduling.Model.ScheduleModel, sourceRowManager As ControlUtilities.GridTreeController.UniqueRowManager, helper As Unique.Framework.StandardReports.Model.ScheduleTranslation)
        If schedule Is Nothing Then Return

        ' Old rows are deleted before new ones are added. TranslateToDTOList can return several
        ' DTOs, so one edited row may be replaced by several rows.
        AfterUpdateSchedule_DeleteOldRows(sourceRowManager)
        AfterUpdateSchedule_AddNewRows(schedule, helper)
    End Sub

    Private Sub AfterUpdateSchedule_AddNewRows(schedule As Unique.Framework.Scheduling.Model.ScheduleModel, helper As Unique.Framework.StandardReports.Model.ScheduleTranslation)
        Dim dtoSchSchedule As New Unique.DTO.Table.StandardReportSchedule.SchemaName

        For Each item As Unique.DTO.Table.StandardReportSchedule.DTOBasic In helper.TranslateToDTOList(schedule)
            Dim rowManager As ControlUtilities.GridTreeController.UniqueRowManager
            ' Each DTO gets a fresh row from the tree. FinalizeAdd then commits it once its values
            ' are copied in.
            rowManager = m_treeSchedule.AddRow

            TransferToRowManager(rowManager, item, dtoSchSchedule)

            rowManager.FinalizeAdd(True)
        Next
    End Sub

    Private Sub TransferToRowManager(rowManager As ControlUtilities.GridTreeController.UniqueRowManager, itemDTO As Unique.DTO.Table.StandardReportSchedule.DTOBasic, schSchedule As Unique.DTO.Table.StandardReportSchedule.SchemaName)
        Dim helper As New Unique.CoreBase.DTO.ValueHelper(Of Unique.DTO.Table.StandardReportSchedule.DTOBasic)
        ' Only these eight schedule columns are copied from the DTO. Other columns of the new row
        ' are not set here.
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnInitialStartDate(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnEndByDate(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnRecurrenceSkipCount(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledDayofMonth(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledDayofWeek(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledMonth(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledStartTime(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledWeekofMonth(False))
    End Sub

    Private Sub SetRowValue(helper As Unique.CoreBase.DTO.ValueHelper(Of Unique.DTO.Table.StandardReportSchedule.DTOBasic), rowManager As ControlUtilities.GridTreeController.UniqueRowManager, itemDTO As Unique.DTO.Table.StandardReportSchedule.DTOBasic, fieldName As String)
        Dim value As Object
        value = helper.GetValue(itemDTO, fieldName)
        ' DataRow columns reject Nothing and need DBNull.Value for an empty value, so a missing
        ' DTO value is converted before assignment.
        If value Is Nothing Then value = DBNull.Value
        rowManager.RelatedDataRow(fieldName) = value
    End Sub

    Private Sub AfterUpdateSchedule_DeleteOldRows(sourceRowManager As ControlUtilities.GridTreeController.UniqueRowManager)
        ' Walks the rows from the last index down, so deleting a row does not shift the indexes
        ' still to be visited. Example: with rows 0 to 2 and the edited row at 1, rows 2 and 0 are
        ' skipped and only row 1 is deleted. If sourceRowManager is Nothing, every row not already
        ' deleted is deleted.
        For index As Integer = (grdSchedule.UltraGrid.Rows.Count - 1) To 0 Step -1
            Dim gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow

            gridRow = grdSchedule.UltraGrid.Rows(index)
            If gridRow.IsDeleted Then
                ' Already deleted, move onto the next row
                Continue For
            End If

            Dim rowManager As ControlUtilities.GridTreeController.UniqueRowManager
            rowManager = m_treeSchedule.RowManagerForGridRow(gridRow)

            If sourceRowManager IsNot Nothing Then
                If sourceRowManager IsNot rowManager Then
                    ' Not in the children list that is being modified - move onto the next row
                    Continue For
                End If
            End If

            ' Passing False deletes without the grid's confirmation prompt. Follow-up work is done
            ' only when the delete succeeds.
            If gridRow.Delete(False) Then
                If rowManager Is Nothing Then
                    ' Nothing more to do, a new row was deleted
                    Continue For
                End If

                ' Check if the pending row was deleted
                If rowManager Is rowManager.RelatedBand.PendingAddRow Then
                    ' Clears the band's pending-add reference, so the band no longer points at a
                    ' row that has just been deleted.
                    rowManager.RelatedBand.PendingAddRow = Nothing
                End If
            End If
        Next
    End Sub

    Private Sub VerifyScheduleInitialized()
        ' Throwing here stops an edit from running against a grid whose data has not finished
        ' loading.
        If m_treeSchedule.IsDataInitialized = False Then Throw New UniqueException("The schedule has not been loaded.  Unable to update.")
    End Sub
#End Region

#Region "Email Tree"
    Private WithEvents m_treeEmail As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadEmailAsync(detailRecordGuid As Guid)
        ' Uses the same dispose-and-recreate pattern as the schedule tree, bound to the email grid
        ' and the email action set.
        ObjectHelper.DisposeExistingObject(m_treeEmail)
        m_treeEmail = Nothing
        m_treeEmail = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdEmail.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.StandardReportEmail, Nothing))
        m_treeEmail.LoadDataAsync(detailRecordGuid)
    End Sub
    Private Function HasEmailChanges() As Boolean
        ' Until the email tree's data is initialized, it reports no changes, so SaveEmail returns
        ' True without saving.
        If m_treeEmail.IsDataInitialized = False Then Return False
        Return m_treeEmail.HasChanges
    End Function
    Private Function SaveEmail() As Boolean
        If Not HasEmailChanges() Then Return True
        Return m_treeEmail.SaveData()
    End Function

    Private Sub m_treeEmail_AfterRowAdded(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeEmail.AfterRowAdded
        Dim schEmail As New Unique.DTO.Table.StandardReportEmail.SchemaName
        ' Links each new email row to this report by writing the form's GUID into its parent GUID
        ' field, if that field exists.
        e.rowManagerForNewRow.UpdateFieldIfFound(schEmail.FnStandardReportMainGUID(False), GuidFieldValue)
    End Sub
#End Region

#Region "Process Log Tree"
    Private WithEvents m_treeRecordLog As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadRecordLogAsync(detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(m_treeRecordLog)
        m_treeRecordLog = Nothing
        ' The process log tree is built from a list action name alone. It has no row-added handler
        ' here and no has-changes or save methods.
        m_treeRecordLog = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdProcessLog.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("StandardReportProcess.LIST", Nothing, Nothing, Nothing, Nothing, Nothing))
        m_treeRecordLog.LoadDataAsync(detailRecordGuid)
    End Sub

#End Region

End Class
