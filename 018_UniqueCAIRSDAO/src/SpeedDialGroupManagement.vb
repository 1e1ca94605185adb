' Treats a speed dial group as one record spread over set management data, a SpeedDialGroup table
' and SpeedDialGroupMember tables. Select and insert-begin build a single DataSet by calling each
' child DAO's ProcessRequest and copying or merging its tables in. Insert, update and delete open
' one connection and transaction and hand both to each child DAO through its model state in a
' fixed order. They commit, and only after that record the work order when a WorkOrderGUID is
' given. The analog region finds the set type for a switch type in the speed dial group category
' and merges the matching SetDevice data into a record.
Imports Unique.CAIRS.Common

Public Class SpeedDialGroupManagement
    Inherits DAOBase

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim opt As New DAOBaseHelper(New Common.Actions.SpeedDialGroupManagement, "SpeedDialGroupManagement")
        ' Listings sort by speed dial name.
        opt.PrimarySortField = Schema.View.SpeedDialGroupManagement.Fields.Speed_Dial_Name.ToString
        opt.SourceSchema = New Schema.View.SpeedDialGroupManagement

        opt.Displays.InsertUpdate = "SpeedDialGroupManagement.InsertUpdate"
        ' The list and the insert/update screen both use the same display.
        opt.Displays.List = "SpeedDialGroupManagement.InsertUpdate"

        Return opt
    End Function

#Region "AddAnalogSpeedDial"
    ''' <summary>
    ''' Finds the set type GUID for the switch's type, selects SetDevice data with it and merges the
    ''' result into setRecord in place; it throws when no set type matches.
    ''' </summary>
    Private Sub AddAnalogEquipmentLine(setRecord As DataSet, switchGuid As Guid)
        Dim switchType As Integer = Switch.DoGetSwitchType(switchGuid)

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim equipmentGuid As Object

        ' Using disposes the command as soon as the scalar has been read.
        Using cmd As System.Data.Common.DbCommand = GetAnalogEquipLineGuidCmd(dao, switchType)
            equipmentGuid = dao.DB.ExecuteScalar(cmd)
        End Using

        ' ExecuteScalar returns Nothing when the query finds no row, meaning no set type of the
        ' speed dial group category is mapped to this switch type.
        If equipmentGuid Is Nothing Then Throw New InvalidProgramException("Could not find a valid Analog Equipment Line in this database to perform this action")

        'Add Set Device Information to the database
        Dim setDeviceDao As New SetDevice
        Dim setDeviceMS As New Unique.Utilities.ModelState("SetDevice.SELECT")
        ' The GUID passed to SetDevice is the set type GUID found above, sent along with the
        ' switch type.
        setDeviceMS.HashTable.Add("GUID", equipmentGuid)
        setDeviceMS.HashTable.Add("SwitchType", switchType)
        setDeviceDao.ProcessRequest(setDeviceMS, m_UserPrivs)

        'Add the setDevice Data Received to the existing dataset
        Dim ds As DataSet
        ds = CType(setDeviceMS.HashTable("DataSet"), DataSet)
        ' Merge adds SetDevice's tables and rows to the caller's DataSet rather than producing a
        ' new one.
        setRecord.Merge(ds)

    End Sub
    ''' <summary>
    ''' Builds SELECT SetTypeGUID FROM SetTypeBySwitchType joined to SetType on the set type GUID.
    ''' It keeps rows whose switch type matches and whose set category is SPEED_DIAL_GROUP.
    ''' ExecuteScalar in the caller keeps only the first column of the first row, so with several
    ''' matches only one is used.
    ''' </summary>
    Private Function GetAnalogEquipLineGuidCmd(dao As DAOHelper, switchType As Integer) As System.Data.Common.DbCommand
        Dim stbst As New Schema.SetTypeBySwitchType
        Dim st As New Schema.SetType

        Dim ctor As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dao)

        ctor.AddRawSQLText("SELECT " & stbst.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID, True) & " FROM SetTypeBySwitchType")
        ctor.AddRawSQLText(" INNER JOIN " & st.TableName & " ON " & stbst.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID, True) & " = " & st.Fn(Schema.SetType.Fields.GUID, True))
        ctor.AddRawSQLText(" WHERE ")

        ctor.AddSQLExpression(stbst.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType, False), "=", switchType, DbType.Int32) 'Switch Type
        ctor.AddRawSQLText(" AND ")
        ctor.AddSQLExpression(st.Fn(Schema.SetType.Fields.Set_Category, False), " = ", Schema.SetType.CategoryType.SPEED_DIAL_GROUP, DbType.Int32)

        Dim cmd As System.Data.Common.DbCommand = ctor.BuildDbCommand(True)
        Return cmd
    End Function

