' Edits a switch sync schedule main record together with its schedule detail rows and its sync
' history. Loading the record starts two requests: a grid tree controller fills the detail grid
' for the record's GUID, and a history query fills the description box when its callback runs.
' CreateSchedule and UpdateExistingSchedule open a WPF schedule wizard, translate the returned
' model into detail DTOs and write them into the grid as new rows; each new row is stamped with
' the main GUID in the AfterRowAdded handler. Detail rows are saved after the main record, and
' HasChanges reports edits to either.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Framework.Scheduling.Model
Imports System.Runtime.InteropServices
Imports Unique.CAIRS.Common.Schema.SwitchSyncScheduleDetail

Public Class FrmVoIPSwitchSyncScheduleDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.SwitchSyncScheduleMain, Nothing, False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'me So Main Details control is leveraged
        amcDetails = amcMain

        grdDetail.GridSearchControl1.Visible = False
        FormLayoutVersion = 1
        FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    ''' <summary>
    ''' Both loads are started before the base class finishes loading; the history text is set later
    ''' by LoadHistoryAsyncComplete.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        LoadScheduleDetailAsync()
        LoadHistoryAsync()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Declared WithEvents so the AfterRowAdded handler below is wired up. It is replaced on every
    ''' load, and create, update, save and HasChanges all act on the current instance.
    ''' </summary>
    Private WithEvents m_treeSchedule As UniqueGridTreeController

#Region " Schedule Detail "

    Private Sub LoadScheduleDetailAsync()
        ' The previous controller is destroyed before a new one is bound to the same grid, so only
        ' one controller is attached to the grid at a time.
        ObjectHelper.DestroyObject(m_treeSchedule)
        m_treeSchedule = New UniqueGridTreeController(Me.grdDetail.grdPickList.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchSyncScheduleDetail, Nothing))

        m_treeSchedule.LoadDataAsync(GuidFieldValue)
    End Sub

    ''' <summary>
    ''' New rows are added alongside the existing ones; nothing is deleted. If the wizard is
    ''' cancelled and returns Nothing, the grid is left unchanged. Any exception, including the
    ''' not-loaded check, is shown in an error form.
    ''' </summary>
    Public Sub CreateSchedule()
        Try
            VerifyScheduleInitialized()

            Dim helper As New ScheduleTranslation
            Dim scheduleWizard As New Unique.CAIRS.WPF.Element.Schedule.FrmSchedule
            Main.PositionToMainForm(scheduleWizard)

            Dim schedule As ScheduleModel = scheduleWizard.ShowNewSchedule

            If schedule Is Nothing Then
                Return
            End If

            AfterUpdateSchedule_AddNewRows(schedule, helper)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Public Sub UpdateExistingSchedule()
        Try
            VerifyScheduleInitialized()

            Dim helper As New ScheduleTranslation
            ' The model is built from the first table of the controller's primary data set, so the
            ' wizard opens with the schedule as it is currently loaded.
            Dim schedule As ScheduleModel = helper.TranslateToStandard(m_treeSchedule.PrimaryDataSet.Tables(0))

            Dim scheduleWizard As New Unique.CAIRS.WPF.Element.Schedule.FrmSchedule
            Main.PositionToMainForm(scheduleWizard)
            schedule = scheduleWizard.ShowExistingSchedule(schedule)


            ' Passing Nothing as the row manager means every existing row is deleted before the
            ' wizard's rows are added. If the wizard returned Nothing, AfterUpdateSchedule leaves
            ' the grid unchanged.
            AfterUpdateSchedule(schedule, Nothing, helper)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Guards create and update against running before the detail data has loaded. The exception is
    ''' caught and displayed by the caller.
    ''' </summary>
    Private Sub VerifyScheduleInitialized()
        If Not m_treeSchedule.IsDataInitialized Then
            Throw New UniqueException("The schedule has not been loaded.  Unable to update.")
        End If
    End Sub

    ''' <summary>
    ''' Fixes the generic schedule translation to the detail DTO type, so the model converts to and
    ''' from that DTO.
    ''' </summary>
    Private Class ScheduleTranslation
        Inherits ScheduleTranslation(Of Unique.DTO.Table.SwitchSyncScheduleDetail.DTOBasic)
    End Class

    Private Sub AfterUpdateSchedule(schedule As ScheduleModel, sourceRowManager As UniqueRowManager, helper As ScheduleTranslation)
        If schedule Is Nothing Then
            Return
        End If

        ' Old rows are deleted before the new ones are added, so the rows just added are never
        ' removed.
        AfterUpdateSchedule_DeleteOldRows(sourceRowManager)

        AfterUpdateSchedule_AddNewRows(schedule, helper)
    End Sub

    Private Sub AfterUpdateSchedule_DeleteOldRows(sourceRowManager As UniqueRowManager)
        With Me.grdDetail.grdPickList.UltraGrid
            ' The loop walks backwards so that deleting a row does not shift the indexes of rows
            ' not yet visited.
            For index As Integer = .Rows.Count - 1 To 0 Step -1
                Dim ultraGridRow As UltraGridRow = .Rows(index)

                If ultraGridRow.IsDeleted = True Then
                    Continue For
                End If

                Dim rowManager As UniqueRowManager = Me.m_treeSchedule.RowManagerForGridRow(ultraGridRow)

                ' When a source row manager is given, only the row belonging to that manager is
                ' deleted; with Nothing, every row that is not already deleted is removed.
                If sourceRowManager IsNot Nothing AndAlso sourceRowManager IsNot rowManager Then
                    Continue For
                End If

                ' Delete(False) removes the row without a confirmation prompt. The cleanup below
                ' runs only when the delete succeeds.
                If ultraGridRow.Delete(False) Then
                    If rowManager Is Nothing Then
                        Continue For
                    End If

                    ' If the deleted row was the band's pending add row, the band's reference to
                    ' it is cleared.
                    If rowManager Is rowManager.RelatedBand.PendingAddRow Then
                        rowManager.RelatedBand.PendingAddRow = Nothing
                    End If
                End If
            Next
        End With
    End Sub

    Private Sub AfterUpdateSchedule_AddNewRows(schedule As ScheduleModel, helper As ScheduleTranslation)
        Dim sch As New Unique.DTO.Table.SwitchSyncScheduleDetail.SchemaName

        ' Each DTO produced from the model becomes one new row. Its values are copied in before
        ' FinalizeAdd completes the add.
        For Each itemDTO As Unique.DTO.Table.SwitchSyncScheduleDetail.DTOBasic In helper.TranslateToDTOList(schedule)
            Dim rowManager As UniqueRowManager = m_treeSchedule.AddRow
            TransferToRowManager(rowManager, itemDTO, sch)
            rowManager.FinalizeAdd(True)
        Next
    End Sub

    ''' <summary>
    ''' Exactly eight scheduling fields are copied, looked up by name; any other DTO field is not
    ''' transferred to the row.
    ''' </summary>
    Private Sub TransferToRowManager(rowManager As UniqueRowManager, itemDTO As Unique.DTO.Table.SwitchSyncScheduleDetail.DTOBasic, schSchedule As Unique.DTO.Table.SwitchSyncScheduleDetail.SchemaName)
        Dim helper As New Unique.CoreBase.DTO.ValueHelper(Of Unique.DTO.Table.SwitchSyncScheduleDetail.DTOBasic)

        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnInitialStartDate(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnEndByDate(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnRecurrenceSkipCount(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledDayofMonth(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledDayofWeek(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledMonth(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledStartTime(False))
        SetRowValue(helper, rowManager, itemDTO, schSchedule.FnScheduledWeekofMonth(False))
    End Sub

    Private Sub SetRowValue(helper As Unique.CoreBase.DTO.ValueHelper(Of Unique.DTO.Table.SwitchSyncScheduleDetail.DTOBasic), rowManager As UniqueRowManager, itemDTO As Unique.DTO.Table.SwitchSyncScheduleDetail.DTOBasic, fieldName As String)
        Dim value As Object = helper.GetValue(itemDTO, fieldName)
        ' A missing DTO value is stored as DBNull, so the column stays empty rather than being
        ' given Nothing.
        If value Is Nothing Then
            value = DBNull.Value
        End If
        rowManager.RelatedDataRow(fieldName) = value
    End Sub

#End Region

#Region " Schedule History "

    Private Sub LoadHistoryAsync()
        ' A new record has no GUID history yet, so no query is sent. The history control is given
        ' an informational exception carrying the message instead.
        If amcDetails.IsNewRecord Then
            amcHistory.LoadException = New Unique.CoreBase.Exceptions.InformationMessageException("This schedule is new and there is no related history.")
            Return
        End If

        Dim ms As New ModelState("SwitchSyncHistory.SELECT.ForScheduleMain")
        ms.HashTable("GUID") = Me.GuidFieldValue

        ' The query is keyed by the record's GUID and completes through LoadHistoryAsyncComplete.
        WinController.TransferControlAsync(ms, AddressOf LoadHistoryAsyncComplete)

    End Sub

    Private Sub LoadHistoryAsyncComplete(ByVal sender As Object, ByVal ms As ModelState)
        Me.amcHistory.Initialize(ms, 0, Nothing)
        If amcHistory.DataInitialized Then
            ' The description shows the Status_Message of the history control's current row. When
            ' no data was initialized, a placeholder is shown instead.
            Me.txtDescription.Text = StringManip.ObjectToString(amcHistory.CurrentFieldValue("Status_Message", True, False, False))
        Else
            Me.txtDescription.Text = "(No history available)"
        End If
    End Sub

#End Region

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' The detail rows are saved only after the main record's save. If they fail to save, False
        ' is returned and the base after-save step is skipped.
        If Not SaveScheduleDetail() Then
            Return False
        End If
        Return MyBase.SaveDetails_AfterSave()
    End Function

    Private Function SaveScheduleDetail() As Boolean
        ' When nothing changed, the save is skipped and reported as successful.
        If Not HasChangesScheduleDetail Then
            Return True
        End If

        Return m_treeSchedule.SaveData()
    End Function

    Private Sub m_treeSchedule_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeSchedule.AfterRowAdded
        ' Each new detail row is linked to this main record by setting its parent GUID field, but
        ' only if the row has that field.
        e.rowManagerForNewRow.UpdateFieldIfFound(Fields.SwitchSyncScheduleMainGUID.ToString, GuidFieldValue)
    End Sub

#Region " Change Tracking "
    ''' <summary>
    ''' Edits made only to the detail grid still count as unsaved changes for the form.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then
                Return True
            End If

            If Me.HasChangesScheduleDetail Then
                Return True
            End If
            Return False
        End Get
    End Property

    Private ReadOnly Property HasChangesScheduleDetail() As Boolean
        Get
            Return Me.m_treeSchedule.HasChanges
        End Get
    End Property
#End Region


End Class
