' Data access for switch speed dial groups and their members, including the step that applies
' switch synchronisation results to stored data. Do_PerformSync loads a project's sync records
' and, for each one, inserts, deletes or updates the member. After an insert or update, it copies
' the record's values onto the parent group and writes the group back through a data adapter.
' Inserts, selects and updates go through ProcessRequest using the privileges held in m_UserPrivs,
' so Do_PerformSync sets that field before handling any record, and each sync record ends up
' marked either in sync or in error.
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO

Imports Unique.CAIRS.DAO.SwitchSync
Imports Unique.Utilities

Public Class SwitchSpeedDialGroupView
Inherits DAOBase
''' <summary>
''' Shared across instances and replaced on every construction by Settings.
''' </summary>
Private Shared m_actionClass As Common.Actions.SwitchSpeedDialGroupView

Public Sub New()
MyBase.New(Settings())
End Sub

Private Overloads Shared Function Settings() As DAOBaseHelper
m_actionClass = New Common.Actions.SwitchSpeedDialGroupView()
Dim dh As New DAOBaseHelper(m_actionClass, "UserDescription")

dh.SourceSchema = New Common.Schema.View.SwitchSpeedDialGroupView
dh.Displays.InsertUpdate = "SwitchSpeedDialGroupView.InsertUpdate"
dh.Displays.ListClass = m_actionClass.DisplayList

Return dh
End Function

    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Dim key As String = p_modelState.ActionKey
        Select Case key
            Case "SwitchSpeedDialGroupView.UPDATE.PERFORMSYNC"
                ' The sync helpers below build ModelStates with these same select and update key
                ' prefixes.
                Do_PerformSync(p_modelState, m_UserPrivs)
                Return
            Case "SwitchSpeedDialGroupView.SELECT.SWITCHSPEEDDIALGROUPMEMBER"
                Do_SelectSwitchSpeedDialGroupMember(p_modelState, m_UserPrivs)
                Return
            Case "SwitchSpeedDialGroupView.SELECT.SWITCHSPEEDDIALGROUP"
                Do_SelectSwitchSpeedDialGroup(p_modelState, m_UserPrivs)
                Return
        End Select
        MyBase.ManageCustomActionKey(p_modelState)
    End Sub

    Public Sub Do_SelectSwitchSpeedDialGroupMember(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        Dim dbh As New DisplayBuilderHelper
        Try
            ' Builds the SwitchSpeedDialGroupMember.List display for the GUID in the hashtable,
            ' filtered by the privileges in m_UserPrivs. Any failure, including a missing or
            ' malformed GUID, is stored in p_modelState.Exception instead of being thrown, and no
            ' DataSet is set in that case.
            Dim dsResult As DataSet = dbh.BuildDisplayDataByUserPrivileges("SwitchSpeedDialGroupMember.List", m_UserPrivs, New Guid(p_modelState.HashTable("GUID").ToString), "GUID")
            p_modelState.HashTable.Item("DataSet") = dsResult
        Catch ex As Exception
            p_modelState.Exception = ex
        End Try
    End Sub

    Public Sub Do_SelectSwitchSpeedDialGroup(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        Dim dbh As New DisplayBuilderHelper
        Try
            ' Works like the member select, but for the group list display.
            Dim dsResult As DataSet = dbh.BuildDisplayDataByUserPrivileges("SwitchSpeedDialGroup.List", m_UserPrivs, New Guid(p_modelState.HashTable("GUID").ToString), "GUID")
            p_modelState.HashTable.Item("DataSet") = dsResult
        Catch ex As Exception
            p_modelState.Exception = ex
        End Try
    End Sub

    Public Function UpdateSwitchSpeedDialGroup(ByVal dtSwitchSpeedDialGroup As DataTable) As Boolean

        Dim returnVal As Integer
        Dim do_Helper As New DAOHelper
        Dim conn As System.Data.Common.DbConnection = do_Helper.DB.CreateConnection
        Dim command As System.Data.Common.DbCommand = GetSwitchSpeedDialGroup_BlankCommand(do_Helper)
        ' The adapter's select command is the GUID-filtered command over the group table, on a new
        ' connection. Update returns the count of pending changes written, so True means at least
        ' one row and False means none.
        Dim myAdapter As System.Data.Common.DbDataAdapter = do_Helper.GetAdapterWithCommandBuilder
        myAdapter.SelectCommand = command
        myAdapter.SelectCommand.Connection = conn
        returnVal = myAdapter.Update(dtSwitchSpeedDialGroup)
        If returnVal > 0 Then
            Return True
        ElseIf returnVal = 0 Then
            Return False
        Else
            Throw New UniqueException("Update failed to table: " & dtSwitchSpeedDialGroup.TableName & ". Do not update any similar records, Contact Northwind!")
        End If
    End Function

    Private Function GetSwitchSpeedDialGroup_BlankCommand(ByVal doHelper As DAOHelper) As System.Data.Common.DbCommand
        Dim _schema As New Common.Schema.SwitchSpeedDialGroup
        Dim cmd As New DAOHelper.DAOCommandBuilder(doHelper)

        cmd.AddRawSQLText("SELECT * From " & _schema.TableName)
        cmd.AddRawSQLText(" WHERE ")

        cmd.AddSQLExpression(_schema.Fn(Common.Schema.SwitchSpeedDialGroup.Fields.GUID), "=", Guid.Empty, DbType.Guid)
        Return cmd.BuildDbCommand()
    End Function

    Public Sub Do_PerformSync(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        ' GUID is the sync project key and SwitchGUID must also be present. RecordsToSync, when
        ' supplied, is passed on to GetRecordsToSync, and a missing AutoUpdate key means False.
        If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
        If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New NullReferenceException("SwitchGUID is a required field")

        Dim dataSync_RecordsToSync As DTO.Table.SwitchSyncProject.RecordsToSync = Nothing

        If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then dataSync_RecordsToSync = CType(p_modelState.HashTable("SwitchDataSync.RecordsToSync"), DTO.Table.SwitchSyncProject.RecordsToSync)

        Dim projectGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)

        ' Must be set before the loop, because the requests made by the helpers all read
        ' m_UserPrivs.
        m_UserPrivs = p_userPrivs

        Dim dt As DataTable = GetRecordsToSync(projectGUID, "SwitchSpeedDialGroupDataSync", "GUID", dataSync_RecordsToSync)
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)

        Dim doAutoUpdate As Boolean
        If Not p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") Then
            doAutoUpdate = False
        Else
            doAutoUpdate = CType(p_modelState.HashTable("SwitchDataSync.AutoUpdate"), Boolean)
        End If

        ' Each record is handled in its own Try, so one failure marks only that record as an error
        ' and the loop goes on. A record whose state matches no branch is still marked in sync.
        For i As Integer = 0 To dt.Rows.Count - 1

            Try
                If CType(dt.Rows(i).Item("Record_State"), DTO.Table.SwitchSyncProject.SwitchSyncRecordState) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS Then
                    DoNotInCAIRS(dt.Rows(i))
                ElseIf CType(dt.Rows(i).Item("Record_State"), DTO.Table.SwitchSyncProject.SwitchSyncRecordState) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch Then
                    DoNotInSwitch(dt.Rows(i))
                ElseIf CType(dt.Rows(i).Item("Record_State"), DTO.Table.SwitchSyncProject.SwitchSyncRecordState) = 1 Then
                    DoOutOfSync(dt.Rows(i))
                End If

                Dim recordGUID As Guid = CType(dt.Rows(i).Item("GUID"), Guid)
                SetRecordToInSync(recordGUID, "SwitchSpeedDialGroupDataSync")

            Catch ex As Exception
                ' Keeps any existing status and appends the exception text. Example: status
                ' "Pending" with message "Timeout" gives "Pending;EXCEPTION: Timeout", while a
                ' null status gives "EXCEPTION: Timeout".
                Dim status As String
                If dt.Rows(i).Item("Status") Is DBNull.Value Then
                    status = "EXCEPTION: " & ex.Message
                Else
                    status = dt.Rows(i).Item("Status").ToString & ";EXCEPTION: " & ex.Message
                End If
                SetRecordToError(CType(dt.Rows(i).Item("GUID"), Guid), "SwitchSpeedDialGroupDataSync", status)
            End Try

        Next
    End Sub

    Private Sub DoNotInCAIRS(ByVal record As DataRow)
        Dim ssdgm As New Schema.SwitchSpeedDialGroupMember
        ' Builds an empty member table from the schema and fills one row from the sync record.
        ' Every schema column must exist in the record, or the lookup throws.
        Dim dt As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(ssdgm, False, False)
        Dim dr As DataRow = dt.NewRow
        For i As Integer = 0 To dt.Columns.Count - 1
            Dim colName As String = dt.Columns(i).ColumnName
            ' The sync record carries the member key under the table name followed by GUID; for
            ' example, a table named T stores it as TGUID.
            If colName = "GUID" Then colName = ssdgm.TableName & "GUID"
            dr(i) = record(colName)
        Next
        dt.Rows.Add(dr)
        Dim ds As New DataSet
        ds.Tables.Add(dt)
        Dim msIn As New ModelState("SwitchSpeedDialGroupView.INSERT")
        msIn.HashTable.Add("DataSet", ds)
        ProcessRequest(msIn, m_UserPrivs)

        ' After the insert, the parent group is refreshed from the same record.
        UpdateSwitchSpeedDialGroup(record)
    End Sub

    Private Sub DoNotInSwitch(ByVal record As DataRow)
        ' The member to remove is identified by the record's table-name-plus-GUID_CAIRS column. It
        ' is deleted with direct SQL rather than through ProcessRequest, and the group row is left
        ' unchanged.
        Dim participantGUID As Guid = CType(record(Schema.SwitchSpeedDialGroupMember.TblName & "GUID_CAIRS"), Guid)
        DeleteSwitchSpeedDialGroupMember_GUID(participantGUID)
    End Sub

    Private Sub DeleteSwitchSpeedDialGroupMember_GUID(ByVal switchSpeedDialGroupMemberGUID As Guid)
        Try
            Dim num_rows_affected As Integer
            Dim do_Helper As New DAOHelper
            Dim conn As System.Data.Common.DbConnection = do_Helper.DB.CreateConnection
            Dim command As System.Data.Common.DbCommand = DeleteSwitchSpeedDialGroupMember_GUIDCommand(do_Helper, switchSpeedDialGroupMemberGUID)
            ' The affected row count is not checked, so a GUID that matches nothing completes
            ' without error. Any failure is rethrown with the GUID in the message and the original
            ' exception as the inner exception.
            num_rows_affected = do_Helper.DB.ExecuteNonQuery(command)
        Catch ex As Exception
            Throw New Exception("Error in DeleteSwitchSpeedDialGroup_GUID, " & switchSpeedDialGroupMemberGUID.ToString, ex)
        End Try
    End Sub

    Private Function DeleteSwitchSpeedDialGroupMember_GUIDCommand(ByVal doHelper As DAOHelper, ByVal switchSpeedDialGroupMemberGUID As Guid) As System.Data.Common.DbCommand
        Dim cmd As New DAOHelper.DAOCommandBuilder(doHelper)
        Dim _schema As New Common.Schema.SwitchSpeedDialGroupMember
        cmd.AddRawSQLText("DELETE FROM " & _schema.TableName)
        cmd.AddRawSQLText(" WHERE ")

        cmd.AddSQLExpression(_schema.Fn(Common.Schema.SwitchSpeedDialGroupMember.Fields.GUID), "=", switchSpeedDialGroupMemberGUID, DbType.Guid)
        Return cmd.BuildDbCommand()
    End Function
    Private Sub DoOutOfSync(ByVal record As DataRow)

        Dim _schema As New Schema.SwitchSpeedDialGroupMember

        Dim switchSpeedDialGroupMemberGuid As Guid = CType(record(_schema.TableName & "GUID"), Guid)
        Dim msSel1 As New ModelState("SwitchSpeedDialGroupView.SELECT.SWITCHSPEEDDIALGROUPMEMBER")
        msSel1.HashTable.Add("GUID", switchSpeedDialGroupMemberGuid)

        ProcessRequest(msSel1, m_UserPrivs)
        ' Reads the member table from the DataSet that the select request left in msSel1's
        ' hashtable.
        Dim dtSwitchSpeedDialGroupMember As DataTable = CType(msSel1.HashTable("DataSet"), DataSet).Tables(Schema.SwitchSpeedDialGroupMember.TblName)

        For i As Integer = 0 To dtSwitchSpeedDialGroupMember.Columns.Count - 1
            Dim colName As String = dtSwitchSpeedDialGroupMember.Columns(i).ColumnName
            If colName = "GUID" Then colName = _schema.TableName & "GUID"
            ' Overwrites row 0, so the select must have returned the member; the GUID column is
            ' filled from the record's prefixed key.
            dtSwitchSpeedDialGroupMember.Rows(0).Item(i) = record(colName)
        Next

        ' Reusing msSel1 with the UPDATE key sends the edited DataSet back for saving.
        msSel1.ActionKey = "SwitchSpeedDialGroupView.UPDATE"
        ProcessRequest(msSel1, m_UserPrivs)
        UpdateSwitchSpeedDialGroup(record)
    End Sub

    Private Sub UpdateSwitchSpeedDialGroup(ByVal record As DataRow)

        Dim _schema As New Schema.SwitchSpeedDialGroupMember

        Dim switchSpeedDialGroupGuid As Guid = CType(record(_schema.Fn(Schema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID)), Guid)
        Dim msSel1 As New ModelState("SwitchSpeedDialGroupView.SELECT.SWITCHSPEEDDIALGROUP")
        msSel1.HashTable.Add("GUID", switchSpeedDialGroupGuid)

        ProcessRequest(msSel1, m_UserPrivs)
        Dim dtSwitchSpeedDialGroup As DataTable = CType(msSel1.HashTable("DataSet"), DataSet).Tables(Schema.SwitchSpeedDialGroup.TblName)

        For i As Integer = 0 To dtSwitchSpeedDialGroup.Columns.Count - 1
            Dim colName As String = dtSwitchSpeedDialGroup.Columns(i).ColumnName
            ' The group's GUID column maps to the record's SwitchSpeedDialGroupGUID, so the key
            ' written back matches the selected row. Columns the record lacks keep their selected
            ' values.
            If colName = "GUID" Then colName = _schema.Fn(Schema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID)

            If record.Table.Columns.Contains(colName) Then dtSwitchSpeedDialGroup.Rows(0).Item(i) = record(colName)
        Next

        ' Saved through the DataTable overload's adapter, not through an UPDATE ModelState.
        UpdateSwitchSpeedDialGroup(dtSwitchSpeedDialGroup)

    End Sub

    Friend Function GetSwitchSpeedDialGroupView_switchSpeedDialGroupGUID(ByVal switchSpeedDialGroupGUID As Guid) As DataTable
        Dim doHelper As New DAOHelper
        ' Uses a new DAOHelper; the other overload lets a caller supply its own.
        Return GetSwitchSpeedDialGroupView_switchSpeedDialGroupGUID(switchSpeedDialGroupGUID, doHelper)
    End Function

    Friend Function GetSwitchSpeedDialGroupView_switchSpeedDialGroupGUID(ByVal switchSpeedDialGroupGUID As Guid, ByVal doHelper As DAOHelper) As DataTable
        Dim cmd As New DAOHelper.DAOCommandBuilder(doHelper)

        cmd.AddRawSQLText("SELECT * FROM SwitchSpeedDialGroupView WHERE ")
        cmd.AddSQLExpression(Schema.SwitchSpeedDialGroupMember.Fields.SwitchSpeedDialGroupGUID.ToString, "=", switchSpeedDialGroupGUID, DbType.Guid)

        Dim dt As DataTable = Nothing
        ' dt starts as Nothing, so this relies on FillTable to assign the filled table before its
        ' name is set.
        DataTableLoader.FillTable(dt, doHelper, cmd.BuildDbCommand())
        dt.TableName = "SwitchSpeedDialGroupView"
        Return dt
    End Function

End Class
