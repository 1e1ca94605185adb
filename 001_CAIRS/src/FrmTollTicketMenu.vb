' Runs the toll ticket management menu. It builds the menu settings (banner, extra action groups
' for operator phone numbers and conference call participants, and the list of views), then
' adjusts the inherited picklist tree for each view. The view name held in m_lastViewLoaded
' decides the list action, whether child bands and group-by keys are added, and how the nested
' TollTicketManager shapes the summary row. Deleting a completed ticket goes through
' ExecDeleteRecord, which sends the user's choice about the control number status along with the
' delete request.
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports CairsCommonActions = Unique.CAIRS.Common.Actions
Imports CairsCommonDisplay = Unique.CAIRS.Common.Display
Imports CairsCommonSchema = Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class FrmTollTicketMenu
	Inherits CAIRSMenuSummaryTreeForm

	Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
		' GetSettings runs before the base constructor and also fills the shared m_actions, so
		' every later override that reads m_actions sees the set made by the most recently built
		' form.
		MyBase.New(GetSettings(), e)
		InitializeComponent()
		' Both grid references are assigned after InitializeComponent so that their WithEvents
		' handlers attach to the grid the designer created.
		m_CairsGridCalls = grdPickList
		m_grdCalls = grdPickList.UltraGrid
	End Sub

#Region " Page Mod Global Variables "

	Private WithEvents m_grdCalls As UltraGrid
	Private WithEvents m_CairsGridCalls As GridControl
	''' <summary>
	''' Nothing in this form assigns this field, so the closing handler below only fires if
	''' something else sets it.
	''' </summary>
	Private WithEvents m_FrmAddTTCtrlNums As frmAddMoreControlNumbers
	Private m_frmMain As FrmGenericEditMain
	Private m_dictOfExtraStuff As Dictionary(Of String, String)
	Private Shared m_actions As CairsCommonActions.TollTicketMain
	''' <summary>
	''' These two view names are matched by the overrides below to switch off or alter the inherited
	''' grouping and summary behaviour.
	''' </summary>
	Private Const mc_CustomView = "Custom View"
	Private Const mc_AllTickets = "All Toll Tickets"
	Private m_showNewForm As Boolean?

