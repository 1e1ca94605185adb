' Manages toll ticket control numbers: a monthly job marks every still-Available number Expired,
' creates a requested quantity of new Available numbers per TCO group, logs the run and emails
' each group's contacts on a background thread. Action keys are routed through
' ManageCustomActionKey to handlers that list, validate, change status, create or delete VIP
' numbers, and record assignments in ControlNumbersAssigned, linked by Control_Number_Guid.
' Handlers read inputs from p_modelState.HashTable and write results back under keys such as
' "DataSet", "DataTable" and "ReturnValue". Status values come from the DTO Status enum and are
' stored as bytes.
Option Strict On
Imports System.Data.Common
Imports System.Threading
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.Framework
Imports Unique.Utilities
Public Class TollTicketControlNumbers
	Inherits DAOBase

	''' <summary>
	''' Set once in the constructor; nothing else in this class reads or changes it.
	''' </summary>
	Private m_ProcessName As String
	Private m_LastCreateDate As Date
	''' <summary>
	''' Shared, so every construction replaces it through Settings, and all instances see the most
	''' recent action class.
	''' </summary>
	Private Shared m_actionClass As Unique.CAIRS.Common.Actions.TollTicketControlNumbers

	Sub New()
		' Settings is Shared, which lets it run as the argument to MyBase.New before the instance
		' exists.
		MyBase.New(Settings)
		m_ProcessName = "Toll Ticket Control Numbers Creator"
	End Sub

	''' <summary>
	''' Builds the base-class configuration: the source schema, the insert/update display key, and
	''' the list class taken from the freshly created action class. UpdateActionAllowsAllChanges is
	''' turned on for this DAO.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Actions.TollTicketControlNumbers
		Dim retVal As New DAOBaseHelper(m_actionClass, "Handles Toll Tickets Control numbers Database processes")
		retVal.SourceSchema = New Common.Schema.TollTicketControlNumbers()
		retVal.Displays.InsertUpdate = "TollTicketControlNumbers.InsertUpdate"
		retVal.Displays.ListClass = m_actionClass.DisplayList

		retVal.UpdateActionAllowsAllChanges = True
		Return retVal
	End Function


#Region "Control Numbers"

	''' <summary>
	''' Dispatches by the exact ActionKey string. Any key not matched here falls through to the base
	''' class, so a new action needs both a Case and a handler.
	''' </summary>
	Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
		Dim strActionKey As String = p_modelState.ActionKey
		Select Case strActionKey
			Case "TollTicketControlNumbers.LIST.ListOfControlNumbersOfVariousTypes"
				Do_GetControlNumbers(p_modelState)
			' Calls ControlNumbers_Create without a TCO table, so it creates only for the TCOGUID
			' in the model state and does not expire, log or email.
			Case "TollTicketControlNumbers.INSERT.CreateManualControlNumbers"
				' this only creates it not need to call the sub created at the begining of the month by a system administrator.
				Me.ControlNumbers_Create(p_modelState)
			Case "TollTicketControlNumbers.SELECT.CreateVIPControlNumber"
				Do_CreateVIPControlNumber(p_modelState)
			Case "TollTicketControlNumbers.DELETE.DeleteVIPControlNumber"
				Do_DeleteVIPControlNumber(p_modelState)
			Case "TollTicketControlNumbers.SELECT.ValidateControlNumber"
				Do_ValidateControlNumber(p_modelState)
			Case "TollTicketControlNumbers.UPDATE.ChangeControlNumberStatus"
				Do_ChangeControlNumberStatus(p_modelState)
			Case "TollTicketControlNumbers.UPDATE.SaveControlNumberAssignedRecord"
				Do_Create_ControlNumbersAssignedRecord(p_modelState)
			Case "TollTicketControlNumbers.SELECT.ExpiredControlNumbersForParticularMonthOrNot"
				Do_ExpiredControlNumbersForParticularMonthOrNot(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select
	End Sub

	''' <summary>
	''' Lets the base class load the list first, then adds a Status dropdown only when rows were
	''' returned and the result has a Status column.
	''' </summary>
	Protected Overrides Sub DoSummaryList(ByVal p_modelState As Utilities.ModelState)
		MyBase.DoSummaryList(p_modelState)

		Dim dsTTCN As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
		If Utilities.ADOMod.IsDatasetWithRows(dsTTCN) = False Then
			Exit Sub
		End If

		Dim dt As DataTable = dsTTCN.Tables(0)

		Dim tbl As New Schema.TollTicketControlNumbers
		Dim tblTCOMain As New Schema.TCOMain

		If dt.Columns.Contains(tbl.Fn(tbl.Fields.Status)) = True Then
			Dim ddwn As New DropDowns(dsTTCN, dt, Me.m_UserPrivs, p_modelState)
			ddwn.BuildDropDown(String.Empty, tbl, Nothing, Nothing, p_modelState)
		End If
	End Sub

#Region "Expired control numbers list"
	''' <summary>
	''' Lists Expired numbers, optionally narrowed to one TCO and to a month and year of the date
	''' stamp, and returns them in a new DataSet under "DataSet" with an enum-based Status dropdown
	''' attached.
	''' </summary>
	Private Sub Do_ExpiredControlNumbersForParticularMonthOrNot(p_modelState As ModelState)
		Dim tbl As New Schema.TollTicketControlNumbers
		Dim ds As New DataSet
		Dim item As Utilities.Search.Item
		item = New Utilities.Search.Item(tbl.Fn(tbl.Fields.Status), "=", DTO.Table.TollTicketControlNumbers.Status.Expired, DbType.Byte)
		Dim group As New Utilities.Search.Group(Search.SearchOperator.[AND])
		group.AddItemToSearch(item)

		Dim TCOGUID As Guid
		If p_modelState.HashTable.Contains("TCOGUID") Then
			TCOGUID = GuidHelper.ObjectToGuid(p_modelState.HashTable("TCOGUID"))
			group.AddItemToSearch(New Utilities.Search.Item(tbl.Fn(tbl.Fields.TCOGuid), "=", TCOGUID, DbType.Guid))
		End If

		' If either key is present, both filters are applied and a missing or zero part falls back
		' to today. For example, with only ControlNumberYear given, the month filter uses
		' Now.Month.
		If p_modelState.HashTable.Contains("ControlNumberMonth") = True OrElse p_modelState.HashTable.Contains("ControlNumberYear") = True Then
			Dim intMonth As Integer = IsItDBNull.GetInteger(p_modelState.HashTable("ControlNumberMonth"))
			Dim intYear As Integer = IsItDBNull.GetInteger(p_modelState.HashTable("ControlNumberYear"))
			If intMonth = 0 Then
				intMonth = Now.Month
			End If
			If intYear = 0 Then
				intYear = Now.Year
			End If
			' The MONTH and YEAR SQL functions are applied to the date stamp column, so the
			' stamp's day and time do not affect the match.
			group.AddItemToSearch(New Utilities.Search.Item(tbl.Fn(tbl.Fields.Date_Stamp_For_Delete_In_13_Months), "=", intMonth, DbType.Int16, , Search.SimpleSqlFunctionType.MONTH))
			group.AddItemToSearch(New Utilities.Search.Item(tbl.Fn(tbl.Fields.Date_Stamp_For_Delete_In_13_Months), "=", intYear, DbType.Int16, , Search.SimpleSqlFunctionType.YEAR))
		End If

		Dim dt As DataTable = Me.DoSelectWithoutDisplay(tbl.TableName, group, , "ORDER BY " & tbl.Fn(tbl.Fields.Control_Number), , , , False)
		ds.Tables.Add(dt)
		' Marks the column as a dropdown so the display layer pairs it with the enum table added
		' below under the same column name.
		Common.Display.Properties.ColumnIsDropdown(dt.Columns(tbl.Fn(tbl.Fields.Status))) = True

		Dim ddwn As New Common.DropdownHelper
		Dim dt_item As DataTable = ddwn.BuildEnumDropdown(tbl.Fn(tbl.Fields.Status), GetType(DTO.Table.TollTicketControlNumbers.Status))
		ddwn.AddDropdownToDataset(ds, dt_item, tbl.Fn(tbl.Fields.Status))

		p_modelState.HashTable("DataSet") = ds
	End Sub
