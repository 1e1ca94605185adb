' Supports the Cisco phone record screens and two Cisco configuration group screens, all built on
' DAOBase. CiscoPhone reads an action key from the ModelState, routes it to a handler, and passes
' data in and out through fixed HashTable keys such as "GUID", "DTOSingle", "AssignmentGUID",
' "MasterSwitchSummaryData", "DataSet" and "DTOList". Work on the switch itself is handed to
' CiscoDataAccess and CiscoSync, and list views go through the inherited DoList. DoInsert and
' DoUpdate read the "MasterSwitchSummaryData" entry, which LoadAPIExistingSet,
' LoadAPIPhoneTemplate or SingleSetSync put there, so one of those must run on the same model
' state first. The two group classes only hand their schema, display keys and parent GUID field to
' the base class.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Enums
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.Framework.StandardSets.Cisco.RemoveDeletedPhoneManager
Imports Unique.SwitchAPI
Imports Unique.SwitchAPI.Cisco
Imports Unique.CAIRS.Common.Actions

Public Class CiscoPhone
	Inherits DAOBase

	''' <summary>
	''' Shared by all CiscoPhone instances and replaced by Settings each time one is built, so it
	''' always holds the action class from the latest construction.
	''' </summary>
	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CiscoPhone
	Sub New()
		MyBase.New(Settings)
	End Sub

	''' <summary>
	''' Must be Shared because it runs inside the MyBase.New argument, before the instance exists.
	''' AssignmentGUIDFieldName ties assignments to phones through CiscoSetGUID, and
	''' SelectForOrderActionKey names a key that ManageCustomActionKey handles below.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.CiscoPhone
		Dim objM = New DAOBaseHelper(m_actionClass, "Cisco Phones")

		Dim objSchema As New Schema.CiscoPhone
		objM.SourceSchema = objSchema
		objM.Displays.InsertUpdate = "CiscoPhone.InsertUpdate"
		objM.Displays.ListClass = New Unique.CAIRS.Common.Display.Keys.CiscoPhone.DisplayList
		objM.AssignmentGUIDFieldName = CAIRS.Common.Schema.Assignment.Fields.CiscoSetGUID.ToString
		objM.SelectForOrderActionKey = "CiscoPhone.LIST.SelectForWorkOrder"

		Return objM
	End Function

	Protected Overrides Function GetBasicDisplay(p_modelState As ModelState) As CAIRS.Common.Display.Interfaces.DisplayItemBase
		Return New Common.Display.Keys.DisplayBasicMenuView.DisplayListCiscoPhone
	End Function

	''' <summary>
	''' Keys not matched here fall through to the base class. The two TdmToVoip cases change
	''' p_modelState.ActionKey before forwarding, so the caller sees the rewritten key afterwards.
	''' </summary>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

		'NOTE: to create Alias between SPECIAL actions you want to call (specifically Groups using sync
		' you must put that special action in the top level case statment below...

		Select Case p_modelState.ActionKey

			Case "CiscoPhone.SELECT.LoadAPIExistingSet"
				LoadAPIExistingSet(p_modelState)

			Case "CiscoPhone.UPDATE.LoadAPIPhoneTemplate"
				LoadAPIPhoneTemplate(p_modelState)

			Case "CiscoPhone.SELECT.LoadAPIItemDetail"
				LoadAPIItemDetail(p_modelState)

			Case "CiscoPhone.SELECT.LoadSwitchConnection"
				LoadSwitchConnection(p_modelState)

			Case "CiscoPhone.LIST.SelectForWorkOrder"
				DoSelectForWorkOrder(p_modelState)

			Case "CiscoPhone.LIST.SelectOpenNewWorkOrder"
				DoOpenNewWorkOrder(p_modelState)

			Case "CiscoPhone.LIST.AccountingView"
				DoAccountingList(p_modelState)

			Case "CiscoPhone.LIST.ConnectivityView"
				DoConnectivityList(p_modelState)

			Case "CiscoPhone.LIST.EquipmentServiceView"
				DoEquipmentServicesList(p_modelState)

			Case "CiscoPhone.SELECT.GetConnectivityBySetGUID"
				DoGetConnectivityBySetGUID(p_modelState)

			Case "CiscoPhone.LIST.GetAssociationItemsBySwitchGuid"
				p_modelState.ActionKey = "TdmToVoipConversion.LIST.GetAssociationItemsBySwitchGuid"
				Unique.Framework.TdmToVoipDAO.LoadActions.TdmToVoipAction(p_modelState, m_UserPrivs.CoreUser)

			Case "CiscoPhone.LIST.GetAssociatedCiscoData"
				' Any failure in the association lookup is rethrown as an
				' InformationMessageException for the user, with the original exception kept as
				' the inner exception.
				Try
					p_modelstate.ActionKey = "TdmToVoipConversion.LIST.GetAssociatedCiscoData"
					Unique.Framework.TdmToVoipDAO.LoadActions.TdmToVoipAction(p_modelstate, m_UserPrivs.CoreUser)
				Catch ex As Exception
					Throw New Unique.CoreBase.Exceptions.InformationMessageException("Please check the Association Set to ensure it contains Default values ONLY.", ex)
				End Try

			Case "CiscoPhone.SELECT.SinglePhoneSync"
				SingleSetSync(p_modelState)

			Case "CiscoPhone.DELETE.RemoveDeletedCiscoPhone"
				RemoveDeletedCiscoPhone(p_modelState)

			Case Else
				'This is necessary to put ON the END...
				MyBase.ManageCustomActionKey(p_modelState)


		End Select



	End Sub