#End Region

	Private Shared Function GetSettings() As MenuListHelper
		m_actions = New CairsCommonActions.TollTicketMain
		Dim settings As New MenuListHelper(m_actions)
		settings.BannerImage = My.Resources.Images.toll_Tickets_48
		settings.Caption = "Toll Tickets Management"

		'Changes for toll ticket image
		Dim newIL As New ImageList()
		newIL.TransparentColor = Color.Transparent
		newIL.Images.Add("select", My.Resources.Images.toll_Tickets_16)

		settings.ImageList = newIL

		Dim operatorPhoneiActions As New CAIRS.ControlUtilities.Generic.UniqueActionSet("TollTicketOpStationPhnNum.LIST", Nothing, "TollTicketOpStationPhnNum.INSERT", "TollTicketOpStationPhnNum.UPDATE", "TollTicketOpStationPhnNum.DELETE")
		operatorPhoneiActions.CustomCaption = "Manage Operator Phone Numbers"
		operatorPhoneiActions.ImageForBanner = My.Resources.Images.Auth_Code_Security_32
		settings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(operatorPhoneiActions))

		Dim addConferenceCallParticipant As New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.ConferenceCallParticipantMaster)
		addConferenceCallParticipant.CustomCaption = "Manage Conference Call Participants"

		addConferenceCallParticipant.ImageForBanner = My.Resources.Images.Toll_Tickets_32

		settings.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(addConferenceCallParticipant))

		' The order here is the order of the view list. "All Toll Tickets" and "Custom View" are
		' handled specially, and the others are schema field names the base class groups by.
		settings.ViewList.Add(mc_AllTickets)

		settings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(CairsCommonSchema.TollTicketMain.Fields.Toll_Ticket_Comments))
		settings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(CairsCommonSchema.TollTicketMain.Fields.Ticket_Type))
		settings.ViewList.Add(m_actions.DisplayList.SchemaRef.FnSummaryOpenDate)
		settings.ViewList.Add(m_actions.DisplayList.SchemaRef.FnSummaryCloseDate)
		settings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(CairsCommonSchema.TollTicketMain.Fields.Opening_Operator_Number))
		settings.ViewList.Add(m_actions.DisplayList.SchemaRef.Fn(CairsCommonSchema.TollTicketMain.Fields.Closing_Date_Time))
		settings.ViewList.Add(mc_CustomView)

		Return settings
	End Function

	''' <summary>
	''' Disposes the control number form when it raises CloseTheDangForm and clears the field so
	''' that no stale instance is reused.
	''' </summary>
	Protected Sub HandleCNFormClosingByWindowsControls() Handles m_FrmAddTTCtrlNums.CloseTheDangForm
		m_FrmAddTTCtrlNums.Dispose()
		m_FrmAddTTCtrlNums = Nothing
	End Sub

	''' <inheritdoc />
	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		' The docked edit form gets the base callback and delete routine, so saves and deletes
		' made in it go back through this menu.
		m_frmMain = New FrmTollTicketDockedMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)

		Return m_frmMain
	End Function

	''' <summary>
	''' Lists every toll-ticket related action class with a display label so that security can be
	''' granted per group.
	''' </summary>
	Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
		Dim rVal As New CairsCommonActions.ActionSecurityGroup(New CairsCommonActions.TollTicketMain)

		rVal.AddActionClass(New CairsCommonActions.TollTicketMain, "Dropdown Management")
		rVal.AddActionClass(New CairsCommonActions.TollTicketSingle, "Single")
		rVal.AddActionClass(New CairsCommonActions.TollTicketConference, "Conference")
		rVal.AddActionClass(New CairsCommonActions.ConferenceCallParticipantMaster, "Participants")
		rVal.AddActionClass(New CairsCommonActions.ConferenceCallParticipantAssignment, "Assignment")
		rVal.AddActionClass(New CairsCommonActions.TCOMain, "TCO List")
		rVal.AddActionClass(New CairsCommonActions.ControlNumbersAssigned, "Control Numbers")
		rVal.AddActionClass(New CairsCommonActions.ReopenTollTicket, "Reopen Toll Ticket")

		Return rVal
	End Function

	Protected Overrides Sub DeleteSelectedRecord_DeleteSelectedRow()
		MyBase.DeleteSelectedRecord_DeleteSelectedRow()
	End Sub

	Public Overrides Sub DeleteSelectedRecord()
		MyBase.DeleteSelectedRecord()
	End Sub

	Protected Overrides Sub DeleteSelectedRecord_ByRow(rowToDelete As UltraGridRow)
		'get the key value
		Dim paramValue As Guid = GuidHelper.ObjectToGuid(rowToDelete.Cells(0).Value)
		Dim status As Unique.DTO.Table.TollTicketMain.Status = CType(rowToDelete.Cells(7).Value, Unique.DTO.Table.TollTicketMain.Status)

		'check the status
		If status = Unique.DTO.Table.TollTicketMain.Status.Complete Then
			' Only completed tickets get this extra check. Answering No on the first prompt
			' cancels the delete without any further action.
			Dim dlgResult As DialogResult = DisplayMessage.Show("Are you sure you want to delete a COMPLETED Toll Ticket?", "Delete Completed Toll Ticket", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
			If dlgResult = DialogResult.Yes Then
				m_dictOfExtraStuff = New Dictionary(Of String, String)
				' Both answers delete without another warning because the user has already
				' confirmed. The answer is stored as "TRUE" or "FALSE" under "ValueKEY" and
				' reaches the delete action through the model state.
				Dim foobar As DialogResult = DisplayMessage.Show("Do you want to set the Control Number status for this Toll Ticket back to ""Available""?", "Set status back to Available", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
				If foobar = DialogResult.Yes Then
					m_dictOfExtraStuff.Add("ValueKEY", "TRUE")
					ExecDeleteRecord(paramValue, False)
				Else
					m_dictOfExtraStuff.Add("ValueKEY", "FALSE")
					ExecDeleteRecord(paramValue, False)
				End If
			End If

		Else
			MyBase.DeleteSelectedRecord_ByRow(rowToDelete)
		End If
	End Sub

	''' <summary>
	''' Returns False if the user declines or there is no delete action; otherwise it returns
	''' whatever WinController.TransferControl reports for the delete request.
	''' </summary>
	Private Function ExecDeleteRecord(ByVal recordValue As Object, Optional ByVal showWarning As Boolean = True) As Boolean
		Dim rVal As Boolean

		If showWarning Then
			If DisplayMessage.Show("Are you sure you want to delete the selected " & RecordTypeNameForMessages & "?", "Delete " & RecordTypeNameForMessages, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
				DialogResult.No Then
				Return False
			End If
		End If

		If m_Settings.ActionItems.Delete Is Nothing Then
			DisplayMessage.ShowMessage(Me, "Records cannot be deleted from this location.", "Delete action not available", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
			Return False
		End If

		Dim ds As DataSet = grdPickList.GridDataset
		Dim dt As DataTable
		Dim dsParam As DataSet = Nothing
		Dim dtParam As DataTable
		'see if we are current with what is in the grid
		If Not ds Is Nothing Then
			dt = ds.Tables(0)
			'check the dataset
			Dim filteredRows As DataRow() = dt.Select(ADOMod.SQLExpr(PrimaryKeyFieldName, "=", recordValue, dt.Columns(PrimaryKeyFieldName).DataType))

			If filteredRows.Length = 1 Then
				'build a datatable
				dtParam = dt.Clone
				'add the row
				dtParam.ImportRow(filteredRows(0))
				'flag it as deleted
				dtParam.Rows(0).Delete()

				'create a new dataset
				dsParam = New DataSet
				'add the row
				dsParam.Tables.Add(dtParam)
			End If
		End If

		'create the modelState
		Dim modelState As New Unique.Utilities.ModelState(m_Settings.ActionItems.Delete.Key)

		If Not dsParam Is Nothing Then
			'just send the deleted row
			modelState.HashTable("DataSet") = dsParam
		End If

		' The key is always sent, even when the grid has no matching row and no DataSet goes with
		' it.
		modelState.HashTable.Add(PrimaryKeyRelatedModelStateKey, recordValue)

		If Not m_dictOfExtraStuff Is Nothing Then
			modelState.HashTable("ListOfSomeType") = m_dictOfExtraStuff
		End If

		rVal = WinController.TransferControl(modelState, Me, True)

		Return rVal
	End Function

	''' <inheritdoc />
	Protected Overrides Sub DoViewGrouping(columnName As String)
		' The inherited grouping runs with custom group-by turned off.
		grdPickList.AllowCustomGroupBy = False
		MyBase.DoViewGrouping(columnName)
	End Sub

	''' <summary>
	''' The band grouping is cleared first so that an earlier view's grouping does not carry over.
	''' Custom View returns the columns the user has grouped by in the grid; any other view uses the
	''' base mapping.
	''' </summary>
	Public Overrides Function ViewGroupRelatedColumn(viewGroupName As String) As String
		Dim rtnValue As String
		'reset the group by
		grdPickList.GroupByBand = Nothing

		Select Case viewGroupName
			Case mc_CustomView
				grdPickList.AllowCustomGroupBy = True
				rtnValue = grdPickList.GetGroupByColumnKeys()
			Case Else
				grdPickList.AllowCustomGroupBy = False
				rtnValue = MyBase.ViewGroupRelatedColumn(viewGroupName)
		End Select
		Return rtnValue
	End Function

	Protected Overrides Sub CreateTreeControllerChildBands(treeController As UniqueGridTreeController)
		'16669 summary different from other tickets
		Select Case m_lastViewLoaded
			Case mc_AllTickets
			Case String.Empty, SimpleListKey
			Case Else
				MyBase.CreateTreeControllerChildBands(treeController)
		End Select
	End Sub

	Protected Overrides Function CreateTreeController_DetermineListAction(listActionKey As String) As String
		Dim actionKey As String
		' The simple or empty view lists reminder records through ListReminderKey, the all-tickets
		' view uses the requested key unchanged, and grouped views defer to the base.
		Select Case m_lastViewLoaded
			Case SimpleListKey, String.Empty
				actionKey = m_actions.ListReminderKey
			Case mc_AllTickets
				actionKey = listActionKey
			Case Else
				actionKey = MyBase.CreateTreeController_DetermineListAction(listActionKey)
		End Select
		Return actionKey
	End Function

	''' <inheritdoc />
	Protected Overrides Sub LoadTreeDataAsync(treeController As UniqueGridTreeController)
		'21938
		treeController.UseSearchOnDemand = False
		MyBase.LoadTreeDataAsync(treeController)
	End Sub

	''' <inheritdoc />
	Protected Overrides Sub TreeControllerAfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
		MyBase.TreeControllerAfterDataLoaded(sender, e)

		'12083
		'when we are in a new view, set the group by to the first child column.
		If grdPickList.AllowCustomGroupBy Then
			Dim cbList As List(Of ZenleMexBand) = TreeControllerForForm.PrimaryBand.ChildBandList

			'checks
			If cbList Is Nothing Then
				grdPickList.GroupByBand = Nothing
				grdPickList.AllowCustomGroupBy = False
				Exit Sub
			End If
			If cbList.Count > 0 Then
				grdPickList.GroupByBand = cbList(0).GridBand
			End If
		End If
	End Sub


	Public Overrides Sub LoadTreeData_AddGroupByFieldKey(customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
		'16669
		Select Case m_lastViewLoaded
			Case mc_AllTickets
			Case Else
				MyBase.LoadTreeData_AddGroupByFieldKey(customSearch)
		End Select
	End Sub

	''' <summary>
	''' Handles showing only the most relevant summary info.
	''' </summary>
	Protected Overrides Sub AfterTreeDataLoaded()
		'16669
		Select Case m_lastViewLoaded
			Case mc_AllTickets
			Case String.Empty, SimpleListKey
			Case Else
				TollTicketManager.ManageSummary(m_UltraGrid, m_lastViewLoaded, "Simple List")
		End Select
	End Sub

	''' <summary>
	''' Any change to the Outlook-style group-by reinitialises the whole form.
	''' </summary>
	Private Sub m_cairsGridCalls_OutlookGroupByChanged(sender As Object, e As GridControl.OutlookGroupByChangedEventArgs) Handles m_CairsGridCalls.OutlookGroupByChanged
		InitForm()
	End Sub

	''' <summary>
	''' Adds an AND search group with one condition, Ticket_Status equal to the Active enum value
	''' sent as Int16, under the SearchController search group key of the model state.
	''' </summary>
	Private Sub AddActiveSearch(customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
		Dim grpSearch As New Group(Search.SearchOperator.And)
		Dim fieldName = CairsCommonSchema.TollTicketMain.Fields.Ticket_Status.ToString()
		Dim valueToCompare = CInt(Unique.DTO.Table.TollTicketMain.Status.Active)
		Dim itmStatusActive As New Item(fieldName, "=", valueToCompare, System.Data.DbType.Int16)

		grpSearch.AddItemToSearch(itmStatusActive)
		customSearch.Add(UniqueModelStateItem.CreateForConstant(UniqueModelStateItem.ModelKeys.CreateForeignModelKey("SearchController", WinController.ModelStateKeys.SearchGroup), grpSearch))
	End Sub

	''' <summary>
	''' The basic display therefore lists only active tickets.
	''' </summary>
	Protected Overrides Sub AddCriteriaForBasicDisplay(lstParam As List(Of Unique.Utilities.UniqueModelStateItem))
		AddActiveSearch(lstParam)
	End Sub

	Public Class TollTicketManager
		Public Sub New()
		End Sub

		''' <summary>
		''' Summary
		''' </summary>
		''' <param name="ultraGridCalls">The grid form.</param>
		''' <param name="lastViewLoaded">The name of the view loaded in the picklist.</param>
		''' <param name="simpleSummaryViewKey">The name of the view that is "Simple List"</param>
		''' <remarks></remarks>
		Public Shared Sub ManageSummary(ultraGridCalls As UltraGrid, lastViewLoaded As String, simpleSummaryViewKey As String)
			' Turns the view name into a flag: the view is simple only when its name equals
			' simpleSummaryViewKey exactly.
			ManageSummary(ultraGridCalls, lastViewLoaded = simpleSummaryViewKey)
		End Sub

		''' <summary>
		''' Manages the summary record.
		''' </summary>
		''' <param name="ultraGridCalls">The grid to manage.</param>
		''' <param name="isSimpleListView"><c>true</c> if this is the simple list view.</param>
		Public Shared Sub ManageSummary(ultraGridCalls As UltraGrid, isSimpleListView As Boolean)
			' Without loaded columns there is nothing to summarise, which also avoids indexing
			' into an empty band.
			If ultraGridCalls.DisplayLayout.Bands(0).Columns.Count = 0 Then
				Return
			End If

			Dim bndSummary As UltraGridBand
			Dim bndData As UltraGridBand

			' A simple list has one band and no summary; otherwise band 0 is the summary band and
			' band 1 holds the data rows.
			If isSimpleListView Then
				bndSummary = Nothing
				bndData = ultraGridCalls.DisplayLayout.Bands(0)
			Else
				'handle the column show/hide
				bndSummary = ultraGridCalls.DisplayLayout.Bands(0)
				bndData = ultraGridCalls.DisplayLayout.Bands(1)
			End If

			'Set the totals row.
			If bndSummary Is Nothing Then
				Return
			End If

			'if they right click on the cell and do custom group by we lose the original group by summary
			ultraGridCalls.DisplayLayout.Override.GroupBySummaryDisplayStyle = GroupBySummaryDisplayStyle.SummaryCells
			ultraGridCalls.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
			bndSummary.SummaryFooterCaption = String.Empty

			' The count summary is added only when the band has none, so repeated loads do not
			' stack duplicates; it shows the fixed bold text "Totals" rather than the count.
			If bndSummary.Summaries.Count = 0 Then
				bndSummary.Summaries.Add("TTotals", SummaryType.Count, bndSummary.Columns(0), SummaryPosition.UseSummaryPositionColumn)
				bndSummary.Summaries("TTotals").DisplayFormat = "Totals"
				bndSummary.Summaries("TTotals").Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
			End If
		End Sub
	End Class
End Class