#End Region
	''' <summary>
	''' Builds (Status = a OR Status = b ...) AND TCOGUID = g against the status view. The status
	''' list comes from "ListOfSomeType" first; failing that, from an exact control number key;
	''' failing both, from every enum value, which matches all statuses.
	''' </summary>
	Private Sub Do_GetControlNumbers(p_modelState As ModelState)

		Dim tblView As New Schema.View.TollTicketControlNumbersStatus()


		Dim TCOGUID As Guid = Guid.Empty
		Dim item As Utilities.Search.Item
		Dim group_level1 As New Utilities.Search.Group(Search.SearchOperator.[OR])
		Dim group_level2 As New Utilities.Search.Group(Search.SearchOperator.[AND])

		If p_modelState.HashTable.Contains("ListOfSomeType") Then
			Dim returnOption_List As List(Of String) = CType(p_modelState.HashTable("ListOfSomeType"), List(Of String))
			For Each returnValue As String In returnOption_List
				' The view's Status column is compared as a string, so the list must hold enum
				' names rather than byte codes.
				item = New Utilities.Search.Item(tblView.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.Status), "=", returnValue, DbType.String)
				group_level1.AddItemToSearch(item)
			Next

		ElseIf p_modelState.HashTable.Contains(tblView.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.Control_Number)) Then
			' I do not remember what do we have to much that this ControlNumber so ListOfSomeType does not work 
			Dim returnValue As String = CType(p_modelState.HashTable(tblView.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.Control_Number)), String)
			item = New Utilities.Search.Item(tblView.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.Control_Number), "=", returnValue, DbType.String)
			group_level1.AddItemToSearch(item)

		Else
			For Each returnType As DTO.Table.TollTicketControlNumbers.Status In System.Enum.GetValues(GetType(DTO.Table.TollTicketControlNumbers.Status))
				item = New Utilities.Search.Item(tblView.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.Status), "=", returnType.ToString, DbType.String)
				group_level1.AddItemToSearch(item)
			Next
		End If

		' Nesting the OR group inside the AND group keeps the TCO filter applied to every status
		' alternative.
		group_level2.AddGroupToSearch(group_level1)

		If p_modelState.HashTable.Contains("TCOGUID") = True Then
			TCOGUID = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("TCOGUID"))
			group_level2.AddItemToSearch(New Utilities.Search.Item(tblView.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.TCOGUID), "=", TCOGUID, DbType.Guid))
		End If


		Dim ds As New DataSet
		Dim dt As DataTable = Me.DoSelectWithoutDisplay(tblView.ViewName, group_level2, True, " ORDER BY " & tblView.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.Control_Number), , , , False)

		ds.Tables.Add(dt)

		' Test-only path. Status values are randomized only when a debugger is attached and
		' "TestOnly" is true.
		If Debugger.IsAttached = True Then
			If p_modelState.HashTable.Contains("TestOnly") = True Then
				Dim boolTest As Boolean = CBool(p_modelState.HashTable("TestOnly"))
				If boolTest = True Then
					' The helper edits and returns the same table object already added to ds, so
					' the randomized statuses appear in the DataSet stored below. Nothing is
					' written to the database.
					dt = Do_CreateTestControlNumberRecordsByChangingTheStatus_TCO(TCOGUID, dt)
				End If
			End If

		End If

		p_modelState.HashTable("DataSet") = ds

	End Sub

	''' <summary>
	''' Overwrites each row's Status with a random byte. Random.Next(0, 4) yields 0 to 3, so every
	''' value maps to a Status code between 0 and 3.
	''' </summary>
	Private Function Do_CreateTestControlNumberRecordsByChangingTheStatus_TCO(ByVal TCOGuid As Guid, dtCN As DataTable) As DataTable
		Dim tblVipControlNumbers As New Schema.TollTicketControlNumbers
		Dim intRandomStatus As Integer
		Dim oRand As New Random(TimeOfDay.Millisecond)
		Randomize()

		For Each dr As DataRow In dtCN.Rows
			intRandomStatus = oRand.Next(0, 4)
			If intRandomStatus >= 4 Then
				intRandomStatus = 3
			End If

			dr(tblVipControlNumbers.Fn(tblVipControlNumbers.Fields.Status)) = CByte(intRandomStatus)
		Next
		Return dtCN
	End Function

#Region "Create VIP control numbers"
	''' <summary>
	''' Creates one VIP number that starts out Assigned and is tied to the first TCOMain row flagged
	''' VIP_TCO. It returns the new number, the saved table and that TCO's group name in the model
	''' state.
	''' </summary>
	Private Sub Do_CreateVIPControlNumber(p_modelState As ModelState)
		Dim tblVipControlNumbers As New Schema.TollTicketControlNumbers
		Dim tblTCOMain As New Schema.TCOMain
		Dim dt As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.TollTicketControlNumbers())
		Dim newRow As DataRow
		' The number is drawn from the VIP auto-number component, separate from the monthly
		' numbers generated in ControlNumbers_Create_ForSingleTCO.
		Dim strNewControlNumber As String = AutoNumber.Data.StandardActions.GenerateNumber(DTO.Table.AutoNumberSchema.Component.VIP_Toll_Ticket_Control_Number)
		Dim item As Utilities.Search.Item = New Utilities.Search.Item(tblTCOMain.Fn(tblTCOMain.Fields.VIP_TCO), "=", True, DbType.Boolean)
		Dim dtVIPTCO As DataTable = DoSelectWithoutDisplay(tblTCOMain.TableName, item)

		' Reads Rows(0) directly, so at least one VIP TCO row must exist or this throws before
		' anything is saved.
		Dim guidVIPTCO = Utilities.GuidHelper.ObjectToGuid(dtVIPTCO.Rows(0).Item(tblTCOMain.Fn(tblTCOMain.Fields.GUID)))
		Dim strVIPTCOName = CStr(dtVIPTCO.Rows(0).Item(tblTCOMain.Fn(tblTCOMain.Fields.Telephone_Control_Officer_Group)))

		newRow = dt.NewRow
		newRow(tblVipControlNumbers.Fn(tblVipControlNumbers.Fields.GUID)) = Guid.NewGuid
		newRow(tblVipControlNumbers.Fn(tblVipControlNumbers.Fields.Control_Number)) = strNewControlNumber
		newRow(tblVipControlNumbers.Fn(tblVipControlNumbers.Fields.Date_Stamp_For_Delete_In_13_Months)) = Date.Now
		newRow(tblVipControlNumbers.Fn(tblVipControlNumbers.Fields.Status)) = DTO.Table.TollTicketControlNumbers.Status.Assigned
		' An empty GUID leaves TCOGuid unset on the new row instead of storing the empty value.
		If guidVIPTCO <> Guid.Empty Then
			newRow(tblVipControlNumbers.Fn(tblVipControlNumbers.Fields.TCOGuid)) = guidVIPTCO

		End If

		dt.Rows.Add(newRow)

		Me.DoUpdateWithoutDisplay(dt)
		p_modelState.HashTable(tblVipControlNumbers.Fn(tblVipControlNumbers.Fields.Control_Number)) = strNewControlNumber
		p_modelState.HashTable("DataTable") = dt
		p_modelState.HashTable(tblTCOMain.Fn(tblTCOMain.Fields.Telephone_Control_Officer_Group)) = strVIPTCOName
	End Sub