#End Region


    ''' <summary>
    ''' Deletes children before parents (members, then the group, then set management) on one
    ''' transaction. This follows the references seen in DoSelect, and a failure in any step rolls
    ''' back the earlier ones.
    ''' </summary>
    Protected Overrides Sub DoDelete(modState As Utilities.ModelState)
        Dim ds As DataSet = CType(modState.HashTable("DataSet"), DataSet)

        'Create a trans
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        ' The connection is created here but opened inside Try, so a failed Open still reaches the
        ' cleanup in Finally.
        Dim dbConn As System.Data.Common.DbConnection = dao.DB.CreateConnection
        Dim dbTrans As System.Data.Common.DbTransaction = Nothing
        ' committed records whether Commit ran, so Catch never rolls back a transaction that has
        ' already committed, for example when the work order step fails.
        Dim committed As Boolean = False

        Try
            dbConn.Open()
            dbTrans = dbConn.BeginTransaction

            'run sql on trans
            Dim sdgMember As New SpeedDialGroupMember
            Dim tempMS As New Utilities.ModelState("SpeedDialGroupMember.DELETE")
            Dim tempDs As New DataSet

            ' Each child gets a new DataSet holding a copy of only its own table. A DataTable can
            ' belong to one DataSet at a time, so the original table cannot be added directly.
            tempDs.Tables.Add(ds.Tables(Schema.SpeedDialGroupMember.TblName).Copy)
            tempMS.HashTable.Add("DataSet", tempDs)
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            sdgMember.ProcessRequest(tempMS, m_UserPrivs)
            tempDs.Dispose()

            Dim sdGroup As New SpeedDialGroup
            tempMS = New Utilities.ModelState("SpeedDialGroup.DELETE")
            tempDs = New DataSet

            tempDs.Tables.Add(ds.Tables(Schema.SpeedDialGroup.TblName).Copy)
            tempMS.HashTable.Add("DataSet", tempDs)
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            sdGroup.ProcessRequest(tempMS, m_UserPrivs)
            tempDs.Dispose()

            Dim setMngmt As New SetManagement
            tempMS = New Utilities.ModelState("SetManagement.DELETE")
            ' Set management, unlike the other children, receives the whole caller DataSet.
            tempMS.HashTable.Add("DataSet", ds)
            tempMS.HashTable.Add("PrimaryBilledName", modState.HashTable("PrimaryBilledName"))
            If modState.HashTable.Contains("WorkOrderGUID") Then
                tempMS.HashTable.Add("WorkOrderGUID", modState.HashTable("WorkOrderGUID"))
            End If
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            setMngmt.ProcessRequest(tempMS, m_UserPrivs)

            'Success.. so commit trans
            dbTrans.Commit()
            committed = True

            'Handle WorkOrder
            If modState.HashTable.Contains("WorkOrderGUID") Then

                Dim workOrderGuid As Guid = CType(modState.HashTable("WorkOrderGUID"), Guid)
                ' The set GUID comes from the first SetMain row of the caller's DataSet, so that
                ' table must have at least one row.
                Dim setManagementGuid As Guid = CType(ds.Tables("SetMain").Rows(0).Item(Schema.SetMain.Fields.GUID.ToString), Guid)
                Do_WorkOrderRecord(workOrderGuid, setManagementGuid, modState)
            End If

        Catch ex As Exception
            If dbTrans IsNot Nothing AndAlso Not committed Then dbTrans.Rollback()
            Throw ex
        Finally
            ' Runs on success and on failure, closing the connection only if it is still open
            ' before disposing it.
            If dbTrans IsNot Nothing Then dbTrans.Dispose()
            If dbConn IsNot Nothing Then
                If dbConn.State = ConnectionState.Open Then dbConn.Close()
                dbConn.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty template record for a new speed dial group. It runs SetManagement's
    ''' INSERT.BEGIN and copies that model state's entries across. It then adds the group template's
    ''' first table and every member template table to the set management DataSet.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(modState As Utilities.ModelState)
        Dim setMgmt As New SetManagement
        Dim setMangementMS As New Utilities.ModelState("SetManagement.INSERT.BEGIN")

        setMgmt.ProcessRequest(setMangementMS, m_UserPrivs)

        'Populate the ModState by adding Data from setMangamentMS state which we just obtained from processing the Set Management data
        For Each entry As DictionaryEntry In setMangementMS.HashTable
            ' Keys already present in modState are kept; only missing keys are added.
            If Not modState.HashTable.ContainsKey(entry.Key) Then modState.HashTable.Add(entry.Key, entry.Value)
        Next

        'Get the necessary fields and Add it to the RecordInformation DataSet for Analog Speed Dial Group
        Dim ds As DataSet
        ds = DirectCast(setMangementMS.HashTable("DataSet"), DataSet)

        'Add SpeeddialGroup Data to the Existing DataSet 
        Dim sdGroup As New SpeedDialGroup
        Dim speedDialGroupMS As New Unique.Utilities.ModelState("SpeedDialGroup.INSERT.BEGIN")
        sdGroup.ProcessRequest(speedDialGroupMS, m_UserPrivs)
        Dim speedDialGroupDataSet As DataSet = CType(speedDialGroupMS.HashTable("DataSet"), DataSet)
        ' Only the first table of the group template is taken, while every member table is taken
        ' below.
        ds.Tables.Add(speedDialGroupDataSet.Tables(0).Copy)
        speedDialGroupDataSet.Dispose()

        'Add SpeedDialGroupMember Data to Existing DataSet
        Dim sdGroupMember As New SpeedDialGroupMember
        Dim sdGroupMemberMS As New Unique.Utilities.ModelState("SpeedDialGroupMember.INSERT.BEGIN")
        sdGroupMember.ProcessRequest(sdGroupMemberMS, m_UserPrivs)
        Dim sdGroupMemberDataSet As DataSet = CType(sdGroupMemberMS.HashTable("DataSet"), DataSet)
        For Each dt As DataTable In sdGroupMemberDataSet.Tables
            ds.Tables.Add(dt.Copy)
        Next
        sdGroupMemberDataSet.Dispose()

        ' Assigned explicitly because the copy loop above skips "DataSet" when modState already
        ' had one.
        modState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Inserts parents before children (set management, then the group, then members) on one
    ''' transaction, then records the work order after commit.
    ''' </summary>
    Protected Overrides Sub DoInsert(modState As Utilities.ModelState)

        Dim ds As DataSet = CType(modState.HashTable("DataSet"), DataSet)

        'Create a trans
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConn As System.Data.Common.DbConnection = dao.DB.CreateConnection
        Dim dbTrans As System.Data.Common.DbTransaction = Nothing
        Dim committed As Boolean = False

        Try
            dbConn.Open()
            dbTrans = dbConn.BeginTransaction

            'run sql on trans
            Dim setMgmt As New SetManagement
            Dim tempMS As New Utilities.ModelState("SetManagement.INSERT")
            ' Set management receives the whole DataSet plus the billing and assignment keys;
            ' these are read with the indexer, so they pass Nothing when absent.
            tempMS.HashTable.Add("DataSet", ds)
            tempMS.HashTable.Add("PrimaryBilledName", modState.HashTable("PrimaryBilledName"))
            tempMS.HashTable.Add("BilledAssignment_GUID", modState.HashTable("BilledAssignment_GUID"))
            tempMS.HashTable.Add("AssignmentGUID", modState.HashTable("AssignmentGUID"))
            If modState.HashTable.Contains("WorkOrderGUID") Then
                tempMS.HashTable.Add("WorkOrderGUID", modState.HashTable("WorkOrderGUID"))
            End If
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            setMgmt.ProcessRequest(tempMS, m_UserPrivs)

            Dim sdGroup As New SpeedDialGroup
            tempMS = New Utilities.ModelState("SpeedDialGroup.INSERT")
            Dim tempDs As New DataSet
            ' A copied table goes to the child, as in DoDelete, because the original stays in ds
            ' for the member step and the work order lookup.
            tempDs.Tables.Add(ds.Tables(Schema.SpeedDialGroup.TblName).Copy)
            tempMS.HashTable.Add("DataSet", tempDs)
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            sdGroup.ProcessRequest(tempMS, m_UserPrivs)
            tempDs.Dispose()

            Dim sdgMember As New SpeedDialGroupMember
            tempMS = New Unique.Utilities.ModelState("SpeedDialGroupMember.INSERT")
            Dim tempDs2 As New DataSet
            tempDs2.Tables.Add(ds.Tables(Schema.SpeedDialGroupMember.TblName).Copy)
            tempMS.HashTable.Add("DataSet", tempDs2)
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            sdgMember.ProcessRequest(tempMS, m_UserPrivs)
            tempDs2.Dispose()

            'Success.. so commit trans
            dbTrans.Commit()
            committed = True

            'Handle WorkOrder
            If modState.HashTable.Contains("WorkOrderGUID") Then

                Dim workOrderGuid As Guid = CType(modState.HashTable("WorkOrderGUID"), Guid)

                Dim setManagementGuid As Guid = CType(ds.Tables("SetMain").Rows(0).Item(Schema.SetMain.Fields.GUID.ToString), Guid)
                Do_WorkOrderRecord(workOrderGuid, setManagementGuid, modState)
            End If

        Catch ex As Exception
            If dbTrans IsNot Nothing AndAlso Not committed Then dbTrans.Rollback()
            Throw ex
        Finally
            If dbTrans IsNot Nothing Then dbTrans.Dispose()
            If dbConn IsNot Nothing Then
                If dbConn.State = ConnectionState.Open Then dbConn.Close()
                dbConn.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' With a GUID present, the base list uses SwitchGUID as its parent field, so GUID here is a
    ''' switch GUID. The field is set on m_settings and stays set for later calls on this instance.
    ''' Settings sets no parent field.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        If p_modelState.HashTable.Contains("GUID") Then
            m_settings.ParentGuidFieldName = Schema.View.SpeedDialGroupManagement.Fields.SwitchGUID.ToString
        End If
        MyBase.DoList(p_modelState)
    End Sub

    ''' <summary>
    ''' Walks down the record: set management by GUID, then groups by the first DirectoryLine row's
    ''' GUID, then members by the first group row's GUID. For example, a DirectoryLine row with GUID
    ''' A yields the group whose DirectoryLineGUID is A, and that group's GUID B is passed to the
    ''' member select. Each Rows(0) needs at least one row.
    ''' </summary>
    Protected Overrides Sub DoSelect(modState As Utilities.ModelState)
        'Select SetManagement
        Dim smGuid As Guid = CType(modState.HashTable("GUID"), Guid)
        Dim setManagement_ProcessRequest As New SetManagement
        Dim setMngmntMS As New Unique.Utilities.ModelState("SetManagement.SELECT")
        setMngmntMS.HashTable.Add("GUID", smGuid)
        setManagement_ProcessRequest.ProcessRequest(setMngmntMS, m_UserPrivs)

        ' As in DoInsertBegin, existing keys in modState win, and DataSet is reassigned at the
        ' end.
        For Each dictEntry As DictionaryEntry In setMngmntMS.HashTable
            If Not modState.HashTable.ContainsKey(dictEntry.Key) Then
                modState.HashTable.Add(dictEntry.Key, dictEntry.Value)
            End If
        Next
        Dim setManagementResultDS As DataSet = CType(setMngmntMS.HashTable("DataSet"), DataSet)

        'Select SpeedDialGroup
        Dim sdgGuid As Guid = CType(setManagementResultDS.Tables("DirectoryLine").Rows(0).Item(Schema.DirectoryLine.Fields.GUID.ToString), Guid)
        Dim sdGroup As New SpeedDialGroup
        Dim speedDialGroupMS As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("SpeedDialGroup.SELECT")
        speedDialGroupMS.HashTable.Add("GUID", sdgGuid)
        sdGroup.ProcessRequest(speedDialGroupMS, m_UserPrivs)
        Dim rsDs As DataSet = CType(speedDialGroupMS.HashTable("DataSet"), DataSet)
        ' The group table is copied into the set management DataSet, while the member result is
        ' merged below, which brings in all of its tables.
        setManagementResultDS.Tables.Add(rsDs.Tables(0).Copy)
        rsDs.Dispose()

        'Select SpeedDialGroupMember 
        Dim sdgmGuid As Guid = CType(setManagementResultDS.Tables(Schema.SpeedDialGroup.TblName).Rows(0).Item(Schema.SpeedDialGroup.Fields.GUID.ToString), Guid)
        Dim sdgMember As New SpeedDialGroupMember
        Dim speedDialGroupMemberMS As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("SpeedDialGroupMember.SELECT")
        speedDialGroupMemberMS.HashTable.Add("GUID", sdgmGuid)
        sdgMember.ProcessRequest(speedDialGroupMemberMS, m_UserPrivs)
        Dim rs2Ds As DataSet = CType(speedDialGroupMemberMS.HashTable("DataSet"), DataSet)
        setManagementResultDS.Merge(rs2Ds)
        rs2Ds.Dispose()

        modState.HashTable("DataSet") = setManagementResultDS
    End Sub

    ''' <summary>
    ''' Follows the same order and transaction handling as DoInsert: set management, then the group,
    ''' then members, with the work order recorded after commit.
    ''' </summary>
    Protected Overrides Sub DoUpdate(modState As Utilities.ModelState)
        Dim ds As DataSet = CType(modState.HashTable("DataSet"), DataSet)

        'Create a trans
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim dbConn As System.Data.Common.DbConnection = dao.DB.CreateConnection
        Dim dbTrans As System.Data.Common.DbTransaction = Nothing
        Dim committed As Boolean = False

        Try
            dbConn.Open()
            dbTrans = dbConn.BeginTransaction

            'run sql on trans
            Dim setMgmt As New SetManagement
            Dim tempMS As New Utilities.ModelState("SetManagement.UPDATE")
            tempMS.HashTable.Add("DataSet", ds)
            ' Update passes only the billed name and an optional work order GUID to set
            ' management, without the billing and assignment GUIDs that insert sends.
            tempMS.HashTable.Add("PrimaryBilledName", modState.HashTable("PrimaryBilledName"))
            If modState.HashTable.Contains("WorkOrderGUID") Then
                tempMS.HashTable.Add("WorkOrderGUID", modState.HashTable("WorkOrderGUID"))
            End If
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            setMgmt.ProcessRequest(tempMS, m_UserPrivs)

            Dim sdGroup As New SpeedDialGroup
            tempMS = New Utilities.ModelState("SpeedDialGroup.UPDATE")
            Dim tempDs As New DataSet
            tempDs.Tables.Add(ds.Tables(Schema.SpeedDialGroup.TblName).Copy)
            tempMS.HashTable.Add("DataSet", tempDs)
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            sdGroup.ProcessRequest(tempMS, m_UserPrivs)
            tempDs.Dispose()

            Dim sdgMember As New SpeedDialGroupMember
            tempMS = New Unique.Utilities.ModelState("SpeedDialGroupMember.UPDATE")
            Dim tempDs2 As New DataSet
            tempDs2.Tables.Add(ds.Tables(Schema.SpeedDialGroupMember.TblName).Copy)
            tempMS.HashTable.Add("DataSet", tempDs2)
            tempMS.HashTable.Add("DBTransaction", dbTrans)
            tempMS.HashTable.Add("DBConnection", dbConn)
            sdgMember.ProcessRequest(tempMS, m_UserPrivs)
            tempDs2.Dispose()

            'Success.. so commit trans
            dbTrans.Commit()
            committed = True


            'Handle WorkOrder
            If modState.HashTable.Contains("WorkOrderGUID") Then

                Dim workOrderGuid As Guid = CType(modState.HashTable("WorkOrderGUID"), Guid)
                Dim setManagementGuid As Guid = CType(ds.Tables("SetMain").Rows(0).Item(Schema.SetMain.Fields.GUID.ToString), Guid)
                Do_WorkOrderRecord(workOrderGuid, setManagementGuid, modState)
            End If

        Catch ex As Exception
            If dbTrans IsNot Nothing AndAlso Not committed Then dbTrans.Rollback()
            Throw ex

        Finally
            If dbTrans IsNot Nothing Then dbTrans.Dispose()
            If dbConn IsNot Nothing Then
                If dbConn.State = ConnectionState.Open Then dbConn.Close()
                dbConn.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Records the work order link in a fresh model state built from the record and work order
    ''' GUIDs. That state carries the caller's action key, so CreateWorkOrderRelatedRecord sees the
    ''' same action that triggered it.
    ''' </summary>
    Public Sub Do_WorkOrderRecord(workOrderGuid As Guid, recGuid As Guid, modState As Unique.Utilities.ModelState)
        Dim actionKey As String = modState.ActionKey

        Dim woMS As Unique.Utilities.ModelState
        woMS = GetFreshModelState(recGuid, workOrderGuid)
        woMS.ActionKey = actionKey
        CreateWorkOrderRelatedRecord(workOrderGuid, recGuid, woMS)

        woMS = Nothing
    End Sub

End Class