#Region "DELETE removed cisco phone"
	''' <summary>
	''' Hands the work, together with the current core user, to RemoveDeletedCiscoPhones from the
	''' imported RemoveDeletedPhoneManager.
	''' </summary>
	Private Sub RemoveDeletedCiscoPhone(p_modelState As ModelState)
		RemoveDeletedCiscoPhones(p_modelState, m_UserPrivs.CoreUser)
	End Sub
#End Region


#Region "List 'view' calls"
	''' <summary>
	''' Looks up connectivity for the record in the model, matching on the assignment's CiscoSetGUID
	''' field.
	''' </summary>
	Private Sub DoGetConnectivityBySetGUID(ByVal p_modelState As ModelState)
		Connectivity.GetConnectivityByRecordInModel(p_modelState, m_UserPrivs, Schema.Assignment.Fields.CiscoSetGUID)
	End Sub

	''' <summary>
	''' With a "GUID" entry, the list is narrowed to that one record through a search group placed
	''' under "SearchController_SearchGroup". Without one, DoList runs unfiltered. The entry must be
	''' a boxed Guid, because CType is used here rather than GuidHelper.
	''' </summary>
	Private Sub DoSelectForWorkOrder(ByVal p_modelState As ModelState)


		Dim l_ListObj As New Unique.CAIRS.Common.Display.Keys.CiscoPhone.DisplayList
		If p_modelState.HashTable.ContainsKey("GUID") Then
			Dim l_Guid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
			Dim l_Search As New Search.Group(Search.SearchOperator.And)

			' The filter column name comes from the AS5300MenuList view schema's Guid field.
			l_Search.AddItemToSearch(New Search.Item(Schema.View.AS5300MenuList.Fields.Guid.ToString, "=", l_Guid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
			p_modelState.HashTable.Add("SearchController_SearchGroup", l_Search)
		End If

		DoList(p_modelState, l_ListObj, True)
	End Sub


	''' <summary>
	''' Returns, under "DataSet", one row per phone, button and directory combination for the phone
	''' named by "GUID", with cross-connect circuit and active billing account columns added. All
	''' the joins are LEFT JOINs, so a phone with no buttons still returns one row, with nulls in
	''' the joined columns. For example, two buttons on two directories give two rows, and more if
	''' the joined tables match several rows.
	''' </summary>
	Private Sub DoOpenNewWorkOrder(ByVal p_modelState As ModelState)

		Dim m_DAOHelper As New DAOHelper(Nothing, Nothing, Nothing)
		Dim bldr As New DAOHelper.DAOCommandBuilder(m_DAOHelper)

		Dim obj As New SchemaForNewWorkOrder

		' The derived table ActiveAccounts keeps billed assignments whose billing type is
		' DirectoryListing (as an integer) or null, whose ItemAssociatedGuid is set, whose
		' ItemAssociatedType is null and whose ToDate is null. These rows are matched to the
		' phone's directory number through Number_or_Name. The phone GUID is written into the SQL
		' text as a quoted literal.
		bldr.AddRawSQLText(String.Format("SELECT {0}, {1}, {2}, {3},
        {4},{5}, {6}, 
        {7} as {8}, {9}
        from {10} 
        LEFT JOIN {11} on {12} = {13}
        LEFT JOIN {14} on {15} = {16}
        LEFT JOIN {17} on {18} = {19}
        LEFT JOIN {20} on {21} = {22}        
        LEFT JOIN (SELECT {23}, {24} as {25}, {26} as {27}
                    FROM {28} LEFT OUTER JOIN {29} ON {30}={31}
                    LEFT OUTER JOIN {32} ON {33}={34}
                    WHERE ({35} = {36} OR {37} IS NULL) AND 
                    ({38} IS NOT NULL) AND ({39} IS NULL) AND
                    ({40} IS NULL)) AS {41} ON {42} = {43}
        WHERE {44} = '{45}'",
												  obj.CiscoPhone.Fn(Schema.CiscoPhone.Fields.GUID, True), obj.CiscoPhone.Fn(Schema.CiscoPhone.Fields.PhoneModelGUID, True), obj.CiscoPhone.Fn(Schema.CiscoPhone.Fields.Device_Name, True), obj.CiscoPhone.Fn(Schema.CiscoPhone.Fields.Description, True),
												  obj.CiscoButton.Fn(Schema.CiscoButton.Fields.Label, True), obj.CiscoDirectory.Fn(Schema.CiscoDirectory.Fields.Directory_Number, True), obj.CrossConnect.Fn(Schema.CrossConnect.Fields.FromCkt, True), obj.ActiveAccounts_AccountGuid, obj.AccountGuid, obj.ActiveAccounts_SubscriberGuid,
												  obj.CiscoPhone.TableName, obj.CiscoButton.TableName, obj.CiscoPhone.Fn(Schema.CiscoPhone.Fields.GUID, True), obj.CiscoButton.Fn(Schema.CiscoButton.Fields.CiscoPhoneGUID, True), obj.CiscoDirectory.TableName, obj.CiscoButton.Fn(Schema.CiscoButton.Fields.CiscoDirectoryGUID, True), obj.CiscoDirectory.Fn(Schema.CiscoDirectory.Fields.GUID, True),
												  obj.Assignment.TableName, obj.CiscoPhone.Fn(Schema.CiscoPhone.Fields.GUID, True), obj.Assignment.Fn(Schema.Assignment.Fields.CiscoSetGUID, True), obj.CrossConnect.TableName, obj.Assignment.Fn(Schema.Assignment.Fields.GUID, True), obj.CrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGUID, True),
												  obj.BilledAss.Fn(Schema.BilledAssignment.Fields.Number_or_Name, True), obj.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True), obj.AccountGuid, obj.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGuid, True), obj.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGuid, False),
												  obj.BilledAss.TableName, obj.BilledAssAccnt.TableName, obj.BilledAss.Fn(Schema.BilledAssignment.Fields.GUID, True), obj.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGuid, True), obj.BillingAccount.TableName, obj.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGuid, True), obj.BillingAccount.Fn(Schema.BillingAccount.Fields.GUID, True),
												  obj.BilledAss.Fn(Schema.BilledAssignment.Fields.BillingTypeGUID, True), Convert.ToInt32(Enums.BillingType.DirectoryListing), obj.BilledAss.Fn(Schema.BilledAssignment.Fields.BillingTypeGUID, True), obj.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.ItemAssociatedGuid, True), obj.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.ItemAssociatedType, True), obj.BilledAss.Fn(Schema.BilledAssignment.Fields.ToDate, True),
												  obj.ActiveAccounts, obj.CiscoDirectory.Fn(Schema.CiscoDirectory.Fields.Directory_Number, True), obj.ActiveAccountsItem_Number_or_Name, obj.CiscoPhone.Fn(Schema.CiscoPhone.Fields.GUID, True), GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))))

		' The command uses the display builder's timeout, so this query gets the same time limit
		' as the other display queries.
		Dim cmd = bldr.BuildDbCommand(True)
		cmd.CommandTimeout = Unique.CAIRS.DAO.DisplayBuilder.CommandTimeout

		Dim ds = m_DAOHelper.DB.ExecuteDataSet(cmd)
		' The result table is renamed to the phone table's name, so callers can find it by that
		' name instead of the default one.
		ds.Tables(0).TableName = obj.CiscoPhone.TableName


		p_modelState.HashTable("DataSet") = ds

	End Sub

	''' <summary>
	''' Supplies the qualified column names (Fn with True) and table names for the work-order query.
	''' The string fields name the ActiveAccounts alias and its columns; for example,
	''' ActiveAccounts_AccountGuid becomes "ActiveAccounts.AccountGuid". Field initializers run in
	''' declaration order, so BilledAss and BilledAssAccnt must stay above the lines that call their
	''' Fn.
	''' </summary>
	Private Class SchemaForNewWorkOrder
		Public CiscoPhone As New Schema.CiscoPhone
		Public CiscoButton As New Schema.CiscoButton
		Public CiscoDirectory As New Schema.CiscoDirectory
		Public Assignment As New Schema.Assignment
		Public CrossConnect As New Schema.CrossConnect
		Public BilledAss As New Schema.BilledAssignment
		Public BilledAssAccnt As New Schema.BilledAssignmentAccounts
		Public BillingAccount As New Schema.BillingAccount

		Public ActiveAccounts As String = "ActiveAccounts"
		Public AccountGuid As String = "AccountGuid"
		Public ActiveAccounts_AccountGuid As String = String.Format("{0}.{1}", ActiveAccounts, AccountGuid)
		Public ActiveAccountsItem_Number_or_Name As String = String.Format("{0}.{1}", ActiveAccounts, BilledAss.Fn(Schema.BilledAssignment.Fields.Number_or_Name, False))
		Public ActiveAccounts_SubscriberGuid As String = String.Format("{0}.{1}", ActiveAccounts, BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGuid, False))


	End Class

	''' <summary>
	''' Each of the three view lists differs only in the display class passed to DoList, which
	''' controls the columns shown.
	''' </summary>
	Private Sub DoAccountingList(ByVal p_modelstate As ModelState)
		Dim l_ListObj As New Unique.CAIRS.Common.Display.Keys.CiscoPhone.DisplayAccountingList
		DoList(p_modelstate, l_ListObj, True)
	End Sub

	Private Sub DoConnectivityList(ByVal p_modelstate As ModelState)
		Dim l_ListObj As New Unique.CAIRS.Common.Display.Keys.CiscoPhone.DisplayConnectivityList
		DoList(p_modelstate, l_ListObj, True)
	End Sub

	Private Sub DoEquipmentServicesList(ByVal p_modelstate As ModelState)
		Dim l_ListObj As New Unique.CAIRS.Common.Display.Keys.CiscoPhone.DisplayEquipmentServiceList
		DoList(p_modelstate, l_ListObj, True)
	End Sub
#End Region

#Region "DOSELECT"


	''' <summary>
	''' After the base select, builds one CalledNumberAppearanceInfo for each button of the phone
	''' whose directory record loads, and stores the list under "DTOList". For example, with buttons
	''' 1 and 2 where button 2's directory is missing, the list holds only button 1's number. A
	''' button number outside 0–255 makes CByte throw.
	''' </summary>
	Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)

		'This just validates object
		MyBase.DoSelect(p_modelState)

		Dim phoneGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		Dim cts As List(Of Unique.DTO.Table.CiscoButton.DTOBasic) = LoadRelatedButtons(phoneGuid)

		' One loader serves every button's directory lookup and is disposed once the list is
		' stored.
		Using downloader As New StandardLoadSingle(Of Unique.DTO.Table.CiscoDirectory.DTOBasic)
			Dim ar As New List(Of CalledNumberAppearanceInfo)
			For Each cb As Unique.DTO.Table.CiscoButton.DTOBasic In cts
				Dim cd = downloader.TryLoadDataByGuid(cb.CiscoDirectoryGUID)
				If cd Is Nothing Then
					Continue For
				End If
				Dim cna As New CalledNumberAppearanceInfo
				cna.DirectoryNumber = cd.DirectoryNumber
				cna.ButtonNumber = CByte(cb.ButtonNumber)

				ar.Add(cna)
			Next

			p_modelState.HashTable("DTOList") = ar
		End Using

	End Sub

	''' <summary>
	''' Returns every button row whose CiscoPhoneGUID equals the given phone GUID.
	''' </summary>
	Private Function LoadRelatedButtons(ByVal phoneGuid As Guid) As List(Of Unique.DTO.Table.CiscoButton.DTOBasic)
		Using relatedDownloader As New StandardLoadByRelatedGuid(Of Unique.DTO.Table.CiscoButton.DTOBasic)
			relatedDownloader.SearchGuidFieldName = "CiscoPhoneGUID"
			Return relatedDownloader.LoadAll(phoneGuid)
		End Using
	End Function

	''' <summary>
	''' Syncs first and then reloads from the switch, so the stored summary reflects the state after
	''' the sync.
	''' </summary>
	Private Sub SingleSetSync(ByVal p_modelState As ModelState)
		CiscoSync.DoSingleSetSync(p_modelState, m_UserPrivs.CoreUser)
		Dim masterSummary As Foundation.MasterSwitchSummaryData = CiscoDataAccess.LoadExistingPhone(p_modelState)
		SwitchSummaryToModel(p_modelState, masterSummary)

	End Sub

	''' <summary>
	''' The summary stored here is what DoInsert and DoUpdate later read back through
	''' SwitchSummaryFromModel.
	''' </summary>
	Private Sub LoadAPIExistingSet(ByVal p_modelState As ModelState)
		Dim masterSummary As Foundation.MasterSwitchSummaryData = CiscoDataAccess.LoadExistingPhone(p_modelState)
		SwitchSummaryToModel(p_modelState, masterSummary)

	End Sub

	Private Sub LoadAPIPhoneTemplate(ByVal p_modelState As ModelState)
		Dim masterSummary As Foundation.MasterSwitchSummaryData = CiscoDataAccess.LoadPhoneTemplate(p_modelState)
		SwitchSummaryToModel(p_modelState, masterSummary)
	End Sub

	Private Sub SwitchSummaryToModel(ByVal p_modelState As ModelState, ByVal masterSummary As Foundation.MasterSwitchSummaryData)
		p_modelState.HashTable("MasterSwitchSummaryData") = masterSummary
	End Sub

	''' <summary>
	''' An unchecked cast: a value of another type under this key throws InvalidCastException.
	''' </summary>
	Private Function SwitchSummaryFromModel(ByVal p_modelState As ModelState) As Foundation.MasterSwitchSummaryData
		Return CType(p_modelState.HashTable("MasterSwitchSummaryData"), Foundation.MasterSwitchSummaryData)
	End Function
	''' <summary>
	''' "SwitchSummaryItemDetail" must be placed in the model by the caller before LoadAPIItemDetail
	''' runs.
	''' </summary>
	Private Function SwitchSummaryItemFromModel(ByVal p_modelState As ModelState) As Foundation.SwitchSummaryItem
		Return CType(p_modelState.HashTable("SwitchSummaryItemDetail"), Foundation.SwitchSummaryItem)
	End Function
#End Region

#Region "DOINSERT"
	''' <summary>
	''' Needs "MasterSwitchSummaryData" and a boxed Guid under "AssignmentGUID". The new phone's
	''' GUID returned by AddNewPhone is then linked to the work order.
	''' </summary>
	Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)

		Dim masterSummary As Foundation.MasterSwitchSummaryData = SwitchSummaryFromModel(p_modelState)

		Dim assignmentGuid As Guid = CType(p_modelState.HashTable("AssignmentGUID"), Guid)

		Dim newCiscoPhone As Unique.DTO.Table.CiscoPhone.DTOBasic = CiscoDataAccess.AddNewPhone(p_modelState, masterSummary, assignmentGuid)
		DoInsert_ManageWorkOrderGUID(p_modelState, newCiscoPhone.GUID)


	End Sub
#End Region

#Region "DOUPDATE"
	''' <summary>
	''' The stored phone is reloaded by the DTO's GUID, so UpdatePhone receives both the old values
	''' and the edited ones. After the work-order link is updated, an assignment swap runs only when
	''' both assignment keys are present.
	''' </summary>
	Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)

		Dim modelDTO = GetDTOFromModel(p_modelState)
		Dim masterSummary As Foundation.MasterSwitchSummaryData = SwitchSummaryFromModel(p_modelState)

		Dim originalphone = LoadCAIRSCiscoDTO(modelDTO.GUID)
		CiscoDataAccess.UpdatePhone(originalphone, modelDTO, p_modelState, masterSummary)
		DoInsert_ManageWorkOrderGUID(p_modelState, modelDTO.GUID)

		If p_modelState.HashTable.Contains("AssignmentGUID") AndAlso p_modelState.HashTable.Contains("OldAssignment") Then
			Dim oldAsmtGuid As Guid = GuidHelper.ObjectToGuid(p_modelstate.HashTable.Item("OldAssignment"))
			Dim newAsmtGuid As Guid = GuidHelper.ObjectToGuid(p_modelstate.HashTable.Item("AssignmentGUID"))
			' The new assignment is loaded through the Lib display model and pointed at this
			' phone. It is then handed, with the old assignment GUID, to
			' DoAssignmentSwapAndDelete.
			Dim lp_Assignment As [Lib].Model.Display.Assignment = [Lib].Model.Display.CairsSqlServerDB.Record(Of [Lib].Model.Display.Assignment).FirstOrDefault(String.Format("WHERE {0} = @0", "GUID"), newAsmtGuid)
			lp_Assignment.CiscoSetGUID = modelDTO.GUID
			Unique.Framework.TdmToVoipDAO.BuildActions.DoAssignmentSwapAndDelete(lp_Assignment, oldAsmtGuid)
		End If



	End Sub

	Private Sub MarkNumberPlanListingInCiscoDirectory(ByVal numberPlanListingGuid As Guid)

	End Sub


	Private Sub RemoveNumberPlanListingFromCiscoDirectory(ByVal numberPlanListingGuid As Guid)

	End Sub