#End Region

#Region "Delete VIP control numbers"
	''' <summary>
	''' Looks up the row for the given control number, removes its first assignment record, then
	''' deletes the number itself. The Boolean result of the unassign call is ignored, so the delete
	''' proceeds even when no assignment existed.
	''' </summary>
	Private Sub Do_DeleteVIPControlNumber(p_modelState As ModelState)
		Dim tbl As New Schema.TollTicketControlNumbers

		Dim strControlNumber = CStr(p_modelState.HashTable(tbl.Fn(tbl.Fields.Control_Number)))
		Dim item As Utilities.Search.Item = New Utilities.Search.Item(tbl.Fn(tbl.Fields.Control_Number), "=", strControlNumber, DbType.String)
		Dim dtControlNumber As DataTable = Me.DoSelectWithoutDisplay(tbl.TableName, item)
		UnassignControlNumber(dtControlNumber)

		' Reads Rows(0) without a count check, so the number must exist or this throws.
		dtControlNumber.Rows(0).Delete()
		Me.DoUpdateWithoutDisplay(dtControlNumber)
	End Sub
#End Region
#Region "Change control number status"
	' this sub allow to be called from ticket.vb
	Friend Sub Do_ChangeControlNumberStatus_CallFromAnotherClass(p_modelState As ModelState, ByVal privs As Privileges)
		' this forces to re create connection and work with the privs of the calling class
		m_UserPrivs = privs
		' Runs with the privileges just assigned. They stay on this instance for any later calls.
		Do_ChangeControlNumberStatus(p_modelState)
	End Sub
	''' <summary>
	''' Returns False without querying when the GUID is empty. It also returns False when no TCOMain
	''' record loads or when its VIPTCO value is null.
	''' </summary>
	Private Function IsVIPTCO(ByVal tcoGuid As Guid) As Boolean
		If tcoGuid <> Guid.Empty Then
			Using instance = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.TCOMain.DTOBasic)
				Dim dtoTCOMain As DTO.Table.TCOMain.DTOBasic = instance.TryLoadDataByGuid(tcoGuid)
				If dtoTCOMain IsNot Nothing Then
					Return dtoTCOMain.VIPTCO.GetValueOrDefault(False)
				End If
			End Using
		End If
		Return False
	End Function

	''' <summary>
	''' Issues a single UPDATE that sets Status to the byte code for one row, matched by GUID,
	''' bypassing the DataTable path. NameOf yields the literal text "TollTicketControlNumbers", so
	''' the SQL table name must equal that identifier.
	''' </summary>
	Private Sub ChangeControlNumberStatus(ByVal controlNumberGuid As Guid, ByVal newStatus As DTO.Table.TollTicketControlNumbers.Status)
		Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()

		Dim builder As ICommandBuilder = daoManager.CreateCommandBuilder()

		builder.AddUpdateClause()

		builder.AddRawSQLText(NameOf(Schema.TollTicketControlNumbers))
		builder.AddSetClause()

		'expression(fieldname,operator,value,dbtype)
		builder.AddSQLExpression(Schema.TollTicketControlNumbers.Fields.Status.ToString, "=", CByte(newStatus), DbType.Byte)

		builder.AddWhereClause()

		builder.AddSQLExpression(Schema.TollTicketControlNumbers.Fields.GUID.ToString, "=", controlNumberGuid, DbType.Guid)

		Using cmd As DbCommand = builder.BuildDbCommand

			daoManager.ExecutionManager.ExecuteNonQuery(cmd)

		End Using
	End Sub

	''' <summary>
	''' Removes the assignment records before deleting the number, so no ControlNumbersAssigned row
	''' is left pointing at a deleted number.
	''' </summary>
	Private Sub DeleteVIPControlNumber(ByVal dtoControlNumber As DTO.Table.TollTicketControlNumbers.DTOBasic)
		UnassignControlNumber(dtoControlNumber.GUID)

		Using instance = New CoreBase.Root.DAOCore.DAODataCommand.StandardDelete(Of DTO.Table.TollTicketControlNumbers.DTOBasic)
			instance.Delete(dtoControlNumber)
		End Using
	End Sub

	''' <summary>
	''' Deletes every ControlNumbersAssigned row for the GUID in one raw DELETE. Unlike the
	''' DataTable overload below, it removes all matches, not just the first.
	''' </summary>
	Private Sub UnassignControlNumber(ByVal controlNumberGuid As Guid)
		Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
		Dim builder As ICommandBuilder = daoManager.CreateCommandBuilder()

		builder.AddRawSQLText("DELETE FROM ")
		builder.AddRawSQLText(NameOf(Schema.ControlNumbersAssigned))
		builder.AddWhereClause()
		'Expression(fieldname, operator, value, dataType)
		builder.AddSQLExpression(Unique.CAIRS.Common.Schema.ControlNumbersAssigned.Fields.Control_Number_Guid.ToString, "=", controlNumberGuid, DbType.Guid)

		Using cmd As DbCommand = builder.BuildDbCommand

			daoManager.ExecutionManager.ExecuteNonQuery(cmd)

		End Using
	End Sub

	''' <summary>
	''' Rules by current state and target. A missing number may only be set to Available, which is
	''' silently a no-op; any other target throws. Setting an existing number to Available deletes
	''' it if its TCO is VIP, or else resets it and drops its assignments. Any other target simply
	''' updates Status.
	''' </summary>
	Private Sub Do_ChangeControlNumberStatus(p_modelState As ModelState)
		Dim tblTCN As New Schema.TollTicketControlNumbers
		Dim controlNumber As String = CStr(p_modelState.HashTable(tblTCN.Fn(tblTCN.Fields.Control_Number)))
		' "StatusCode" must hold a value convertible to Byte; CByte throws on anything else before
		' any lookup happens.
		Dim newStatus = CType(CByte(p_modelState.HashTable("StatusCode")), DTO.Table.TollTicketControlNumbers.Status)

		Dim queryInfo As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo
		queryInfo = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
		queryInfo.SearchGroup.AddItemToSearch(New Utilities.Search.Item(tblTCN.Fn(tblTCN.Fields.Control_Number), "=", controlNumber, DbType.String))

		Using instance = New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of DTO.Table.TollTicketControlNumbers.DTOBasic)(queryInfo)
			Dim dtoControlNumber As DTO.Table.TollTicketControlNumbers.DTOBasic
			dtoControlNumber = instance.TryLoadFirst()
			If dtoControlNumber Is Nothing Then
				If newStatus <> DTO.Table.TollTicketControlNumbers.Status.Available Then
					Throw New ApplicationException("The control number does not exist.  The status of the control number cannot be changed.")
				End If

			ElseIf newStatus = DTO.Table.TollTicketControlNumbers.Status.Available Then
				If IsVIPTCO(dtoControlNumber.TCOGuid.GetValueOrDefault) Then
					' remove the control number automatically
					DeleteVIPControlNumber(dtoControlNumber)

				Else
					' remove from control_numbers table and make new assigned record
					ChangeControlNumberStatus(dtoControlNumber.GUID, newStatus)
					' Runs after the status update, so a number made Available never keeps an
					' assignment record.
					UnassignControlNumber(dtoControlNumber.GUID)

				End If
			Else
				ChangeControlNumberStatus(dtoControlNumber.GUID, newStatus)

			End If

		End Using
	End Sub
