' Handles data access for number plans: it configures the shared DAO base with action keys, site
' association and sort order, and routes extra action keys to its own list, lookup and sync
' routines. Inserts and updates first normalize and check the directory number mask.
' Do_PerformSync reconciles rows from SwitchSync, sending each one back through ProcessRequest as
' an insert, delete or select-then-update, so those requests pass through the same validation. The
' sync helpers read the m_UserPrivs field, so Do_PerformSync must assign it before they run.
Option Explicit On
Option Strict On
Option Infer Off

Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table.NumberPlanMain
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class NumberPlan
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    ''' <summary>
    ''' Builds the base settings once per instance. The helper is created with
    ''' IncludeSiteAssociation, and only a primary sort on the plan name is set, with no secondary
    ''' sort field.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim o As New DAOBaseHelper("Number Plan", DAOBaseHelper.Options.IncludeSiteAssociation)

        o.PrimarySortField = Schema.NumberPlanMain.Fields.Number_Plan_Name.ToString
        o.SourceSchema = New Schema.NumberPlanMain

        o.Actions.SelectKey = "NumberPlan.SELECT"
        o.Actions.InsertBeginKey = "NumberPlan.INSERT.BEGIN"
        o.Actions.InsertKey = "NumberPlan.INSERT"
        o.Actions.DeleteKey = "NumberPlan.DELETE"
        o.Actions.UpdateKey = "NumberPlan.UPDATE"
        o.Actions.ListKey = "NumberPlan.LIST"


        ' These entries give the site association table and its select and update keys, which go
        ' with the IncludeSiteAssociation option chosen above.
        o.Actions.Site.AssociationSchema = New DTO.Table.NumberPlanSiteAssociation.SchemaName
        o.Actions.Site.SelectSiteAssociation = "NumberPlan.SelectSiteAssoc"
        o.Actions.Site.UpdateSiteAssociation = "NumberPlan.UpdateSiteAssoc"

        o.Displays.InsertUpdate = "NumberPlan.InsertUpdate"
        o.Displays.List = "NumberPlan.List"

        Return o
    End Function

    ''' <summary>
    ''' Custom keys not matched here fall through to the base handler. PerformSync is handed
    ''' m_UserPrivs, and Do_PerformSync assigns that value back to the same field.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "NumberPlan.LIST.BySwitch" : DoListBySwitch(p_modelState)
            Case "NumberPlan.UPDATE.PerformSync" : Do_PerformSync(p_modelState, m_UserPrivs)
            Case "NumberPlan.LIST.GetAreaCode" : Do_GetAreaCode(p_modelState)
            Case "NumberPlan.LIST.Basic"
                Do_ListBasic(p_modelState)
            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoSelect(p_modelState As ModelState)
        ' The entry is set on every single-record select, including the one DoOutOfSync issues
        ' during a sync, before the base select runs.
        p_modelState.HashTable("IgnoreProfileDataLimitByFilters") = True
        MyBase.DoSelect(p_modelState)
    End Sub

    Protected Overrides Sub DoUpdate(p_modelState As ModelState)
        ' Validation runs before the base update so a bad mask throws before anything is written,
        ' and the normalized mask in the row is what gets saved.
        ValidateNumberPlanMask(p_modelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    Protected Overrides Sub DoInsert(p_modelState As ModelState)
        ValidateNumberPlanMask(p_modelState)
        MyBase.DoInsert(p_modelState)
    End Sub

    ''' <summary>
    ''' Expects the model state's "DataSet" to hold at least one table with at least one row, and
    ''' only the first row is checked. The mask is upper-cased and every X becomes #, so "555-xx12"
    ''' is stored as "555-##12" and passes. "555 1234" fails on the space.
    ''' </summary>
    Private Sub ValidateNumberPlanMask(p_modelState As ModelState)
        Dim data As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim row As DataRow = data.Tables(0).Rows(0)
        Dim numberMask As String = UCase(row(Schema.NumberPlanMain.Fields.Directory_Number_Mask.ToString).ToString)
        If numberMask.Contains("X") Then numberMask = numberMask.Replace("X", "#")
        row(Schema.NumberPlanMain.Fields.Directory_Number_Mask.ToString) = numberMask 'Update the data with the updated string so it is validated in the next loop and stored into the db.
        ' Because of the UCase above, a lowercase x is accepted, but any other letter, a space or
        ' a dot throws.
        For Each c As Char In numberMask.ToCharArray
            Select Case c
                Case "0"c To "9"c
                Case "#"c
                Case "-"c
                Case "("c, ")"c
                Case Else : Throw New UniqueException("Invalid character in directory number mask.  Only the following characters allowed in the number mask:" & vbCrLf & "0-9, #, -, (, and )")
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Requires "GUID" in the model state. It reads one area code by parameterized GUID and stores
    ''' the scalar in "ReturnValue" as returned, with no null check or conversion, unlike
    ''' GetNumberPlanTypeByNumberPlanGUID, which throws on a missing value.
    ''' </summary>
    Private Sub Do_GetAreaCode(ByVal p_modelState As ModelState)
        If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
        Dim numberPlanGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)

        Dim helper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        Dim numberPlanSchema As New Schema.NumberPlanMain
        builder.AddRawSQLText("SELECT " & numberPlanSchema.Fn(Schema.NumberPlanMain.Fields.Area_Code) & " FROM " & numberPlanSchema.TableName & " WHERE ")
        builder.AddSQLExpression(numberPlanSchema.Fn(Schema.NumberPlanMain.Fields.GUID), "=", numberPlanGUID, DbType.Guid)
        Dim command As DbCommand = builder.BuildDbCommand(True)
        Dim retVal As Object = helper.DB.ExecuteScalar(command)
        p_modelState.HashTable("ReturnValue") = retVal
    End Sub

    ''' <summary>
    ''' Returns the basic DTO list through CommonQuery, sorted by the table-qualified plan name, in
    ''' "DTOList".
    ''' </summary>
    Private Sub Do_ListBasic(ByVal p_modelState As ModelState)
        Dim numberPlanSchema As New Schema.NumberPlanMain
        Dim ordinalName As String = numberPlanSchema.Fn(Schema.NumberPlanMain.Fields.Number_Plan_Name)
        Dim helper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        Dim sort As New List(Of SortItem)
        sort.Add(New SortItem(ordinalName))

        p_modelState.HashTable("DTOList") = CommonQuery(Of DTOBasic).List(sort)
    End Sub

    Private Sub DoListBySwitch(ByVal p_modelState As ModelState)
        ' A missing "GUID" entry casts to Guid.Empty, and an empty switch GUID adds no switch
        ' filter. The site filter is likewise added only when "Site_GUID" is present and
        ' non-empty, and both filters are ANDed.
        Dim switchGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        Dim SwitchGUIDFieldName As String = Schema.View.NumberPlanBySiteAndSwitch.AdditionalFields.SwitchGUID.ToString

        Dim SiteGUIDFieldName As String = Schema.View.NumberPlanBySiteAndSwitch.AdditionalFields.SiteGUID.ToString
        Dim searchGroup As New Search.Group(SearchOperator.[AND])

        If switchGUID <> Guid.Empty Then
            searchGroup.AddItemToSearch(New Utilities.Search.Item(SwitchGUIDFieldName, "=", switchGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
        End If

        If p_modelState.HashTable.Contains("Site_GUID") Then
            Dim sGUID As Guid = DirectCast(p_modelState.HashTable("Site_GUID"), Guid)
            If sGUID <> Guid.Empty Then
                searchGroup.AddItemToSearch(New Utilities.Search.Item(SiteGUIDFieldName, "=", sGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
            End If
        End If
        MyBase.DoList(p_modelState, searchGroup, Nothing)
    End Sub


    ''' <summary>
    ''' Requires "GUID" (the number plan) and "SwitchGUID". RecordsToSync defaults to All unless the
    ''' model state supplies an integer value for it.
    ''' </summary>
    Public Sub Do_PerformSync(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
        If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New NullReferenceException("SwitchGUID is a required field")

        Dim recordsToSync As DTO.Table.SwitchSyncProject.RecordsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.All
        If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then
            recordsToSync = CType(CInt(p_modelState.HashTable("SwitchDataSync.RecordsToSync")), DTO.Table.SwitchSyncProject.RecordsToSync)
        End If

        Dim numberPlanGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        ' Stored before the loop because DoNotInCAIRS, DoNotInSwitch and DoOutOfSync pass
        ' m_UserPrivs to ProcessRequest.
        m_UserPrivs = p_userPrivs
        Dim results As DataTable = SwitchSync.GetRecordsToSync(numberPlanGUID, "NumberPlanDataSync", "GUID", recordsToSync)

        Dim switchGuid As Guid = DirectCast(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim autoUpdate As Boolean

        If p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") Then
            autoUpdate = CBool(p_modelState.HashTable("SwitchDataSync.AutoUpdate"))
        Else
            autoUpdate = Nothing
        End If

        ' Each row is handled in its own Try, so one failure marks only that row as an error and
        ' the loop goes on. A row whose Record_State matches none of the three cases is still
        ' marked in sync.
        For i As Integer = 0 To results.Rows.Count - 1
            Try
                If CInt(results.Rows(i).Item("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch Then
                    DoNotInCAIRS(results.Rows(i), switchGuid)
                ElseIf CInt(results.Rows(i).Item("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS Then
                    DoNotInSwitch(results.Rows(i))
                ElseIf CInt(results.Rows(i).Item("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync Then
                    DoOutOfSync(results.Rows(i))
                End If
                SwitchSync.SetRecordToInSync(DirectCast(results.Rows(i).Item("GUID"), Guid), "NumberPlanDataSync")
            Catch e As Exception
                ' An existing status is kept and the exception appended: status "A" with message
                ' "timeout" becomes "A;EXCEPTION: timeout".
                Dim statusMsg As String
                If results.Rows(i).Item("Status") Is DBNull.Value Then
                    statusMsg = "EXCEPTION: " & e.Message
                Else
                    statusMsg = results.Rows(i).Item("Status").ToString & ";EXCEPTION: " & e.Message
                End If

                SwitchSync.SetRecordToError(DirectCast(results.Rows(i).Item("GUID"), Guid), "NumberPlanDataSync", statusMsg)
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Called for rows in the Not_In_Switch state. It builds an empty table from the schema and
    ''' copies each column by name from the sync record. The schema's GUID column is read from the
    ''' record's table-name-plus-"GUID" column, so for table name T it reads TGUID.
    ''' </summary>
    Private Sub DoNotInCAIRS(ByVal record As DataRow, ByVal switchGuid As Guid)

        Dim numberPlanSchema As New Schema.NumberPlanMain
        Dim numberPlanTable As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(numberPlanSchema, False, False)

        Dim newRow As DataRow = numberPlanTable.NewRow
        For i As Integer = 0 To numberPlanTable.Columns.Count - 1
            Dim colName As String = numberPlanTable.Columns(i).ColumnName
            If colName = "GUID" Then colName = numberPlanSchema.TableName & "GUID"
            newRow(i) = record(colName)
        Next
        numberPlanTable.Rows.Add(newRow)

        Dim numberPlanData As New DataSet
        numberPlanData.Tables.Add(numberPlanTable)

        ' Sending the insert through ProcessRequest applies the same mask validation as a normal
        ' insert.
        Dim requestState As New ModelState("NumberPlan.INSERT")
        requestState.HashTable.Add("DataSet", numberPlanData)

        ProcessRequest(requestState, m_UserPrivs)

        ' The GUID is read back from the same row after the insert request and then used to link
        ' the plan to the switch.
        Dim newNumberPlanGuid As Guid = DirectCast(numberPlanData.Tables(0).Rows(0).Item("GUID"), Guid)
        InsertSwitchAssociation(newNumberPlanGuid, switchGuid)

    End Sub

    ''' <summary>
    ''' Called for rows in the Not_In_CAIRS state, and deletes the plan whose GUID is in the
    ''' record's NumberPlanMainGUID_CAIRS column.
    ''' </summary>
    Private Sub DoNotInSwitch(ByVal record As DataRow)

        'Delete the number plan from the data table.
        Dim numberPlanGuid As Guid = DirectCast(record.Item("NumberPlanMainGUID_CAIRS"), Guid)

        Dim requestState As New ModelState("NumberPlan.DELETE")
        requestState.HashTable.Add("GUID", numberPlanGuid)
        ProcessRequest(requestState, m_UserPrivs)

    End Sub

    ''' <summary>
    ''' Loads the current plan with a SELECT request, overwrites every column of its first row with
    ''' the sync record's values using the same GUID column mapping as DoNotInCAIRS, then reuses the
    ''' same ModelState as an UPDATE so the loaded DataSet is sent back.
    ''' </summary>
    Private Sub DoOutOfSync(ByVal record As DataRow)

        Dim numberPlanSchema As New Schema.NumberPlanMain

        'Grab the number plan guid from the record data table.
        Dim numberPlanGuid As Guid = DirectCast(record.Item(numberPlanSchema.TableName & "GUID"), Guid)

        'Select the record being updated out of CAIRS and into a data table.
        Dim requestState As New ModelState("NumberPlan.SELECT")
        requestState.HashTable.Add("GUID", numberPlanGuid)
        ProcessRequest(requestState, m_UserPrivs)
        ' Assumes the select leaves a "DataSet" containing a table named NumberPlanMain with at
        ' least one row.
        Dim numberPlanTable As DataTable = CType(requestState.HashTable("DataSet"), DataSet).Tables("NumberPlanMain")

        For i As Integer = 0 To numberPlanTable.Columns.Count - 1

            Dim colName As String = numberPlanTable.Columns(i).ColumnName
            If colName = "GUID" Then colName = numberPlanSchema.TableName & "GUID"
            numberPlanTable.Rows(0).Item(i) = record(colName)

        Next

        'Update in CAIRS.
        requestState.ActionKey = "NumberPlan.UPDATE"
        ProcessRequest(requestState, m_UserPrivs)

    End Sub

    ''' <summary>
    ''' The INSERT has no column list, so the two values are placed by position, plan GUID then
    ''' switch GUID, and must match the table's column order. The affected-row count is not checked.
    ''' </summary>
    Private Sub InsertSwitchAssociation(ByVal numberPlanGuid As Guid, ByVal switchGuid As Guid)
        Dim dh As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(dh)
        builder.AddRawSQLText("INSERT INTO NumberPlanSwitchAssociation VALUES (")
        builder.AddSQLParameter(Schema.NumberPlanSwitchAssociation.Fields.NumberPlanGUID.ToString, numberPlanGuid, DbType.Guid)
        builder.AddCommaToSQLText()
        builder.AddSQLParameter(Schema.NumberPlanSwitchAssociation.Fields.SwitchGUID.ToString, switchGuid, DbType.Guid)
        builder.AddRawSQLText(")")
        Dim intRtn As Integer = dh.DB.ExecuteNonQuery(builder.BuildDbCommand(True))
    End Sub


    ''' <summary>
    ''' Delete database errors get exactly the base handling.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As System.Guid)
        MyBase.DoDelete_ManageDbException(ex, daoHelper, deleteRecordGuid)
    End Sub

    ''' <summary>
    ''' The optional connection and transaction go into the helper so the lookup can run inside a
    ''' caller's transaction. A missing row or a null type throws IndexOutOfRangeException.
    ''' Otherwise the value is converted with CByte, which throws if it is outside 0 to 255.
    ''' </summary>
    Friend Function GetNumberPlanTypeByNumberPlanGUID(ByVal numberPlanGUID As Guid, Optional ByVal connection As DbConnection = Nothing, Optional ByVal transaction As DbTransaction = Nothing) As Byte
        Dim helper As New DAOHelper(Nothing, transaction, connection)

        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        Dim numberPlanSchema As New Schema.NumberPlanMain
        builder.AddRawSQLText("SELECT " & numberPlanSchema.Fn(Schema.NumberPlanMain.Fields.Number_Plan_Type) & " FROM " & numberPlanSchema.TableName & " WHERE ")
        builder.AddSQLExpression(numberPlanSchema.Fn(Schema.NumberPlanMain.Fields.GUID), "=", numberPlanGUID, DbType.Guid)
        Dim command As DbCommand = builder.BuildDbCommand(True)
        Dim retVal As Object = helper.DB.ExecuteScalar(command)
        If retVal Is Nothing OrElse retVal Is DBNull.Value Then Throw New IndexOutOfRangeException("Unable to locate the NumberPlanType for the selected number plan.")
        Return CByte(retVal)
    End Function
End Class
