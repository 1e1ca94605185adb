' Answers vendor media import project requests: imported call and one-time charge lists at
' project, group or file level, "ever imported" and "ever billed" checks, and a rollback of an
' import. ManageCustomActionKey sends each custom action key to a handler and passes any other key
' to the base DAO. The checks and the rollback read a "ProjectGUID" or "GroupGUID" entry from the
' model state's HashTable, and a project GUID wins when both are present. The checks write a
' Boolean "ReturnValue" back into that table. The rollback deletes call records and billing
' assignments, then resets completed project files so they can be imported again.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Keys.VendorMediaImportEquipmentServiceDetailSingle
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.ActionBase

''' <summary>
''' Data access for vendor media import projects. It adds listing, "ever imported" and "ever billed"
''' checks and a rollback on top of the base DAO actions.
''' </summary>
Public Class VendorMediaImportProject
	Inherits DAOBase

  ''' <summary>
  ''' Holds the model state for the parameterless Do_RollBack, which has no argument to receive it;
  ''' it is set just before each rollback runs.
  ''' </summary>
  Dim m_ModStatRollBack As Utilities.ModelState
  ''' <summary>
  ''' Matches the parameterless Do_RollBack so that Do_RollBackAsync can start it with BeginInvoke.
  ''' </summary>
  Delegate Sub DoAsyncRollBack()

  ''' <summary>
  ''' Shared by every instance and replaced each time Settings runs, so all instances read action
  ''' keys from the most recently created actions object.
  ''' </summary>
  Private Shared m_actionClass As Common.Actions.VendorMediaImportProject

  ''' <summary>
  ''' Column names are resolved once per instance from the schema objects and reused by the count,
  ''' delete and list queries; call records are matched by project or group GUID.
  ''' </summary>
  Dim schcallRecord As New Common.Schema.CallRecord
  Dim fldCallPrjGUID As String = schcallRecord.Fn(Common.Schema.CallRecord.Fields.VendorMediaImportProjectGuid)
  Dim fldCallGrpGUID As String = schcallRecord.Fn(Common.Schema.CallRecord.Fields.VendorMediaImportPrjGroupGUID)
  ''' <summary>
  ''' Billing assignment column names are taken from the assigned-list view schema but keyed by
  ''' EquipmentServiceAssignedItem field enums; the counts query the view and the deletes use these
  ''' same names.
  ''' </summary>
  Dim schBillItemAssigned As New View.EquipmentServiceItemAssignedList
  Dim fldBASPrjGUID As String = schBillItemAssigned.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGuid)
  Dim fldBASGrpGUID As String = schBillItemAssigned.Fn(Common.Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID)

  Public Sub New()
    ' Settings must be Shared because arguments to MyBase.New cannot use instance members before
    ' the base constructor has run.
    MyBase.New(Settings())
  End Sub

  ''' <summary>
  ''' Builds the base DAO configuration and sets the shared m_actionClass as a side effect, so the
  ''' action keys are ready before ManageCustomActionKey runs.
  ''' </summary>
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.VendorMediaImportProject
    Dim helper As New DAOBaseHelper(m_actionClass, "Vendor Media Import Project")

    helper.SourceSchema = New Common.Schema.VendorMediaImportProject

    helper.Displays.InsertUpdate = "VendorMediaImportProject.InsertUpdate"
    helper.Displays.ListClass = m_actionClass.DisplayList

    Return helper
  End Function


  ''' <summary>
  ''' Each matched key is handled here and returns at once, so the base implementation only sees
  ''' keys not listed in this Select Case.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

    Select Case p_modelState.ActionKey
      Case m_actionClass.ListImportedCallsProjectLevel
        Dim ActiveCall As New ActiveCalls
        ' Project level and file level both call ListByImportProject and differ only in this
        ' Boolean flag (True here, False at file level); group level uses a separate method.
        ActiveCall.ListByImportProject(p_modelState, Me.m_UserPrivs, True)
        Return

      Case m_actionClass.ListImportedCallsGroupLevel
        Dim ActiveCall_ImportedCallsGroupLevel As New ActiveCalls
        ActiveCall_ImportedCallsGroupLevel.ListByImportProjectGroup(p_modelState, Me.m_UserPrivs)
        Return

      Case m_actionClass.ListImportedCallsFileLevel
        Dim ActiveCall_ImportedCallsFileLevel As New ActiveCalls
        ActiveCall_ImportedCallsFileLevel.ListByImportProject(p_modelState, Me.m_UserPrivs, False)
        Return

      Case m_actionClass.ListImportedOneTimeChargesProjectLevel
        DoListImportedOneTimeCharges(p_modelState, View.VendorMediaImportEquipmentServiceDetailSingle.Fields.VendorMediaImportProjectGuid)
        Return

      Case m_actionClass.ListImportedOneTimeChargesGroupLevel
        DoListImportedOneTimeCharges(p_modelState, View.VendorMediaImportEquipmentServiceDetailSingle.Fields.VendorMediaImportProjectGroupGuid)
        Return

      Case m_actionClass.ListImportedOneTimeChargesFileLevel
        DoListImportedOneTimeCharges(p_modelState, View.VendorMediaImportEquipmentServiceDetailSingle.Fields.VendorMediaImportProjectFileGuid)
        Return

      Case m_actionClass.ListHasEverBeenImported
        Do_HasEverBeenImported(p_modelState)
        Return

      Case m_actionClass.ListHasEverBeenBilled
        Do_HasEverBeenBilled(p_modelState)
        Return

      Case m_actionClass.UpdateRollBackImport
        Do_RollBack(p_modelState)
        Return

    End Select

    ' Any action key not matched above, including the standard ones, falls through to the base
    ' DAO.
    MyBase.ManageCustomActionKey(p_modelState)

  End Sub

  ''' <summary>
  ''' The level of the one-time charge list is chosen only by searchField, which names the parent
  ''' GUID column to filter on: the project, group or file GUID of the detail view.
  ''' </summary>
  Private Sub DoListImportedOneTimeCharges(ByVal p_modelState As Utilities.ModelState, ByVal searchField As View.VendorMediaImportEquipmentServiceDetailSingle.Fields)
    Dim mydisp As New DisplayList
    mydisp.SetParentGuidFieldName(searchField)
    MyBase.DoList(p_modelState, mydisp, True)
  End Sub

  ''' <summary>
  ''' When the base grouping is exactly the GUID column, the Import_Name column is appended. For example,
  ''' "GUID" becomes "GUID,Import_Name". Any other grouping is returned unchanged.
  ''' </summary>
  Protected Overrides Function DoSummaryList_GroupByFields(ByVal p_modelState As Utilities.ModelState, ByVal displayKey As String) As String
    ' The base grouping is compared as an exact string, so a grouping with more than the GUID
    ' column is not extended.
    Dim groupByFields = MyBase.DoSummaryList_GroupByFields(p_modelState, displayKey)
    If groupByFields = m_actionClass.DisplayList.SchemaRef.Fn(Common.Schema.VendorMediaImportProject.Fields.GUID) Then
      groupByFields &= "," & m_actionClass.DisplayList.SchemaRef.Fn(Common.Schema.VendorMediaImportProject.Fields.Import_Name)
    End If
    Return groupByFields
  End Function
#Region "Has Ever Been Imported"
  ''' <summary>
  ''' Writes True under "ReturnValue" when at least one call record or billing assignment is tied to
  ''' the given project or group. For example, 3 calls and 0 assignments give 3, which yields True.
  ''' </summary>
  Private Sub Do_HasEverBeenImported(ByVal p_modelstate As Utilities.ModelState)
    Dim intCount As Integer
    ' A key that is present but holds an empty GUID leaves intCount at its default 0, which gives
    ' False.
    If p_modelstate.HashTable.Contains("ProjectGUID") Then
      Dim prjGUID = GuidHelper.ObjectToGuid(p_modelstate.HashTable.Item("ProjectGUID"))
      If prjGUID <> Guid.Empty Then
        intCount = Count_HasEverBeenImported_Project(prjGUID)
      End If

    ElseIf p_modelstate.HashTable.Contains("GroupGUID") Then
      Dim grpGUID = GuidHelper.ObjectToGuid(p_modelstate.HashTable.Item("GroupGUID"))
      If grpGUID <> Guid.Empty Then
        intCount = Count_HasEverBeenImported_Group(grpGUID)
      End If
    Else
      ' With neither key present the answer is False rather than an error.
      intCount = 0

    End If

    ' The result goes back to the caller through the same HashTable that carried the input GUID.
    p_modelstate.HashTable.Add("ReturnValue", intCount > 0)

  End Sub
  ''' <summary>
  ''' Adds two COUNT(*) results, one over billing assignments in the view and one over call records,
  ''' both filtered by project GUID; the caller only checks whether the sum is above zero.
  ''' </summary>
  Private Function Count_HasEverBeenImported_Project(ByVal prjGUID As Guid) As Integer
    'Check if it has ever been imported. Two cases, bill imported or Call imported 
    Dim countrec, countBillAssignment As Integer

    Dim dsrchba As New Utilities.Search.Group
    dsrchba.AddItemToSearch(New Utilities.Search.Item(fldBASPrjGUID, "=", prjGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    ' A new DAOHelper is made for each scalar query, so the two counts run as independent
    ' commands.
    countBillAssignment = ExecuteScalarBySearch(New DAOHelper, schBillItemAssigned.ViewName, "COUNT(*)", dsrchba)

    Dim dsrchco As New Utilities.Search.Group
    dsrchco.AddItemToSearch(New Utilities.Search.Item(fldCallPrjGUID, "=", prjGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    countrec = ExecuteScalarBySearch(New DAOHelper, schcallRecord.TableName, "COUNT(*)", dsrchco)
    Return countrec + countBillAssignment
  End Function
  ''' <summary>
  ''' Works like the project version but filters both counts on the group GUID columns.
  ''' </summary>
  Private Function Count_HasEverBeenImported_Group(ByVal grpGUID As Guid) As Integer
    'Check if it has ever been imported. Two cases, bill imported or Call imported 
    Dim countrec, countBillAssignment As Integer

    Dim dsrchba As New Utilities.Search.Group
    dsrchba.AddItemToSearch(New Utilities.Search.Item(fldBASGrpGUID, "=", grpGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    countBillAssignment = ExecuteScalarBySearch(New DAOHelper, schBillItemAssigned.ViewName, "COUNT(*)", dsrchba)

    Dim dsrchco As New Utilities.Search.Group
    dsrchco.AddItemToSearch(New Utilities.Search.Item(fldCallGrpGUID, "=", grpGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    countrec = ExecuteScalarBySearch(New DAOHelper, schcallRecord.TableName, "COUNT(*)", dsrchco)
    Return countrec + countBillAssignment
  End Function
#End Region

#Region "Has Ever Been Billed"
  ''' <summary>
  ''' Follows the same input and output rules as Do_HasEverBeenImported, but counts only rows that
  ''' already carry a billed history GUID.
  ''' </summary>
  Private Sub Do_HasEverBeenBilled(ByVal p_modelstate As Utilities.ModelState)
    Dim intCount As Integer
    If p_modelstate.HashTable.Contains("ProjectGUID") Then
      Dim prjGUID = GuidHelper.ObjectToGuid(p_modelstate.HashTable.Item("ProjectGUID"))
      If prjGUID <> Guid.Empty Then
        intCount = Count_HasEverBeenBilled_Project(prjGUID)
      End If

    ElseIf p_modelstate.HashTable.Contains("GroupGUID") Then
      Dim grpGUID = GuidHelper.ObjectToGuid(p_modelstate.HashTable.Item("GroupGUID"))
      If grpGUID <> Guid.Empty Then
        intCount = Count_HasEverBeenBilled_Group(grpGUID)
      End If
    Else
      intCount = 0

    End If
    p_modelstate.HashTable.Add("ReturnValue", intCount > 0)

  End Sub
  ''' <summary>
  ''' A row counts as billed when its BilledHistoryGUID is not null. For example, 5 imported calls
  ''' with 2 billed and no billed assignments give 2, so ReturnValue is True.
  ''' </summary>
  Private Function Count_HasEverBeenBilled_Project(ByVal projectGUID As Guid) As Integer
    'Check if it has ever been Billed. Two cases, bill imported or Call imported 
    Dim fldBASBillGUID As String = schBillItemAssigned.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.BilledHistoryGUID)
    Dim countrec, countBillAssignment As Integer

    Dim dsrchba As New Utilities.Search.Group
    dsrchba.AddItemToSearch(New Utilities.Search.Item(fldBASPrjGUID, "=", projectGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    ' The operator is passed with surrounding spaces and DBNull as the value, which makes the
    ' search produce an IS NOT NULL test instead of an equality.
    dsrchba.AddItemToSearch(New Utilities.Search.Item(fldBASBillGUID, " IS NOT ", DBNull.Value, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    countBillAssignment = ExecuteScalarBySearch(New DAOHelper, schBillItemAssigned.ViewName, "COUNT(*)", dsrchba)

    Dim fldcoBilledPeriod As String = schcallRecord.Fn(Common.Schema.CallRecord.Fields.BilledHistoryGUID)
    Dim dsrchco As New Utilities.Search.Group
    dsrchco.AddItemToSearch(New Utilities.Search.Item(fldCallPrjGUID, "=", projectGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    dsrchco.AddItemToSearch(New Utilities.Search.Item(fldcoBilledPeriod, " IS NOT ", DBNull.Value, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    countrec = ExecuteScalarBySearch(New DAOHelper, schcallRecord.TableName, "COUNT(*)", dsrchco)
    Return countBillAssignment + countrec
  End Function
  ''' <summary>
  ''' Works like the project version but filters on the group GUID columns of the view and of the
  ''' call record table.
  ''' </summary>
  Private Function Count_HasEverBeenBilled_Group(ByVal groupGUID As Guid) As Integer
    'Check if it has ever been Billed. Two cases, bill imported or Call imported 
    Dim fldBASBillGUID As String = schBillItemAssigned.FnAdditional(View.EquipmentServiceItemAssignedList.AdditionalFields.BilledHistoryGUID)
    Dim countrec, countBillAssignment As Integer

    Dim dsrchba As New Utilities.Search.Group
    dsrchba.AddItemToSearch(New Utilities.Search.Item(fldBASGrpGUID, "=", groupGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    dsrchba.AddItemToSearch(New Utilities.Search.Item(fldBASBillGUID, " IS NOT ", DBNull.Value, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    countBillAssignment = ExecuteScalarBySearch(New DAOHelper, schBillItemAssigned.ViewName, "COUNT(*)", dsrchba)

    Dim fldcoBilledPeriod As String = schcallRecord.Fn(Common.Schema.CallRecord.Fields.BilledHistoryGUID)
    Dim dsrchco As New Utilities.Search.Group
    dsrchco.AddItemToSearch(New Utilities.Search.Item(fldCallGrpGUID, "=", groupGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    dsrchco.AddItemToSearch(New Utilities.Search.Item(fldcoBilledPeriod, " IS NOT ", DBNull.Value, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None))
    countrec = ExecuteScalarBySearch(New DAOHelper, schcallRecord.TableName, "COUNT(*)", dsrchco)
    Return countBillAssignment + countrec
  End Function
#End Region

#Region "Roll Back"
#Region "ForgotTODoAsyc"
  ''' <summary>
  ''' The model state is kept in a field, which the parameterless Do_RollBack reads. The rollback
  ''' runs on the calling thread, so an exception from any step reaches the caller.
  ''' </summary>
  Private Sub Do_RollBack(ByVal p_modelState As Utilities.ModelState)
    m_ModStatRollBack = p_modelState
    Do_RollBack()
  End Sub
  ''' <summary>
  ''' Starts the parameterless Do_RollBack on another thread through the delegate; doWhenItsDone
  ''' receives the completion and does nothing with it. m_ModStatRollBack must already be set before
  ''' the call.
  ''' </summary>
  Private Sub Do_RollBackAsync()
    Dim worker As New DoAsyncRollBack(AddressOf Do_RollBack)
    Dim cb As AsyncCallback = New AsyncCallback(AddressOf doWhenItsDone)
    Dim ar As IAsyncResult = worker.BeginInvoke(cb, Nothing)
  End Sub
  ''' <summary>
  ''' Runs three steps in order (delete call records, delete billing assignments, reset file
  ''' statuses) as separate commands with no shared transaction, so a failure partway leaves the
  ''' earlier steps applied.
  ''' </summary>
  Private Sub Do_RollBack()

    ' If neither key is present, or the GUID is empty, nothing is deleted or updated.
    If m_ModStatRollBack.HashTable.Contains("ProjectGUID") Then
      Dim prjGUID = GuidHelper.ObjectToGuid(m_ModStatRollBack.HashTable.Item("ProjectGUID"))
      If prjGUID <> Guid.Empty Then
        ' Deletes every call record imported under the project, billed or not; the "ever billed"
        ' check is not consulted here.
        Delete_CallRecord(prjGUID)
        Delete_BilledAssignmentItem(prjGUID)
        Update_AllProjectFileStatus(prjGUID)
      End If
    ElseIf m_ModStatRollBack.HashTable.Contains("GroupGUID") Then
      Dim grpGUID = GuidHelper.ObjectToGuid(m_ModStatRollBack.HashTable.Item("GroupGUID"))
      If grpGUID <> Guid.Empty Then
        Delete_CallRecord_Group(grpGUID)
        Delete_BilledAssignmentItem_Group(grpGUID)
        Update_AllGroup_FileStatus(grpGUID)
      End If
    End If

  End Sub
  ''' <summary>
  ''' Completion callback for Do_RollBackAsync; it takes no action.
  ''' </summary>
  Private Sub doWhenItsDone(ByVal ar As IAsyncResult)

  End Sub
  ''' <summary>
  ''' Builds a parameterised DELETE on the call record table; the GUID is added as a typed
  ''' expression, while only the table name is joined as raw text.
  ''' </summary>
  Private Sub Delete_CallRecord(ByVal p_prjGUID As Guid)
    '1. Delete from Calls 
    Dim db As New DAOHelper
    Dim tblResolvedCalls As String = schcallRecord.TableName
    Dim cmd As New DAOHelper.DAOCommandBuilder(db)
    cmd.AddRawSQLText("DELETE FROM ")
    cmd.AddRawSQLText(tblResolvedCalls & " WHERE ")
    cmd.AddSQLExpression(Me.fldCallPrjGUID, "=", p_prjGUID, System.Data.DbType.Guid)
    Dim dbcmd As DbCommand = cmd.BuildDbCommand(True)
    ' The extended timeout applies because a single statement may remove every call of a large
    ' project.
    dbcmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
    db.DB.ExecuteNonQuery(dbcmd)
  End Sub
  Private Sub Delete_CallRecord_Group(ByVal p_grpGUID As Guid)
    '1. Delete from Calls 
    Dim db As New DAOHelper
    Dim tblResolvedCalls As String = schcallRecord.TableName
    Dim cmd As New DAOHelper.DAOCommandBuilder(db)
    cmd.AddRawSQLText("DELETE FROM ")
    cmd.AddRawSQLText(tblResolvedCalls & " WHERE ")
    cmd.AddSQLExpression(Me.fldCallGrpGUID, "=", p_grpGUID, System.Data.DbType.Guid)
    Dim dbcmd As DbCommand = cmd.BuildDbCommand(True)
    dbcmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
    db.DB.ExecuteNonQuery(dbcmd)
  End Sub

  ''' <summary>
  ''' Deletes from the EquipmentServiceAssignedItem table itself, not from the list view that the
  ''' count queries read.
  ''' </summary>
  Private Sub Delete_BilledAssignmentItem(ByVal p_prjGUID As Guid)
    '2. Delete from Billing Item Assigned 
    'Delete from  Billed Assigned Item
    Dim db As New DAOHelper
    Dim schbaiv As New Common.Schema.EquipmentServiceAssignedItem
    Dim viewBillAssignedItems As String = schbaiv.TableName
    Dim cmd As New DAOHelper.DAOCommandBuilder(db)
    cmd.AddRawSQLText("DELETE FROM ")
    cmd.AddRawSQLText(viewBillAssignedItems & " WHERE ")
    cmd.AddSQLExpression(Me.fldBASPrjGUID, "=", p_prjGUID, System.Data.DbType.Guid)
    Dim dbcmd As DbCommand = cmd.BuildDbCommand(True)
    dbcmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
    db.DB.ExecuteNonQuery(dbcmd)
  End Sub
  Private Sub Delete_BilledAssignmentItem_Group(ByVal p_groupGUID As Guid)
    '2. Delete from Billing Item Assigned 
    'Delete from  Billed Assigned Item
    Dim db As New DAOHelper
    Dim schbaiv As New Common.Schema.EquipmentServiceAssignedItem
    Dim viewBillAssignedItems As String = schbaiv.TableName
    Dim cmd As New DAOHelper.DAOCommandBuilder(db)
    cmd.AddRawSQLText("DELETE FROM ")
    cmd.AddRawSQLText(viewBillAssignedItems & " WHERE ")
    cmd.AddSQLExpression(Me.fldBASGrpGUID, "=", p_groupGUID, System.Data.DbType.Guid)
    Dim dbcmd As DbCommand = cmd.BuildDbCommand(True)
    dbcmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
    db.DB.ExecuteNonQuery(dbcmd)
  End Sub
  ''' <summary>
  ''' Finds every file of the project through the file list view and resets each file with its own
  ''' UPDATE.
  ''' </summary>
  Private Sub Update_AllProjectFileStatus(ByVal p_prjGUID As Guid)
    Dim schVMPF As New View.VendorMediaImportProjectFileList
    Dim fldprjGUID As String = schVMPF.Fn(View.VendorMediaImportProjectFileList.Fields.ProjectGUID)
    Dim fldFileGUID As String = schVMPF.Fn(View.VendorMediaImportProjectFileList.Fields.FileGUID)
    Dim s As New Unique.Utilities.Search.Item(fldprjGUID, "=", p_prjGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None)
    ' Returns one row per project file; a project with no files leaves the loop empty.
    Dim dt As DataTable = Me.DoSelectWithoutDisplay(schVMPF.ViewName, s, True)
    For Each r As DataRow In dt.Rows
      Dim fileGUID As Guid = GuidHelper.ObjectToGuid(r.Item(fldFileGUID))
      Change_Status_To_RollBack_EachProjectFile(fileGUID)
    Next
  End Sub
  Private Sub Update_AllGroup_FileStatus(ByVal p_grpGUID As Guid)
    Dim schVMPF As New View.VendorMediaImportProjectFileList
    Dim fldGrpGUID As String = schVMPF.Fn(View.VendorMediaImportProjectFileList.Fields.GroupGUID)
    Dim fldFileGUID As String = schVMPF.Fn(View.VendorMediaImportProjectFileList.Fields.FileGUID)
    Dim s As New Unique.Utilities.Search.Item(fldGrpGUID, "=", p_grpGUID, DbType.Guid, , Utilities.Search.SimpleSqlFunctionType.None)
    Dim dt As DataTable = Me.DoSelectWithoutDisplay(schVMPF.ViewName, s, True)

    For Each r As DataRow In dt.Rows
      Dim fileGUID As Guid = GuidHelper.ObjectToGuid(r.Item(fldFileGUID))
      Change_Status_To_RollBack_EachProjectFile(fileGUID)

    Next
  End Sub
  ''' <summary>
  ''' Resets a file to Ready_To_Import and zeroes its fail count, row range and ChargeIDEnd, so a
  ''' later import starts over from the beginning.
  ''' </summary>
  Private Sub Change_Status_To_RollBack_EachProjectFile(ByVal p_fileGUID As Guid)
    ' An empty GUID, for example from a null FileGUID cell, is skipped rather than sent as a
    ' filter.
    If p_fileGUID = Guid.Empty Then
      Return
    End If
    Dim db As New DAOHelper
    Dim schVMPF As New Common.Schema.VendorMediaImportProjectFile
    Dim fldFileGUID As String = schVMPF.Fn(Common.Schema.VendorMediaImportProjectFile.Fields.GUID)

    Dim DaoCmd As New DAOHelper.DAOCommandBuilder(db)
    DaoCmd.AddRawSQLText("Update " & schVMPF.TableName)
    DaoCmd.AddRawSQLText(" SET ")
    DaoCmd.AddSQLExpression(schVMPF.Fn(Common.Schema.VendorMediaImportProjectFile.Fields.Status), "=", DTO.Table.VendorMediaImportProjectFile.Status.Ready_To_Import, DbType.Byte)
    DaoCmd.AddCommaToSQLText()
    DaoCmd.AddSQLExpression(schVMPF.Fn(Common.Schema.VendorMediaImportProjectFile.Fields.Import_Fail_Count), "=", 0, DbType.Int16)
    DaoCmd.AddCommaToSQLText()
    DaoCmd.AddSQLExpression(schVMPF.Fn(Common.Schema.VendorMediaImportProjectFile.Fields.StartRow), "=", 0, DbType.Int16)
    DaoCmd.AddCommaToSQLText()
    DaoCmd.AddSQLExpression(schVMPF.Fn(Common.Schema.VendorMediaImportProjectFile.Fields.EndRow), "=", 0, DbType.Int16)
    DaoCmd.AddCommaToSQLText()
    DaoCmd.AddSQLExpression(schVMPF.Fn(Common.Schema.VendorMediaImportProjectFile.Fields.ChargeIDEnd), "=", 0, DbType.Decimal)
    DaoCmd.AddRawSQLText(" WHERE ")
    DaoCmd.AddSQLExpression(fldFileGUID, "=", p_fileGUID, DbType.Guid)
    DaoCmd.AddRawSQLText(" AND ")
    ' Only files currently marked Completed are reset; files in any other status keep their status
    ' and counters.
    DaoCmd.AddSQLExpression(schVMPF.Fn(Common.Schema.VendorMediaImportProjectFile.Fields.Status), "=", DTO.Table.VendorMediaImportProjectFile.Status.Completed, DbType.Byte)
    db.DB.ExecuteNonQuery(DaoCmd.BuildDbCommand(True))
  End Sub
#End Region
#End Region
End Class