#End Region
#Region "Validate control number"
	''' <summary>
	''' Checks a control number entered for a ticket and claims it. An Available number is switched
	''' to Assigned and saved, which makes "ReturnValue" empty. Assigned, Used or Expired produce a
	''' refusal message, and an unknown number produces "INVALID". On success the VIP TCO record is
	''' also returned under "SecondaryDataTable".
	''' </summary>
	Private Sub Do_ValidateControlNumber(p_modelState As ModelState)
		Dim tblTCN As New Schema.TollTicketControlNumbers
		Dim controlNumber As String = CStr(p_modelState.HashTable(tblTCN.Fn(tblTCN.Fields.Control_Number)))
		Dim item As Utilities.Search.Item = New Utilities.Search.Item(tblTCN.Fn(tblTCN.Fields.Control_Number), "=", controlNumber, DbType.String)
		Dim dtControlNumber As DataTable = Me.DoSelectWithoutDisplay(tblTCN.TableName, item)
		Dim tblTT As New Schema.TollTicketMain


		Dim tcGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
		Dim blnIsSaveAll As Boolean = False
		Dim _validationMessage As String = String.Empty
		If p_modelState.HashTable.Contains("IsSaveAll") Then
			blnIsSaveAll = CBool(p_modelState.HashTable("IsSaveAll"))
		End If

		' Any exception is logged and swallowed, leaving _validationMessage at whatever value it
		' had reached.
		Try
			If dtControlNumber.Rows.Count > 0 Then
				' Status is stored as a byte and converted back to the enum here. A code outside
				' the four cases leaves the message empty.
				Select Case CType(CByte(dtControlNumber.Rows(0).Item(tblTCN.Fn(tblTCN.Fields.Status))), DTO.Table.TollTicketControlNumbers.Status)
					Case DTO.Table.TollTicketControlNumbers.Status.Available
						' Validation claims the number immediately, so validating the same
						' Available number a second time returns the "Assigned" refusal.
						dtControlNumber.Rows(0).Item(tblTCN.Fn(tblTCN.Fields.Status)) = DTO.Table.TollTicketControlNumbers.Status.Assigned

						Me.DoUpdateWithoutDisplay(dtControlNumber)
						_validationMessage = String.Empty

					Case DTO.Table.TollTicketControlNumbers.Status.Assigned
						_validationMessage = DTO.Table.TollTicketControlNumbers.Status.Assigned.ToString
					Case DTO.Table.TollTicketControlNumbers.Status.Used
						_validationMessage = DTO.Table.TollTicketControlNumbers.Status.Used.ToString
					Case DTO.Table.TollTicketControlNumbers.Status.Expired
						_validationMessage = DTO.Table.TollTicketControlNumbers.Status.Expired.ToString
				End Select
				If _validationMessage <> String.Empty Then
					_validationMessage = "Control number status is """ & _validationMessage & """ and therefore can not be used."
				End If
			Else
				_validationMessage = "Control Number is INVALID."
			End If
		Catch ex As Exception
			LogToServiceExceptionLog(ex, "TollTicketControlNumbers.Do_ValidateControlNumber")
		End Try

		p_modelState.HashTable("DataTable") = dtControlNumber

		p_modelState.HashTable("ReturnValue") = _validationMessage

		' An empty message is reached only when rows exist, so the Rows(0) read below has a row to
		' use.
		If _validationMessage = String.Empty Then
			Dim vipTCOGUID = GuidHelper.ObjectToGuid(dtControlNumber.Rows(0).Item(tblTCN.Fn(tblTCN.Fields.TCOGuid)))

			' we need to get the TCO's VIP record, then the TT_VIP record will have the same month and year as the guy
			' if control number is a VIP tco type and vipTCOGUID=Empty_Guid then get vip TCO Main record (if TT.TCOType=2)
			' else assign whatever vipTCOGUID the control number has (if TT.TCOType=1)
			Dim tblTCOMain As New TCOMain

			' When the number has no TCO, the shared VIP TCO is fetched instead. Its table is read
			' back from the "DataTable" key, the same key written with dtControlNumber just above.
			If vipTCOGUID = Guid.Empty Then
				tblTCOMain.GetVipTcoForAnotherClass(p_modelState)
				Dim dt_vipTCO As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
				vipTCOGUID = GuidHelper.ObjectToGuid(dt_vipTCO.Rows(0).Item(Schema.TCOMain.Fields.GUID.ToString))
			End If
			Dim dtVipTCORecord As DataTable
			dtVipTCORecord = tblTCOMain.Do_RecordForOneTCOGroup(vipTCOGUID)

			p_modelState.HashTable("SecondaryDataTable") = dtVipTCORecord
		End If

	End Sub

	''' <summary>
	''' Deletes only the first ControlNumbersAssigned row for the number's GUID. It returns False on
	''' any exception, including when no assignment row exists and Rows(0) fails, and True
	''' otherwise.
	''' </summary>
	Private Function UnassignControlNumber(dtControlNumber As DataTable) As Boolean
		Try
			Dim tblCNA As New Schema.ControlNumbersAssigned
			Dim tblCN As New Schema.TollTicketControlNumbers

			Dim tcnGUID = GuidHelper.ObjectToGuid(dtControlNumber.Rows(0).Item(tblCN.Fn(tblCN.Fields.GUID)))
			Dim item As Utilities.Search.Item

			item = New Utilities.Search.Item(tblCNA.Fn(tblCNA.Fields.Control_Number_Guid), "=", tcnGUID, DbType.Guid, "")
			Dim dtFromCNA As DataTable = Me.DoSelectWithoutDisplay(tblCNA.TableName, item)
			dtFromCNA.Rows(0).Delete()
			Me.DoUpdateWithoutDisplay(dtFromCNA)
		Catch ex As Exception
			Return False
		End Try
		Return True
	End Function
#End Region

#Region "Assigned Control Numbers"
#Region "Create Control Numbers Assigned record"
	''' <summary>
	''' Adds an assignment record only when none exists for the given Control_Number_Guid and the
	''' control number is found, so repeating the call does not create duplicates.
	''' </summary>
	Private Sub Do_Create_ControlNumbersAssignedRecord(p_modelState As ModelState)
		Dim tblCNA As New Schema.ControlNumbersAssigned
		Dim TCNID_Guid As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable(tblCNA.Fn(tblCNA.Fields.Control_Number_Guid)))
		Dim item As Utilities.Search.Item = New Utilities.Search.Item(tblCNA.Fn(tblCNA.Fields.Control_Number_Guid), "=", TCNID_Guid, DbType.Guid, "")
		Dim dtCNA As DataTable = Me.DoSelectWithoutDisplay(tblCNA.TableName, item)
		Dim TTGuid As Guid
		Dim orgGuid As Guid = Guid.Empty
		If p_modelState.HashTable.Contains("OrgGUID") = True Then
			orgGuid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("OrgGUID"))
		End If

		If dtCNA.Rows.Count <= 0 Then
			Dim tblTCN As New Schema.TollTicketControlNumbers
			Dim controlNumber As String = CStr(p_modelState.HashTable(tblTCN.Fn(tblTCN.Fields.Control_Number)))
			item = New Utilities.Search.Item(tblTCN.Fn(tblTCN.Fields.Control_Number), "=", controlNumber, DbType.String, "")
			Dim dtTCN As DataTable = Me.DoSelectWithoutDisplay(tblTCN.TableName, item)
			If dtTCN.Rows.Count > 0 Then
				' TTMainGUID is filled from the control number's TCOGuid column, and an empty GUID
				' is stored as DBNull.
				TTGuid = Utilities.GuidHelper.ObjectToGuid(dtTCN.Rows(0).Item(tblTCN.Fn(tblTCN.Fields.TCOGuid)))
				dtCNA = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.ControlNumbersAssigned())
				Dim tcnRecordGuid = Utilities.GuidHelper.ObjectToGuid(dtTCN.Rows(0).Item(tblTCN.Fn(tblTCN.Fields.GUID)))
				Dim guidCNA As Guid = Guid.NewGuid
				Dim dr As DataRow
				dr = dtCNA.NewRow
				dr(tblCNA.Fn(tblCNA.Fields.GUID)) = guidCNA
				dr(tblCNA.Fn(tblCNA.Fields.Control_Number_Guid)) = tcnRecordGuid

				If TTGuid = Guid.Empty Then
					dr(tblCNA.Fn(tblCNA.Fields.TTMainGUID)) = DBNull.Value
				Else
					dr(tblCNA.Fn(tblCNA.Fields.TTMainGUID)) = TTGuid
				End If
				If orgGuid = Guid.Empty Then
					dr(tblCNA.Fn(tblCNA.Fields.OrgGUID)) = DBNull.Value
				Else
					dr(tblCNA.Fn(tblCNA.Fields.OrgGUID)) = orgGuid
				End If
				' Overwrites the Control_Number_Guid set a few lines above with the value passed
				' in the model state, so the passed value is the one saved.
				dr(tblCNA.Fn(tblCNA.Fields.Control_Number_Guid)) = TCNID_Guid
				dtCNA.Rows.Add(dr)

				Dim dsCNA As New DataSet
				' EnforceConstraints lives on DataSet, so the table is wrapped in one first;
				' dtCNA.DataSet would otherwise be Nothing.
				dsCNA.Tables.Add(dtCNA)
				dtCNA.DataSet.EnforceConstraints = False
				Me.DoUpdateWithoutDisplay(dtCNA)
			End If
		End If
	End Sub


#End Region

#End Region

	''' <summary>
	''' Public entry for the scheduled run. The auto-numbering and service manager setup run first,
	''' then new numbers are created only when the last logged run was in an earlier month.
	''' </summary>
	Public Sub Do_CreateNewControlNumbers(p_modelState As ModelState)
		Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings.SetupAutoNumbering.DoWork()
		Common.Helpers.DAOCore.Repair.Settings.UpdateSystemDefaultSettings.SetupServiceManager.DoWork()

		If ShouldCreateControlNumbers(p_modelState) Then
			ControlNumbers(p_modelState)
		End If
	End Sub

	''' <summary>
	''' Reads the most recent Process_Start_Date from the creation log with TOP 1 and a descending
	''' sort. It returns True when there is no log or the year or month is earlier than now. When no
	''' branch matches, the function ends without a Return, which in VB yields False.
	''' </summary>
	Private Function ShouldCreateControlNumbers(p_modelState As ModelState) As Boolean
		Dim tblLog = New Schema.ControlNumberAutomaticCreationLog
		Dim daoManager = DAOFactory.CreateGeneralDAOManager()
		Dim builder = daoManager.CreateCommandBuilder()
		builder.AddSelectClause()
		builder.AddTopClause(1)
		builder.AddRawSQLText(tblLog.Fn(Schema.ControlNumberAutomaticCreationLog.Fields.Process_Start_Date))
		builder.AddFromClause()
		builder.AddRawSQLText(tblLog.TableName)

		Dim sortList As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem)
		sortList.Add(New Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem(tblLog.Fn(Schema.ControlNumberAutomaticCreationLog.Fields.Process_Start_Date), Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem.SortDirection.Descending))
		builder.AddOrderByFromSortList(sortList)

		Using cmd = builder.BuildDbCommand
			Dim result = daoManager.ExecutionManager.ExecuteScalar(cmd)
			Dim processStartDate = ConvHelper.TryDate(result)

			'if Control numbers where never created (may happend in training)
			If processStartDate Is Nothing Then
				Return True
			End If

			'if the first time in the new year
			If processStartDate.Value.Year < Date.Now.Year Then
				Return True
			End If

			'if the first time in the new month
			If processStartDate.Value.Month < Date.Now.Month Then
				Return True
			End If
		End Using
	End Function
	''' <summary>
	''' Runs the monthly cycle in order: load the TCOs that request numbers, expire, create, log,
	''' then email. Expiring first matters because it marks every Available row Expired; creating
	''' first would expire the new numbers immediately.
	''' </summary>
	Private Sub ControlNumbers(p_modelState As ModelState)

		Dim tblTCO As New TCOMain
		Dim tco_TotalControlNumbersToCreate As DataTable
		Dim strProcessMessage As String = String.Empty
		' step 1 get the list of TCO that have enabled the Control Numbers Feature
		tco_TotalControlNumbersToCreate = tblTCO.GetTCOAndNumberOfControlNumbersToCreate()

		If tco_TotalControlNumbersToCreate.Rows.Count <= 0 Then
			strProcessMessage = "TCO table's records have NO quantities set up to create Control Numbers."
		Else
			Try
				Dim dtProcessStartTime As Date = Date.Now
				' Expires Available numbers for all TCOs, not only those listed in the table
				' passed in.
				Dim numberOfControlNumbersExpires As Integer = Me.ControlNumbers_Expire(p_modelState, tco_TotalControlNumbersToCreate)
				' step 3.  create new records
				Dim numberOfControlNumbersCreated As Integer = Me.ControlNumbers_Create(p_modelState, tco_TotalControlNumbersToCreate)

				' I cannot use !!!s.Do_LogClass.Do_Log!!! because I need 2 values, expired and created.
				Me.LogTollTicketCreation(dtProcessStartTime, numberOfControlNumbersExpires, numberOfControlNumbersCreated)

				'3.  send email to the main tco
				Me.ControlNumbers_Email(p_modelState, tco_TotalControlNumbersToCreate)

			Catch ex As Exception
				strProcessMessage = "Control Numbers NOT created and/or old numbers NOT expired."
			End Try
		End If
	End Sub

	''' <summary>
	''' Writes the row that ShouldCreateControlNumbers reads on the next run, so its
	''' ProcessStartDate decides whether the next month creates again.
	''' </summary>
	Private Sub LogTollTicketCreation(ByVal startTime As Date, ByVal totalExpired As Integer, ByVal totalCreated As Integer)
		Using instance = New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.ControlNumberAutomaticCreationLog.DTOBasic)
			Dim dtoLog = instance.NewDTO()

			dtoLog.GUID = Guid.NewGuid
			dtoLog.ProcessStartDate = startTime
			dtoLog.TotalExpired = totalExpired
			dtoLog.TotalCreated = totalCreated

			instance.Insert(dtoLog)
		End Using
	End Sub

#Region "email intermetnt logs"
	''' <summary>
	''' Starts a separate thread so sending mail does not hold up the caller. The ModelState and
	''' table are passed as an Object array and unpacked in Threaded_ControlNumbers_Email.
	''' </summary>
	Private Sub ControlNumbers_Email(p_modelState As ModelState, ByVal TCO_Datatable As DataTable)
		Dim thr As New System.Threading.Thread(AddressOf Threaded_ControlNumbers_Email)
		thr.Start(New Object() {p_modelState, TCO_Datatable})
	End Sub
	Private Sub Threaded_ControlNumbers_Email(ByVal p_obj As Object)
		Dim arr() As Object = DirectCast(p_obj, Object())
		Do_Threaded_ControlNumbers_Email(DirectCast(arr(0), ModelState), DirectCast(arr(1), DataTable))
	End Sub
	''' <summary>
	''' For each TCO row, queries that group's contacts with a non-null, non-empty email address and
	''' sends each one an HTML message with the quantity and a link to the site. Nothing is sent
	''' when email is disabled.
	''' </summary>
	Private Sub Do_Threaded_ControlNumbers_Email(p_modelState As ModelState, Optional ByVal TCO_Datatable As DataTable = Nothing)

		Dim email As New EmailSend
		Dim tblMaintenance As New Maintenance
		Dim strAppSettingsValue As String = tblMaintenance.Do_GetSettingValueByName("SP_Web_Site_URL")

		Dim tbco As New Schema.TCOMain
		Dim tTCOSubMain As New Schema.View.TCOSubMain
		Dim dtTCOSubMain As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.View.TCOSubMain())

		Dim guidTCO As Guid
		Dim sqlGroup As Utilities.Search.Group
		Dim intNumberOfControlNumbers As Integer
		Dim strName As String
		Dim strBody As String
		Dim strTCOName As String
		Dim strToAddress As String
		Dim boolEmailSendableAddressesIsFailAddress As Boolean = False
		Dim boolEmailSendSuccess As Boolean = False

		If email.IsEmailEnabled = True Then
			If strAppSettingsValue.ToUpper.Contains("HTTP://") = False AndAlso strAppSettingsValue.ToUpper.Contains("HTTPS://") = False Then
				strAppSettingsValue = "http://" & strAppSettingsValue
			End If
			If strAppSettingsValue.LastIndexOf("/") <> strAppSettingsValue.Length - 1 Then
				strAppSettingsValue &= "/"
			End If
			strAppSettingsValue &= "Default.aspx?override=ttcn"
			For Each dr As DataRow In TCO_Datatable.Rows
				guidTCO = CType(dr.Item(tbco.Fn(tbco.Fields.GUID)), Guid)
				intNumberOfControlNumbers = CInt(dr(tbco.Fn(tbco.Fields.Control_Number_Qty_Requested)))
				strTCOName = CStr(dr(tbco.Fn(tbco.Fields.Telephone_Control_Officer_Group)))
				sqlGroup = New Utilities.Search.Group(Search.SearchOperator.[AND])
				sqlGroup.AddItemToSearch(New Utilities.Search.Item(tTCOSubMain.Fn(tTCOSubMain.Fields.GUID), "=", guidTCO, DbType.Guid))
				sqlGroup.AddItemToSearch(New Utilities.Search.Item(tTCOSubMain.Fn(tTCOSubMain.Fields.Email_Address), " IS NOT ", DBNull.Value, DbType.String))
				sqlGroup.AddItemToSearch(New Utilities.Search.Item(tTCOSubMain.Fn(tTCOSubMain.Fields.Email_Address), "<>", String.Empty, DbType.String))
				Try
					' If this query throws, the error is logged and dtTCOSubMain keeps its
					' previous contents, either the empty schema table or the previous TCO's
					' contacts.
					dtTCOSubMain = Me.DoSelectWithoutDisplay(tTCOSubMain.ViewName, sqlGroup, , , , , , True)
				Catch ex As Exception
					LogToServiceExceptionLog(ex, "TollTicketControlNumbers.ControlNumbers_Email")
				End Try
				For Each drSub As DataRow In dtTCOSubMain.Rows
					strName = (CStr(drSub(tTCOSubMain.Fn(tTCOSubMain.Fields.Rank))).Trim & " " & CStr(drSub(tTCOSubMain.Fn(tTCOSubMain.Fields.First_Name))).Trim)
					strToAddress = CStr(drSub(tTCOSubMain.Fn(tTCOSubMain.Fields.Email_Address)))

					email.EMAIL_SUBJECT = "Toll Ticket Control Numbers"
					strBody = "Hello " & strName & ",<br><br>"
					strBody &= "<b>" & intNumberOfControlNumbers.ToString & "</b> control numbers have been created for the TCO group: <b>" & strTCOName & "</b><br><br>"
					strBody &= "<DL><DT>You may view and export the control numbers from: <DD>" & strAppSettingsValue & "</DL>"
					email.EMAIL_BODY = strBody
					email.FROM_ADDRESS_STRING = tblMaintenance.Do_GetSettingValueByName("SMTP_Admin_Address")
					email.IsBodyHtml = True
					email.TO_ADDRESS_STRING = strToAddress
					boolEmailSendableAddressesIsFailAddress = False
					boolEmailSendSuccess = False
					Try
						boolEmailSendSuccess = email.SendEmail
					Catch ex As Exception
						LogToServiceExceptionLog(ex, "TollTicketControlNumbers.ControlNumbers_Email")
						If email.SEND_TO_FAILED = strToAddress Then
							boolEmailSendableAddressesIsFailAddress = True
						End If
					End Try
					If boolEmailSendableAddressesIsFailAddress = True Then
						'PROBLEM WITH SENDING EMAIL
					End If

					' The first unsuccessful send ends the whole method, so the remaining contacts
					' and TCO groups get no email.
					If boolEmailSendSuccess = False Then
						Exit Sub
					End If
				Next
			Next
		Else
			'EMAIL NOT ENABLED
		End If
	End Sub
#End Region
#Region "Control Numbers - expire and create"
	''' <summary>
	''' With a TCO table, creates each row's Control_Number_Qty_Requested for that TCO and returns
	''' the sum. Without a table, it uses "TCOGUID" and takes the quantity from the model state or,
	''' failing that, from TCOMain. Exceptions are logged, and the function then ends without a
	''' Return, yielding 0.
	''' </summary>
	Private Function ControlNumbers_Create(p_modelState As ModelState, Optional ByVal TCO_Datatable As DataTable = Nothing) As Integer
		Dim tbco As New Schema.TCOMain
		Dim IntTotalCreated As Integer = 0
		Try
			If p_modelState.HashTable.Contains("TCOGUID") = True AndAlso TCO_Datatable Is Nothing Then
				' The "TCOGUID" value is cast directly to Guid, so it must already be a Guid and
				' not a string.
				Dim pickedTCOGUID As Guid = CType(p_modelState.HashTable("TCOGUID"), Guid)
				Dim pickTCOControlNumberQuantity As Integer

				If p_modelState.HashTable.Contains(tbco.Fn(tbco.Fields.Control_Number_Qty_Requested)) = True Then
					pickTCOControlNumberQuantity = CInt(p_modelState.HashTable(tbco.Fn(tbco.Fields.Control_Number_Qty_Requested)))
				Else
					Dim tblTCOMain As New TCOMain
					Dim dt_needControlNumber As DataTable = tblTCOMain.GetTCOAndNumberOfControlNumbersToCreate(pickedTCOGUID)
					If Utilities.ADOMod.IsDataTableWithRows(dt_needControlNumber) = False Then
						Return IntTotalCreated
					End If
					pickTCOControlNumberQuantity = CInt(dt_needControlNumber.Rows(0).Item(tbco.Fn(tbco.Fields.Control_Number_Qty_Requested)))
				End If

				IntTotalCreated = Me.ControlNumbers_Create_ForSingleTCO(pickedTCOGUID, pickTCOControlNumberQuantity)
			Else
				' create control numbers for all TCO organizations
				For Each dr As DataRow In TCO_Datatable.Rows
					Dim i = CInt(dr(tbco.Fn(tbco.Fields.Control_Number_Qty_Requested)))
					Dim TCOGUID As Guid = DirectCast(dr(tbco.Fn(tbco.Fields.GUID)), Guid)
					Dim created As Integer = Me.ControlNumbers_Create_ForSingleTCO(TCOGUID, i)
					IntTotalCreated += created
				Next
			End If
			Return IntTotalCreated
		Catch ex As Exception
			LogToServiceExceptionLog(ex, "TollTicketControlNumbers.ControlNumbers_Create")
		End Try
	End Function

	Private Function ControlNumbers_Create_ForSingleTCO(ByVal tcoGuid As Guid, ByVal totalToCreate As Integer) As Integer
		Dim tblTCN As New Schema.TollTicketControlNumbers
		Dim dtToAddTo As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(tblTCN)

		For i As Integer = 1 To totalToCreate
			Dim newRow As DataRow = dtToAddTo.NewRow()
			newRow(tblTCN.Fn(tblTCN.Fields.GUID)) = Guid.NewGuid

			Dim strNewControlNumber = AutoNumber.Data.StandardActions.GenerateNumber(DTO.Table.AutoNumberSchema.Component.Toll_Ticket_Control_Number)
			newRow(tblTCN.Fn(tblTCN.Fields.Control_Number)) = strNewControlNumber

			newRow(tblTCN.Fn(tblTCN.Fields.Status)) = DTO.Table.TollTicketControlNumbers.Status.Available
			newRow(tblTCN.Fn(tblTCN.Fields.TCOGuid)) = tcoGuid
			newRow(tblTCN.Fn(tblTCN.Fields.Date_Stamp_For_Delete_In_13_Months)) = DateTime.Now
			dtToAddTo.Rows.Add(newRow)
		Next

		Me.DoUpdateWithoutDisplay(dtToAddTo)
		Return totalToCreate
	End Function

	''' <summary>
	''' Selects every Available row regardless of TCO, flips each to Expired and saves in one
	''' update. It returns how many rows were flipped, and skips the update when there are none.
	''' </summary>
	Private Function ControlNumbers_Expire(p_modelState As ModelState, ByVal TCO_Datatable As DataTable) As Integer
		Dim tbl As New Schema.TollTicketControlNumbers
		Dim item As Utilities.Search.Item = New Utilities.Search.Item(tbl.Fn(tbl.Fields.Status), "=", DTO.Table.TollTicketControlNumbers.Status.Available, DbType.Byte)
		Dim dt As DataTable = Me.DoSelectWithoutDisplay(tbl.TableName, item)
		Dim intTotalExpired = dt.Rows.Count
		If intTotalExpired > 0 Then
			For Each drTTCN As DataRow In dt.Rows
				drTTCN(tbl.Fn(tbl.Fields.Status)) = DTO.Table.TollTicketControlNumbers.Status.Expired
			Next
			Me.DoUpdateWithoutDisplay(dt)
		End If

		Return intTotalExpired
	End Function
#End Region

	' there is no list form because everything is driven by TT or TCO forms and the string is passed as a extra search item
	Protected Overrides Sub DoList(p_modelState As ModelState)
		' Forces load-on-demand blocks of 500 rows and starts at record 0 unless the caller
		' already gave a start position.
		p_modelState.HashTable("LoadOnDemand_BlockSizeOverwrite") = 500
		If p_modelState.HashTable.Contains("LoadOnDemand_StartRecordNumber") = False Then
			p_modelState.HashTable("LoadOnDemand_StartRecordNumber") = 0
		End If
		MyBase.DoList(p_modelState)
	End Sub
#End Region
End Class
