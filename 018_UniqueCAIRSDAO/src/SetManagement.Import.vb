Imports System.Data.Common
Imports Unique.Utilities

Partial Public Class SetManagement

    ''' <summary>
    ''' INSERT.BEGIN.Import: the import screen's template of a set (both the SetManagement and the
    ''' Shared Port steps): the set's tables as INSERT.BEGIN gives them, SetMain through its import
    ''' display, with the hunt group and hunt group member tables an imported set can fill.
    ''' </summary>
    Private Sub DoInsertBeginImport(ByVal p_modelState As ModelState)
        Dim ds As DataSet = BuildEmptySetDataSet(p_modelState, Display.Keys.SetMain.Import)
        For Each displayKey As String In {"HuntGroup.InsertUpdate", "HuntGroupMember.InsertUpdate"}
            AddDisplayTables(ds, New ModelState(p_modelState.ActionKey), displayKey)
        Next
        ' A template that the import screen fills a column at a time: ConfiguredSetImport adds its
        ' first SetMain row with the key alone, copies the tables, and marks the columns an imported
        ' set requires itself.
        For Each dt As DataTable In ds.Tables
            For Each dc As DataColumn In dt.Columns
                dc.AllowDBNull = True
            Next
        Next
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' INSERT.Import and INSERT.Import.SharedPort: one imported set, its rows as the import screen
    ''' fills the template (one row a table), saved as INSERT saves a set, with its hunt group and
    ''' its membership when the record names them, in one transaction. A port another set already
    ''' uses is refused unless the step is the Shared Port one (two sets on one port).
    ''' </summary>
    Private Sub DoInsertImport(ByVal p_modelState As ModelState, ByVal sharedPort As Boolean)
        RunInTransaction(p_modelState,
            Sub(tran)
                Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
                If Not sharedPort Then CheckPortNotShared(ds, tran)
                SaveSet(p_modelState, tran, True)
                SaveImportedHuntGroup(ds, tran)
            End Sub)
    End Sub

    Private Shared Sub CheckPortNotShared(ByVal ds As DataSet, ByVal tran As DbTransaction)
        Dim setRow As DataRow = FirstRow(ds, Schema.SetMain.TblName)
        If setRow Is Nothing Then Return
        Dim port As Guid = GetSetPort(ds, setRow)
        If port = Guid.Empty Then Return
        Using cmd As DbCommand = SetCommand(tran, port, "SELECT Set_Device_Identifier FROM SetMain WHERE PortGUID = @SetGUID")
            Dim other As Object = cmd.ExecuteScalar()
            If other IsNot Nothing Then
                Throw New UniqueException(String.Format("The port is already used by the set '{0}'. A second set on one port is imported through 'Set Management - Shared Port'.", Convert.ToString(other)))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The imported record's hunt group (when it names one and it is not there yet) and the set's
    ''' membership in it (when it names the group and the member), through their data objects.
    ''' </summary>
    Private Sub SaveImportedHuntGroup(ByVal ds As DataSet, ByVal tran As DbTransaction)
        Dim group As DataRow = FirstRow(ds, "SwitchHuntGroup")
        If group IsNot Nothing AndAlso Not String.IsNullOrEmpty(Convert.ToString(group(Schema.SwitchHuntGroup.Fields.Hunt_Group_Name.ToString))) AndAlso
           Not GuidHelper.IsGuidValueEmpty(group(Schema.SwitchHuntGroup.Fields.Pilot_Member.ToString)) Then
            Dim exists As Boolean
            Using cmd As DbCommand = SetCommand(tran, GuidHelper.ObjectToGuid(group("GUID")), "SELECT COUNT(*) FROM SwitchHuntGroup WHERE GUID = @SetGUID")
                exists = Convert.ToInt32(cmd.ExecuteScalar()) > 0
            End Using
            If Not exists Then SaveRowThrough(New HuntGroup, "HuntGroup.INSERT", group, tran)
        End If
        Dim member As DataRow = FirstRow(ds, "SwitchHuntGroupMember")
        If member IsNot Nothing AndAlso Not GuidHelper.IsGuidValueEmpty(member(Schema.SwitchHuntGroupMember.Fields.Member.ToString)) AndAlso
           Not GuidHelper.IsGuidValueEmpty(member(Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString)) Then
            SaveRowThrough(New HuntGroupMember, "HuntGroupMember.INSERT", member, tran)
        End If
    End Sub

    Private Sub SaveRowThrough(ByVal dao As DAOBase, ByVal actionKey As String, ByVal row As DataRow, ByVal tran As DbTransaction)
        Dim table As DataTable = row.Table.Clone()
        table.ImportRow(row)
        If table.Rows(0).RowState <> DataRowState.Added Then
            table.Rows(0).AcceptChanges()
            table.Rows(0).SetAdded()
        End If
        Dim part As New DataSet
        part.Tables.Add(table)
        Dim ms As New ModelState(actionKey)
        ms.HashTable("DataSet") = part
        ms.HashTable("DBTransaction") = tran
        ms.HashTable("DBConnection") = tran.Connection
        dao.ProcessRequest(ms, m_UserPrivs)
    End Sub

End Class
