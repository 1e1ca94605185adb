' Coordinates one multiline hunt group entry that spans three stores: a set-management record, a
' switch hunt group and a hunt group member. Insert, update and delete each open one connection
' and transaction. They pass both to the SetManagement, HuntGroup and HuntGroupMember DAOs under
' the "DBConnection" and "DBTransaction" model-state keys, commit, and then run call-pickup name
' management outside the transaction. The hunt group row itself is written or deleted only when
' the member is the group's pilot, that is, when its Member value equals the group's Pilot_Member.
' Begin and select build one DataSet from what the child DAOs return. Custom action keys route to
' helpers for the next member position, the dependent-member check, the hunt type lookup and the
' work-order select.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports System.Data.Common
Imports Unique.Utilities.Search

Public Class MultilineHuntGroupManagment
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Builds the configuration, which lists rows by Number and then by Position against the view
    ''' schema. It is called by the constructor and again by Do_WorkOrderRecord, and returns a new
    ''' helper on each call.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim daoSettings As New DAOBaseHelper(New Actions.MultilineHuntGroupManagment, "MultilineHuntGroupManagment")
        daoSettings.PrimarySortField = View.MultilineHuntGroupManagment.Fields.Number.ToString()
        daoSettings.SecondarySortField = View.MultilineHuntGroupManagment.Fields.Position.ToString()
        daoSettings.SourceSchema = New Unique.CAIRS.Common.Schema.View.MultilineHuntGroupManagment()
        daoSettings.Displays.InsertUpdate = "MultilineHuntGroupManagment.InsertUpdate"
        daoSettings.Displays.List = "MultilineHuntGroupManagment.List"
        Return daoSettings
    End Function

    ''' <summary>
    ''' Provides custom action key management when a request manager isn't sufficient.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        ' Keys are matched exactly as written, mixed casing included. Each handled key returns
        ' early so the base handler does not also run on it; any other key falls through to
        ' MyBase.
        Dim action As String = p_modelState.ActionKey

        Select Case action
            Case "MultilineHuntGroupManagment.LIST.GETNEXTPOSITION"
                Do_GetNextPositionInGroup(p_modelState)
                Return
            Case "MultilineHuntGroupManagment.LIST.CheckForDependentMembers"
                Do_CheckForDependencies(p_modelState)
                Return
            Case "MultilineHuntGroupManagment.LIST.GETHUNTTYPE"
                Do_GetHuntType(p_modelState)
                Return
            Case "MultilineHuntGroupManagment.SELECT.WorkOrder"
                Do_SelectWorkOrder(p_modelState)
                Return
            Case Else
        End Select

        MyBase.ManageCustomActionKey(p_modelState)
    End Sub

    ''' <summary>
    ''' Manage hunt group deletions.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal modState As ModelState)

        ' The DataSet must hold SwitchHuntGroupMember and SwitchHuntGroup tables with at least one
        ' row each. Values are read from the Original row version, because reading the Current
        ' version of a row already marked Deleted throws.
        Dim ds As DataSet = CType(modState.HashTable("DataSet"), DataSet)

        Dim helper As New DAOHelper
        Dim db As Data.Common.DbConnection = helper.DB.CreateConnection()

        ' Starts as Nothing so Catch and Finally can tell whether a transaction was begun; it is
        ' reset to Nothing after Commit so a later failure does not try to roll back committed
        ' work.
        Dim tran As DbTransaction = Nothing

        Try
            db.Open()
            tran = db.BeginTransaction

            Dim position As Integer = CType(ds.Tables("SwitchHuntGroupMember").Rows(0)(Schema.SwitchHuntGroupMember.Fields.Position.ToString, DataRowVersion.Original), Integer)
            Dim huntGroupGuid As Guid = GuidHelper.ObjectToGuid(ds.Tables("SwitchHuntGroup").Rows(0)(Schema.SwitchHuntGroup.Fields.GUID.ToString, DataRowVersion.Original))
            Dim currentMemberGuid = GuidHelper.ObjectToGuid(ds.Tables("SwitchHuntGroupMember").Rows(0)(Schema.SwitchHuntGroupMember.Fields.Member.ToString, DataRowVersion.Original))
            Dim primaryID = GuidHelper.ObjectToGuid(ds.Tables("SwitchHuntGroup").Rows(0)(Schema.SwitchHuntGroup.Fields.Pilot_Member.ToString, DataRowVersion.Original))

            Dim isPrimaryMember As Boolean = False

            ' A member is the pilot when its Member GUID equals the group's Pilot_Member GUID.
            If (currentMemberGuid = primaryID) Then
                isPrimaryMember = True
            End If

            ' This is the group the member row points to. With the position above, it limits the
            ' dependent-member search to this group. For example, a pilot at position 0 with
            ' another member at position 1 makes DependentMembers return True, and the delete is
            ' refused.
            Dim huntMemberGUID As Guid = CType(ds.Tables("SwitchHuntGroupMember").Rows(0)(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString, DataRowVersion.Original), Guid)
            If isPrimaryMember Then
                'If the current member is the primary member, don't let the delete
                'occur unless there are no other members.
                If DependentMembers(modState, position, huntMemberGUID) Then
                    Throw New InvalidOperationException("Cannot delete the pilot member of a hunt group until all other members have been removed.")
                End If
            End If

            'Members are deleted first and then the set members are deleted which cascades to the hunt group delete
            Dim huntGroupMemberDao As New DAO.HuntGroupMember
            Dim huntModstate As New Unique.Utilities.ModelState("HuntGroupMember.DELETE")
            ' This ds is needed because the subsequent deletes in this action will try to be deleting the hunt group from
            ' the set management record.  If the hunt group member record is in the dataset, they will get messed up and not be deleted
            ' properly.  So, this will make sure they stay seperate.
            Dim ds2 As New DataSet
            ds2.Tables.Add(ds.Tables("SwitchHuntGroupMember").Copy())
            ' The child DAO joins this transaction through the two keys added below, so its delete
            ' commits or rolls back with everything else.
            huntModstate.HashTable.Add("DataSet", ds2)
            huntModstate.HashTable.Add("DBTransaction", tran)
            huntModstate.HashTable.Add("DBConnection", db)
            huntGroupMemberDao.ProcessRequest(huntModstate, m_UserPrivs)
            ds2.Dispose()

            ' The hunt group row goes only when its pilot goes, and only after the member row,
            ' which the dependency check above leaves as the last one.
            If (isPrimaryMember) Then
                Dim huntGroupDao As New DAO.HuntGroup
                Dim hgModstate As New ModelState("HuntGroup.DELETE")
                hgModstate.HashTable.Add("GUID", huntGroupGuid)
                hgModstate.HashTable.Add("DBTransaction", tran)
                hgModstate.HashTable.Add("DBConnection", db)
                huntGroupDao.ProcessRequest(hgModstate, m_UserPrivs)
            End If

            Dim setMgmt As New SetManagement
            Dim setModState As New ModelState("SetManagement.DELETE")
            ' SetManagement gets the full original DataSet. WorkOrderGUID and GUID are forwarded
            ' only when the caller supplied them.
            setModState.HashTable.Add("DataSet", ds)
            setModState.HashTable.Add("PrimaryBilledName", modState.HashTable("PrimaryBilledName"))
            If (modState.HashTable.Contains("WorkOrderGUID")) Then setModState.HashTable.Add("WorkOrderGUID", modState.HashTable("WorkOrderGUID"))
            If (modState.HashTable.Contains("GUID")) Then setModState.HashTable.Add("GUID", modState.HashTable("GUID"))
            setModState.HashTable.Add("DBTransaction", tran)
            setModState.HashTable.Add("DBConnection", db)
            setMgmt.ProcessRequest(setModState, m_UserPrivs)

            ' Everything in the transaction is committed here. The call-pickup name work below
            ' runs on its own after that point and is not rolled back if it fails.
            tran.Commit()
            tran = Nothing


            ' These values are read back from the model state SetManagement used. The rename runs
            ' only when both GUIDs are non-empty; delete passes Guid.Empty as the port.
            Dim cpugGuid = GuidHelper.ObjectToGuid(setModState.HashTable("CallPickUpGroupGUID"))
            Dim switchGuid = GuidHelper.ObjectToGuid(setModState.HashTable("SwitchGUID"))
            If (cpugGuid <> Guid.Empty AndAlso switchGuid <> Guid.Empty) Then
                setMgmt.DoCPUNameManagement(switchGuid, cpugGuid, Guid.Empty)
            End If

        Catch ex As Exception
            ' Only a transaction not yet committed is rolled back, because tran is Nothing after
            ' Commit.
            If Not tran Is Nothing Then
                tran.Rollback()
            End If

            Throw ex

        Finally
            If Not tran Is Nothing Then
                tran.Dispose()
            End If

            ' The connection is closed and disposed on every path, success or failure.
            If Not db Is Nothing Then
                If db.State = ConnectionState.Open Then db.Close()
                db.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Assemble the DataSet and Tables
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal modState As ModelState)

        ' Builds an empty working DataSet in three steps: SetManagement defaults first, then
        ' HuntGroup defaults merged in, then the HuntGroupMember tables.
        Dim ds As DataSet

        'Call the SetManagement action first which will bring all of the
        'appropriate tables back with default values.
        Dim setMgmt As New SetManagement
        Dim setModState As New ModelState("SetManagement.INSERT.BEGIN")
        setMgmt.ProcessRequest(setModState, m_UserPrivs)
        ' Entries SetManagement put in its model state are copied to the caller's, but existing
        ' caller keys are never overwritten.
        For Each child As DictionaryEntry In setModState.HashTable
            If Not modState.HashTable.ContainsKey(child.Key) Then
                modState.HashTable.Add(child.Key, child.Value)
            End If
        Next
        ds = CType(setModState.HashTable("DataSet"), DataSet)

        'Get the appropriate default values for the switch hunt group.
        Dim huntGroupDao As New DAO.HuntGroup
        Dim hgModstate As New ModelState("HuntGroup.INSERT.BEGIN")
        huntGroupDao.ProcessRequest(hgModstate, m_UserPrivs)

        Dim ds2 As DataSet = CType(hgModstate.HashTable("DataSet"), DataSet)
        ' Merge copies the rows and adds missing tables into ds, so ds2 can be disposed right
        ' after.
        ds.Merge(ds2)
        ds2.Dispose()

        Dim huntGroupMemberDao As New DAO.HuntGroupMember
        Dim hgmModstate As New Unique.Utilities.ModelState("HuntGroupMember.INSERT.BEGIN")
        huntGroupMemberDao.ProcessRequest(hgmModstate, m_UserPrivs)

        Dim ds3 As DataSet = CType(hgmModstate.HashTable("DataSet"), DataSet)
        For Each table As DataTable In ds3.Tables
            ' A DataTable can belong to only one DataSet, so each table is copied before it is
            ' added. A table name already present in ds would make Tables.Add throw.
            ds.Tables.Add(table.Copy)
        Next
        ds3.Dispose()

        modState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' This action handles the updating of the HuntGroup table, HuntGroupMember table
    ''' and also manages the SetManagement record for the PBN for this record.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal modState As ModelState)
        ' Runs in a fixed order: SetManagement insert, then the hunt group (pilot only), then the
        ' member. All of it is in one transaction, and new rows are read from their Current
        ' values.
        Dim ds As DataSet = CType(modState.HashTable("DataSet"), DataSet)


        Dim helper As New DAOHelper
        Dim db As Data.Common.DbConnection = helper.DB.CreateConnection()

        Dim tran As DbTransaction = Nothing

        Try
            db.Open()
            tran = db.BeginTransaction

            Dim setMgmt As New SetManagement
            Dim setModState As New Unique.Utilities.ModelState("SetManagement.INSERT")
            setModState.HashTable.Add("DataSet", ds)
            ' An absent key reads as Nothing from the hashtable, and Nothing is added as the
            ' value.
            setModState.HashTable.Add("PrimaryBilledName", modState.HashTable("PrimaryBilledName"))

            setModState.HashTable.Add("BilledAssignment_GUID", modState.HashTable("BilledAssignment_GUID"))
            setModState.HashTable.Add("AssignmentGUID", modState.HashTable("AssignmentGUID"))
            If (modState.HashTable.Contains("WorkOrderGUID")) Then setModState.HashTable.Add("WorkOrderGUID", modState.HashTable("WorkOrderGUID"))
            setModState.HashTable.Add("DBTransaction", tran)
            setModState.HashTable.Add("DBConnection", db)
            setMgmt.ProcessRequest(setModState, m_UserPrivs)

            Dim position As Integer = CType(ds.Tables("SwitchHuntGroupMember").Rows(0)(Schema.SwitchHuntGroupMember.Fields.Position.ToString), Integer)
            Dim currentMemberGuid = GuidHelper.ObjectToGuid(ds.Tables("SwitchHuntGroupMember").Rows(0)(Schema.SwitchHuntGroupMember.Fields.Member.ToString))
            Dim primaryID = GuidHelper.ObjectToGuid(ds.Tables("SwitchHuntGroup").Rows(0)(Schema.SwitchHuntGroup.Fields.Pilot_Member.ToString))
            Dim isPrimaryMember As Boolean = False
            ' Inserting the pilot creates the hunt group row; any other member joins a group that
            ' already exists.
            If (currentMemberGuid = primaryID) Then isPrimaryMember = True


            If (isPrimaryMember) Then
                Dim huntGroupDao As New DAO.HuntGroup
                Dim hgModstate As New ModelState("HuntGroup.INSERT")
                ' Each child DAO gets its own DataSet holding only a copy of its table, so it does
                ' not act on the other tables in ds.
                Dim ds2 As New DataSet
                ds2.Tables.Add(ds.Tables("SwitchHuntGroup").Copy)
                hgModstate.HashTable.Add("DataSet", ds2)
                hgModstate.HashTable.Add("DBTransaction", tran)
                hgModstate.HashTable.Add("DBConnection", db)
                huntGroupDao.ProcessRequest(hgModstate, m_UserPrivs)

                ds2.Dispose()
            End If

            Dim huntGroupMemberDao As New DAO.HuntGroupMember
            Dim hgmModstate As New Unique.Utilities.ModelState("HuntGroupMember.INSERT")
            Dim ds3 As New DataSet
            ds3.Tables.Add(ds.Tables("SwitchHuntGroupMember").Copy)
            hgmModstate.HashTable.Add("DataSet", ds3)
            hgmModstate.HashTable.Add("DBTransaction", tran)
            hgmModstate.HashTable.Add("DBConnection", db)
            huntGroupMemberDao.ProcessRequest(hgmModstate, m_UserPrivs)
            ds3.Dispose()

            tran.Commit()
            tran = Nothing

            Dim cpugGuid = GuidHelper.ObjectToGuid(setModState.HashTable("CallPickUpGroupGUID"))
            Dim switchGuid = GuidHelper.ObjectToGuid(setModState.HashTable("SwitchGUID"))
            ' Unlike delete, insert passes the port GUID from SetManagement to the call-pickup
            ' rename.
            Dim statusPortGuid = GuidHelper.ObjectToGuid(setModState.HashTable("PortGUID"))
            If (cpugGuid <> Guid.Empty AndAlso switchGuid <> Guid.Empty) Then
                setMgmt.DoCPUNameManagement(switchGuid, cpugGuid, statusPortGuid)
            End If

            ' Removes the connection and transaction from the caller's state, since both are
            ' committed or about to close. As a result Do_WorkOrderRecord, called just below,
            ' always takes its branch without a connection.
            If modState.HashTable.Contains("DBConnection") Then
                modState.HashTable.Remove("DBConnection")
                modState.HashTable.Remove("DBTransaction")
            End If

            If modState.HashTable.Contains("WorkOrderGUID") Then
                Dim workOrderGuid As Guid = CType(modState.HashTable("WorkOrderGUID"), Guid)
                ' Work-order linking happens after commit and uses the SetMain row's SetMainGuid,
                ' so ds must contain a SetMain table with a row.
                Dim recordGuid As Guid = CType(ds.Tables("SetMain").Rows(0)(Unique.CAIRS.Common.Schema.SetMain.Fields.SetMainGuid.ToString()), Guid)
                Do_WorkOrderRecord(workOrderGuid, recordGuid, modState)
            End If

        Catch ex As Exception
            If Not tran Is Nothing Then
                tran.Rollback()
            End If

            Throw ex

        Finally
            If Not tran Is Nothing Then
                tran.Dispose()
            End If

            If Not db Is Nothing Then
                If db.State = ConnectionState.Open Then db.Close()
                db.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns a list of hunt groups associated to the specific set.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        ' When a set GUID is supplied, the list is limited to records whose GUID (the set's)
        ' matches it. The setting stays on m_settings for later calls.
        If p_modelState.HashTable.Contains("GUID") Then
            m_settings.ParentGuidFieldName = Unique.CAIRS.Common.Schema.View.MultilineHuntGroupManagment.Fields.GUID.ToString
        End If
        MyBase.DoList(p_modelState)

    End Sub

    ''' <summary>
    ''' Populate the necessary related tables.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal modState As ModelState)

        ' "GUID" here is the set-main GUID, not a hunt group GUID.
        Dim setMainGuid As Guid = CType(modState.HashTable("GUID"), Guid)

        'Get the setmanagement record.
        Dim setMgmt As New SetManagement
        Dim setModState As New ModelState("SetManagement.SELECT")
        setModState.HashTable.Add("GUID", setMainGuid)
        setMgmt.ProcessRequest(setModState, m_UserPrivs)
        For Each child As DictionaryEntry In setModState.HashTable
            If Not modState.HashTable.ContainsKey(child.Key) Then
                modState.HashTable.Add(child.Key, child.Value)
            End If
        Next
        Dim ds As DataSet = CType(setModState.HashTable("DataSet"), DataSet)

        'Get the most recent version of the hunt group member record.
        Dim huntGroupMemberDao As New DAO.HuntGroupMember
        ' This fills the member table into the same ds. At least one member row must come back,
        ' because its DirectoryHuntGroupGUID is read next to find the group.
        Dim hgmModstate As New ModelState("HuntGroupMember.SELECT.ByNumber")
        hgmModstate.HashTable.Add("DataSet", ds)
        huntGroupMemberDao.ProcessRequest(hgmModstate, m_UserPrivs)

        'Get the most recent version of the hunt group.
        Dim huntGroupDao As New DAO.HuntGroup
        Dim huntGrpModState As New ModelState("HuntGroup.SELECT")
        Dim huntGroupGuid As Guid = CType(ds.Tables("SwitchHuntGroupMember").Rows(0)(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString), Guid)
        huntGrpModState.HashTable.Add("GUID", huntGroupGuid)
        huntGroupDao.ProcessRequest(huntGrpModState, m_UserPrivs)
        Dim ds2 As DataSet = CType(huntGrpModState.HashTable("DataSet"), DataSet)
        ' The hunt group tables are merged into the set-management DataSet, which then replaces
        ' the caller's "DataSet" entry.
        ds.Merge(ds2)

        modState.HashTable("DataSet") = ds

    End Sub

    ''' <summary>
    ''' Manage the record modifications.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal modState As ModelState)

        ' Follows the same pattern as insert: SetManagement first, then the group (pilot only),
        ' then the member, all in one transaction.
        Dim ds As DataSet = CType(modState.HashTable("DataSet"), DataSet)


        Dim helper As New DAOHelper
        Dim db As Data.Common.DbConnection = helper.DB.CreateConnection()

        Dim tran As DbTransaction = Nothing
        Try
            db.Open()
            tran = db.BeginTransaction


            Dim setMgmt As New SetManagement
            Dim setModState As New Unique.Utilities.ModelState("SetManagement.UPDATE")
            setModState.HashTable.Add("DataSet", ds)
            setModState.HashTable.Add("PrimaryBilledName", modState.HashTable("PrimaryBilledName"))

            If (modState.HashTable.Contains("WorkOrderGUID")) Then setModState.HashTable.Add("WorkOrderGUID", modState.HashTable("WorkOrderGUID"))
            setModState.HashTable.Add("DBTransaction", tran)
            setModState.HashTable.Add("DBConnection", db)
            setMgmt.ProcessRequest(setModState, m_UserPrivs)


            ' When the member table has no rows, the group step is skipped, but the member DAO
            ' below still receives the empty copied table.
            If ds.Tables("SwitchHuntGroupMember").Rows.Count > 0 Then
                Dim memberHuntGroupGuid = GuidHelper.ObjectToGuid(ds.Tables("SwitchHuntGroupMember").Rows(0)(Schema.SwitchHuntGroupMember.Fields.Member.ToString))
                Dim originalHuntGroupGuid = GuidHelper.ObjectToGuid(ds.Tables("SwitchHuntGroup").Rows(0)(Schema.SwitchHuntGroup.Fields.Pilot_Member.ToString))

                Dim rootHGUpdate As Boolean = False
                If (memberHuntGroupGuid = originalHuntGroupGuid) Then
                    rootHGUpdate = True
                End If

                If (rootHGUpdate) Then
                    Dim huntGroupDao As New DAO.HuntGroup
                    Dim hgModstate As New ModelState("HuntGroup.UPDATE")
                    Dim ds2 As New DataSet
                    ds2.Tables.Add(ds.Tables("SwitchHuntGroup").Copy)
                    hgModstate.HashTable.Add("DataSet", ds2)
                    hgModstate.HashTable.Add("DBTransaction", tran)
                    hgModstate.HashTable.Add("DBConnection", db)
                    huntGroupDao.ProcessRequest(hgModstate, m_UserPrivs)

                    ds2.Dispose()
                End If
            End If

            Dim huntGroupMemberDao As New DAO.HuntGroupMember
            Dim hgmModstate As New ModelState("HuntGroupMember.UPDATE")
            Dim ds3 As New DataSet
            ds3.Tables.Add(ds.Tables("SwitchHuntGroupMember").Copy)
            hgmModstate.HashTable.Add("DataSet", ds3)
            hgmModstate.HashTable.Add("DBTransaction", tran)
            hgmModstate.HashTable.Add("DBConnection", db)
            huntGroupMemberDao.ProcessRequest(hgmModstate, m_UserPrivs)
            ds3.Dispose()

            ' Unlike insert and delete, tran is not cleared after Commit. The Catch therefore
            ' calls Rollback only while tran.Connection is still set; providers such as SqlClient
            ' clear that property once the transaction completes.
            tran.Commit()

            Dim cpugGuid1 = GuidHelper.ObjectToGuid(setModState.HashTable("CallPickUpGroupGUID"))
            ' Two pickup-group GUIDs can come back from SetManagement. The first is renamed with
            ' an empty port and the second with the port GUID.
            Dim cpugGuid2 = GuidHelper.ObjectToGuid(setModState.HashTable("CallPickUpGroupGUID2"))
            Dim switchGuid = GuidHelper.ObjectToGuid(setModState.HashTable("SwitchGUID"))
            Dim statusPortGuid = GuidHelper.ObjectToGuid(setModState.HashTable("PortGUID"))

            If (cpugGuid1 <> Guid.Empty AndAlso switchGuid <> Guid.Empty) Then
                setMgmt.DoCPUNameManagement(switchGuid, cpugGuid1, Guid.Empty)
            End If

            If (cpugGuid2 <> Guid.Empty AndAlso switchGuid <> Guid.Empty) Then
                setMgmt.DoCPUNameManagement(switchGuid, cpugGuid2, statusPortGuid)
            End If

        Catch ex As Exception
            If Not tran Is Nothing Then
                If Not tran.Connection Is Nothing Then
                    tran.Rollback()
                End If
            End If

            Throw ex

        Finally
            If Not tran Is Nothing Then
                tran.Dispose()
            End If

            If Not db Is Nothing Then
                If db.State = ConnectionState.Open Then db.Close()
                db.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Get the next position in the group for the new member.
    ''' </summary>
    Private Sub Do_GetNextPositionInGroup(ByVal p_modelState As ModelState)

        ' The query returns the highest Position in the group, with the group GUID passed as a
        ' parameter.
        Dim helper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)

        builder.AddRawSQLText("SELECT MAX(" & Schema.SwitchHuntGroupMember.Fields.Position.ToString & ") FROM SwitchHuntGroupMember")
        builder.AddRawSQLText(" WHERE " & Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString & " = ")
        builder.AddSQLParameter(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString, p_modelState.HashTable("SwitchHuntGroupGUID"), DbType.Guid)

        Dim cmd As DbCommand = builder.BuildDbCommand(True)

        Using dbConn As DbConnection = helper.DB.CreateConnection()
            cmd.Connection = dbConn
            dbConn.Open()

            Dim result = cmd.ExecuteScalar()
            Dim maxPosition As Integer
            ' MAX over no rows gives NULL, so a group with no members starts at 0. Otherwise
            ' positions 0, 1 and 2 give a maximum of 2 and a next position of 3.
            If (result Is DBNull.Value) Then
                maxPosition = 0
            Else
                maxPosition = CInt(result) + 1
            End If

            ' Add, not the indexer, is used here, so a model state that already holds this key
            ' throws.
            p_modelState.HashTable.Add("SwitchHuntMemberNextPosition", maxPosition)

        End Using

    End Sub


    ''' <summary>
    ''' Check for the existence of members that are in a higher position.
    ''' </summary>
    Private Sub Do_CheckForDependencies(ByVal p_modelState As ModelState)
        ' Expects "Position" as an Integer and "GUID" as the hunt group GUID; the Boolean answer
        ' is returned under "ReturnValue".
        Dim position As Integer = CType(p_modelState.HashTable("Position"), Integer)
        Dim huntGroupGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        p_modelState.HashTable.Add("ReturnValue", DependentMembers(p_modelState, position, huntGroupGuid))
    End Sub


    ''' <summary>
    ''' Returns True when any member of the group sits at a higher position. For example, position 1
    ''' with members at 0, 1 and 2 finds the member at 2. Before the search it changes this
    ''' instance's display and clears both sort fields, and those settings stay changed for later
    ''' calls on the same object. Only the first result table is checked.
    ''' </summary>
    Private Function DependentMembers(ByVal modState As ModelState, ByVal position As Integer, ByVal huntGroupGuid As Guid) As Boolean
        Dim ds As DataSet = Nothing

        Try
            m_settings.Displays.List = "HuntGroupMember.InsertUpdate"
            m_settings.PrimarySortField = String.Empty
            m_settings.SecondarySortField = String.Empty

            Dim rootGroup As New Unique.Utilities.Search.Group(SearchOperator.And)
            rootGroup.Items.Add(New Unique.Utilities.Search.Item(Schema.SwitchHuntGroupMember.Fields.Position.ToString, ">", position, DbType.Int32))
            rootGroup.Items.Add(New Unique.Utilities.Search.Item(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString, "=", huntGroupGuid, DbType.Guid))
            ds = MyBase.DoList_WithSearch(modState, rootGroup)
            If Not ds Is Nothing Then
                If ds.Tables(0).Rows.Count > 0 Then Return True
            End If

            Return False
        Finally
            ' The search result is disposed on both the True and the False return path.
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
        End Try
    End Function

    Private Sub Do_SelectWorkOrder(ByVal p_modelstate As ModelState)
        ' Runs the plain base select, which the work-order key set in BuildFreshModelState leads
        ' to.
        MyBase.DoSelect(p_modelstate)
    End Sub


    ''' <summary>
    ''' Get the type of hunt group for this member.
    ''' </summary>
    Private Sub Do_GetHuntType(ByVal p_modelState As ModelState)
        ' Requires the hunt group GUID under "GUID"; it reads only that group's Hunt_Group_Type
        ' column.
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        End If

        Dim huntGroupGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim helper As New DAOHelper
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        Dim hg As New Unique.CAIRS.Common.Schema.SwitchHuntGroup

        b.AddRawSQLText("SELECT " & hg.Fn(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.Hunt_Group_Type, False) & " FROM " & hg.TableName & " WHERE ")
        b.AddSQLExpression(hg.Fn(Schema.SwitchHuntGroup.Fields.GUID, False), "=", huntGroupGuid, DbType.Guid)

        Dim huntType = helper.DB.ExecuteScalar(b.BuildDbCommand(True))
        ' Set through the indexer, so an earlier value is replaced.
        p_modelState.HashTable("SwitchHuntType") = huntType

    End Sub


    ''' <summary>
    ''' Links the saved record to a work order and logs it. It reuses the caller's connection and
    ''' transaction when the model state still holds them and otherwise uses the overload without
    ''' them.
    ''' </summary>
    Public Sub Do_WorkOrderRecord(workOrderGuid As Guid, recGuid As Guid, modState As ModelState)
        Dim action = modState.ActionKey
        Dim freshModState As ModelState

        If modState.HashTable.Contains("DBConnection") Then
            freshModState = MyBase.GetFreshModelState(recGuid, workOrderGuid, CType(modState.HashTable("DBConnection"), DbConnection), CType(modState.HashTable("DBTransaction"), DbTransaction))
        Else
            freshModState = MyBase.GetFreshModelState(recGuid, workOrderGuid)
        End If
        ' The new state keeps the caller's action key, so the related record is created under the
        ' original action.
        freshModState.ActionKey = action

        MyBase.CreateWorkOrderRelatedRecord(workOrderGuid, recGuid, freshModState)
        freshModState = Nothing

        Dim pbn As String = CStr(modState.HashTable("PrimaryBilledName".ToString()))

        ' Settings() builds a new helper here, so the component name comes from that helper rather
        ' than from m_settings.
        If Settings().ComponentName <> String.Empty Then
            DoWorkOrderLogbyName(action.ToString(), modState, workOrderGuid, Settings().ComponentName.ToString(), pbn)
        End If

    End Sub

    ''' <summary>
    ''' Provides a reference to the primary keys for the search to occur.
    ''' </summary>
    Protected Overrides Function BuildFreshModelState(recGUID As Guid, workOrderGUID As Guid, Optional p_conn As DbConnection = Nothing, Optional p_trans As DbTransaction = Nothing, Optional isDiagnosticMode As Boolean = False) As ModelState
        ' Points the fresh state at the custom key that ManageCustomActionKey sends to
        ' Do_SelectWorkOrder, so it runs the base select and not the overridden DoSelect.
        Dim findPrimaryKeysModelState As ModelState = MyBase.BuildFreshModelState(recGUID, workOrderGUID, p_conn, p_trans, isDiagnosticMode)
        findPrimaryKeysModelState.ActionKey = "MultilineHuntGroupManagment.SELECT.WorkOrder"
        Return findPrimaryKeysModelState
    End Function

End Class