#End Region


	''' <summary>
	''' Fetches the phone as currently stored, before DoUpdate applies the edited values.
	''' </summary>
	Private Function LoadCAIRSCiscoDTO(ByVal recordGuid As Guid) As Unique.DTO.Table.CiscoPhone.DTOBasic
		Using downloader As New StandardLoadSingle(Of Unique.DTO.Table.CiscoPhone.DTOBasic)
			Return downloader.ForceLoadDataByGuid(recordGuid)
		End Using
	End Function

#Region "DODELETE"
	''' <summary>
	''' The phone returned by DeletePhone supplies the GUID used to remove its work-order records,
	''' so the delete must come first.
	''' </summary>
	Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
		Dim phone = CiscoDataAccess.DeletePhone(p_ModelState)

		'Delete any order records...

		DoDelete_ManageWorkOrderRelatedRecords(p_ModelState, phone.GUID, Nothing, Nothing)


	End Sub
#End Region

#Region "Special Object Calls"
	''' <summary>
	''' Passes the item detail taken from the model, along with the model state, to
	''' LoadSummaryItemDetail.
	''' </summary>
	Private Sub LoadAPIItemDetail(ByVal p_modelState As ModelState)
		Dim ss As Foundation.SwitchSummaryItem = SwitchSummaryItemFromModel(p_modelState)
		CiscoDataAccess.LoadSummaryItemDetail(p_modelState, ss)
	End Sub
#End Region

#Region "LoadSwitchConnection"
	''' <summary>
	''' Here "GUID" holds a switch GUID, not a phone GUID. Only the first connection's IPAddress is
	''' written to "IP_Address". With no connections the key is left as it was.
	''' </summary>
	Private Sub LoadSwitchConnection(ByVal p_modelState As ModelState)
		Dim switchGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

		Using downloader As New StandardLoadByRelatedGuid(Of Unique.DTO.Table.SwitchConnection.DTOBasic)
			downloader.SearchGuidFieldName = "SwitchGUID"
			Dim collection As List(Of Unique.DTO.Table.SwitchConnection.DTOBasic) = downloader.LoadAll(switchGuid)

			For Each dto As Unique.DTO.Table.SwitchConnection.DTOBasic In collection
				p_modelstate.HashTable("IP_Address") = dto.IPAddress
				Exit For
			Next
		End Using
	End Sub
#End Region

	''' <summary>
	''' Reads the edited phone from "DTOSingle"; a value of another type throws
	''' InvalidCastException.
	''' </summary>
	Private Function GetDTOFromModel(ByVal p_modelState As ModelState) As Unique.DTO.Table.CiscoPhone.DTOBasic
		Dim modelDTO As Unique.DTO.Table.CiscoPhone.DTOBasic = CType(p_modelState.HashTable("DTOSingle"), Unique.DTO.Table.CiscoPhone.DTOBasic)
		Return modelDTO
	End Function


End Class

Public Class CiscoProductSpecificConfigurationLayoutGroup
	Inherits DAOBase

	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CiscoProductSpecificConfigurationLayoutGroup
	Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.CiscoProductSpecificConfigurationLayoutGroup
		Dim objM = New DAOBaseHelper(m_actionClass, "Product Specific Configuration Layout")

		Dim objdisplay As New Unique.CAIRS.Common.Display.Keys.CiscoProductSpecificConfigurationLayoutGroup.DisplayList

		' The parent GUID field is taken from the display list, so the list and the base class use
		' the same parent column.
		objM.ParentGuidFieldName = objdisplay.ParentGUIDFieldName

		objM.SourceSchema = New Schema.CiscoProductSpecificConfigurationLayoutGroup()
		objM.Displays.InsertUpdate = "CiscoProductSpecificConfigurationLayoutGroup.InsertUpdate"
		objM.Displays.ListClass = objdisplay

		Return objM
	End Function



End Class

Public Class CiscoProtocolSpecificInformationGroup
	Inherits DAOBase

	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CiscoProtocolSpecificInformationGroup

	Sub New()
		MyBase.New(Settings)
	End Sub

	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Unique.CAIRS.Common.Actions.CiscoProtocolSpecificInformationGroup
		Dim objM = New DAOBaseHelper(m_actionClass, "Protocol Specific Information")

		Dim objdisplay As New Unique.CAIRS.Common.Display.Keys.CiscoProtocolSpecificInformationGroup.DisplayList
		' As in the layout group class, the parent column comes from the display list so both
		' agree on the same field.
		objM.ParentGuidFieldName = objdisplay.ParentGUIDFieldName

		objM.SourceSchema = New Schema.CiscoProtocolSpecificInformationGroup()
		objM.Displays.InsertUpdate = "CiscoProtocolSpecificInformationGroup.InsertUpdate"
		objM.Displays.ListClass = objdisplay

		Return objM
	End Function

End Class
