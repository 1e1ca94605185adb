Imports System.Data.Common
Imports Unique.Utilities

Partial Public Class SetManagement

    ''' <summary>The set's own tables, parents first, with the display each is saved through.</summary>
    Private Shared ReadOnly SetTables As String()() = {
        New String() {Schema.SetMain.TblName, "SetMain.InsertUpdate"},
        New String() {"SetButton", "SetButton.InsertUpdate"},
        New String() {"DirectoryLineProperties", "DirectoryLineProperties.InsertUpdate"},
        New String() {"DirectoryLine", "DirectoryLine.InsertUpdate"},
        New String() {"CallPickUpGroupMember", "CallPickUpGroupMember.InsertUpdate"}}

    ''' <summary>
    ''' INSERT.BEGIN: a new set's tables, empty, with their drop-downs: SetMain, SetButton,
    ''' DirectoryLineProperties and DirectoryLine as their insert displays give them to this user.
    ''' Callers add their own tables beside them (a hunt group's, a speed dial group's).
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
        p_modelState.HashTable("DataSet") = BuildEmptySetDataSet(p_modelState, "SetMain.InsertUpdate")
    End Sub

    Private Function BuildEmptySetDataSet(ByVal p_modelState As ModelState, ByVal setMainDisplay As String) As DataSet
        Dim ds As New DataSet
        AddDisplayTables(ds, p_modelState, setMainDisplay)
        For Each displayKey As String In {"SetButton.InsertUpdate", "DirectoryLineProperties.InsertUpdate", "DirectoryLine.InsertUpdate"}
            ' The caller's state keeps what the SetMain display left in it (the display a save uses).
            AddDisplayTables(ds, New ModelState(p_modelState.ActionKey), displayKey)
        Next
        Return ds
    End Function

    ''' <summary>Adds the tables of a display, as this user sees it, that ds has not yet (drop-downs shared by several displays come once).</summary>
    Private Sub AddDisplayTables(ByVal ds As DataSet, ByVal p_modelState As ModelState, ByVal displayKey As String)
        Dim helper As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, Nothing)
        Dim part As DataSet = helper.BuildDisplaySchemaByUserPrivileges(p_modelState, displayKey, m_UserPrivs, Nothing)
        For Each dt As DataTable In part.Tables
            If Not ds.Tables.Contains(dt.TableName) Then ds.Tables.Add(dt.Copy)
        Next
    End Sub

    ''' <summary>
    ''' INSERT: saves a new set from "DataSet": its SetMain row through SetMain (with its assignment,
    ''' "PrimaryBilledName", "BilledAssignment_GUID", "AssignmentGUID"), then its buttons, line
    ''' properties, directory lines and call pick-up membership. Runs in the caller's
    ''' "DBTransaction" on "DBConnection" when given (the rows stay for its commit), else in its own.
    ''' Keys left empty on the rows are linked to the set's (a button's set, a line's button and
    ''' properties). Gives back "SwitchGUID", "PortGUID" and "CallPickUpGroupGUID" (the group the set
    ''' is now in) for the pick-up group's renaming.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        RunInTransaction(p_modelState, Sub(tran) SaveSet(p_modelState, tran, True))
    End Sub

    ''' <summary>
    ''' UPDATE: saves a changed set as INSERT does (SetMain through SetMain.UPDATE); rows marked
    ''' deleted are removed, children first. "CallPickUpGroupGUID" is the pick-up group the set was
    ''' in before, "CallPickUpGroupGUID2" the one it is in now.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        RunInTransaction(p_modelState, Sub(tran) SaveSet(p_modelState, tran, False))
    End Sub

    ''' <summary>
    ''' DELETE: removes a set, "GUID" or the SetMain row of "DataSet": its lines' ACD membership, its
    ''' buttons' pick-up, intercom and feature rows, its directory lines and their properties, its
    ''' buttons, then the SetMain row with its assignment through SetMain. "CallPickUpGroupGUID" and
    ''' "SwitchGUID" give the group the set was in.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
        Dim setGuid As Guid = GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))
        If setGuid = Guid.Empty Then
            Dim ds As DataSet = TryCast(p_ModelState.HashTable("DataSet"), DataSet)
            If ds Is Nothing OrElse Not ds.Tables.Contains(Schema.SetMain.TblName) OrElse ds.Tables(Schema.SetMain.TblName).Rows.Count = 0 Then
                ' Other deletes (a search group of sets) are the base class's.
                MyBase.DoDelete(p_ModelState)
                Return
            End If
            Dim row As DataRow = ds.Tables(Schema.SetMain.TblName).Rows(0)
            Dim version As DataRowVersion = If(row.RowState = DataRowState.Deleted, DataRowVersion.Original, DataRowVersion.Current)
            setGuid = GuidHelper.ObjectToGuid(row(Schema.SetMain.Fields.GUID.ToString, version))
        End If
        RunInTransaction(p_ModelState, Sub(tran) DeleteSet(p_ModelState, tran, setGuid))
    End Sub

    ''' <summary>
    ''' Runs work in the caller's transaction ("DBTransaction", "DBConnection"), or in one of its
    ''' own that it commits, or rolls back when the work throws. Its own stays in the model state
    ''' only while the work runs.
    ''' </summary>
    Private Sub RunInTransaction(ByVal p_modelState As ModelState, ByVal work As Action(Of DbTransaction))
        Dim given As DbTransaction = TryCast(p_modelState.HashTable("DBTransaction"), DbTransaction)
        If given IsNot Nothing Then
            work(given)
            Return
        End If
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Using conn As DbConnection = helper.DB.CreateConnection()
            conn.Open()
            Dim tran As DbTransaction = conn.BeginTransaction()
            p_modelState.HashTable("DBTransaction") = tran
            p_modelState.HashTable("DBConnection") = conn
            Try
                work(tran)
                tran.Commit()
            Catch
                tran.Rollback()
                Throw
            Finally
                p_modelState.HashTable.Remove("DBTransaction")
                p_modelState.HashTable.Remove("DBConnection")
                tran.Dispose()
            End Try
        End Using
    End Sub

    Private Sub SaveSet(ByVal p_modelState As ModelState, ByVal tran As DbTransaction, ByVal isInsert As Boolean)
        Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim setRow As DataRow = FirstRow(ds, Schema.SetMain.TblName)
        If setRow Is Nothing Then Throw New UniqueException("The set to save has no SetMain row.")
        If GuidHelper.IsGuidValueEmpty(setRow(Schema.SetMain.Fields.GUID.ToString)) Then setRow(Schema.SetMain.Fields.GUID.ToString) = Guid.NewGuid
        Dim setGuid As Guid = DirectCast(setRow(Schema.SetMain.Fields.GUID.ToString), Guid)
        LinkSetKeys(ds, setGuid)

        Dim groupBefore As Guid = If(isInsert, Guid.Empty, GetCallPickUpGroup(setGuid, tran))

        ' Rows the caller removed go first, children before their parents.
        For i As Integer = SetTables.Length - 1 To 1 Step -1
            SaveTableChanges(p_modelState, ds, SetTables(i)(0), SetTables(i)(1), tran, DataRowState.Deleted)
        Next

        ' The set itself through SetMain, which also keeps its assignment.
        If setRow.RowState = DataRowState.Added OrElse setRow.RowState = DataRowState.Modified Then
            Dim setMainDao As New SetMain
            Dim ms As New ModelState(If(setRow.RowState = DataRowState.Added, "SetMain.INSERT", "SetMain.UPDATE"))
            Dim setDs As New DataSet
            setDs.Tables.Add(ds.Tables(Schema.SetMain.TblName).Copy)
            ms.HashTable("DataSet") = setDs
            For Each key As String In {"PrimaryBilledName", "BilledAssignment_GUID", "AssignmentGUID"}
                If p_modelState.HashTable.Contains(key) Then ms.HashTable(key) = p_modelState.HashTable(key)
            Next
            ms.HashTable("DBTransaction") = tran
            ms.HashTable("DBConnection") = tran.Connection
            setMainDao.ProcessRequest(ms, m_UserPrivs)
            setRow.AcceptChanges()
        End If
        If isInsert AndAlso Not ConvHelper.TryBoolean(p_modelState.HashTable("DoNotAddAssignmentRecord"), False) Then ConfiguredSetDevice.AddSetAssignment(p_modelState, setGuid, tran)

        For i As Integer = 1 To SetTables.Length - 1
            SaveTableChanges(p_modelState, ds, SetTables(i)(0), SetTables(i)(1), tran, DataRowState.Added Or DataRowState.Modified)
        Next

        p_modelState.HashTable("SwitchGUID") = GuidHelper.ObjectToGuid(setRow(Schema.SetMain.Fields.SwitchGUID.ToString))
        p_modelState.HashTable("PortGUID") = GetSetPort(ds, setRow)
        Dim groupNow As Guid = GetCallPickUpGroup(setGuid, tran)
        If isInsert Then
            p_modelState.HashTable("CallPickUpGroupGUID") = groupNow
        Else
            p_modelState.HashTable("CallPickUpGroupGUID") = groupBefore
            p_modelState.HashTable("CallPickUpGroupGUID2") = groupNow
        End If
    End Sub

    ''' <summary>
    ''' Gives empty keys of the set's rows the set's own: a button's set, a line's button (the first)
    ''' and its properties (the first), and a new row without a GUID a new one.
    ''' </summary>
    Private Shared Sub LinkSetKeys(ByVal ds As DataSet, ByVal setGuid As Guid)
        For Each entry As String() In SetTables
            If Not ds.Tables.Contains(entry(0)) Then Continue For
            For Each dr As DataRow In ds.Tables(entry(0)).Rows
                If dr.RowState = DataRowState.Added AndAlso dr.Table.Columns.Contains("GUID") AndAlso GuidHelper.IsGuidValueEmpty(dr("GUID")) Then dr("GUID") = Guid.NewGuid
            Next
        Next
        Dim button As DataRow = FirstRow(ds, "SetButton")
        Dim props As DataRow = FirstRow(ds, "DirectoryLineProperties")
        SetIfEmpty(ds, "SetButton", Schema.SetButton.Fields.SetGUID.ToString, setGuid)
        If button IsNot Nothing Then SetIfEmpty(ds, "DirectoryLine", Schema.DirectoryLine.Fields.SetButtonGUID.ToString, button("GUID"))
        If props IsNot Nothing Then SetIfEmpty(ds, "DirectoryLine", Schema.DirectoryLine.Fields.DirLinePropsGUID.ToString, props("GUID"))
        If button IsNot Nothing Then SetIfEmpty(ds, "CallPickUpGroupMember", Schema.CallPickUpGroupMember.Fields.SetButtonGUID.ToString, button("GUID"))
    End Sub

    Private Shared Sub SetIfEmpty(ByVal ds As DataSet, ByVal tableName As String, ByVal columnName As String, ByVal value As Object)
        If Not ds.Tables.Contains(tableName) OrElse Not ds.Tables(tableName).Columns.Contains(columnName) Then Return
        For Each dr As DataRow In ds.Tables(tableName).Rows
            If dr.RowState <> DataRowState.Deleted AndAlso GuidHelper.IsGuidValueEmpty(dr(columnName)) Then dr(columnName) = value
        Next
    End Sub

    Private Shared Function FirstRow(ByVal ds As DataSet, ByVal tableName As String) As DataRow
        If Not ds.Tables.Contains(tableName) Then Return Nothing
        For Each dr As DataRow In ds.Tables(tableName).Rows
            If dr.RowState <> DataRowState.Deleted Then Return dr
        Next
        Return Nothing
    End Function

    ''' <summary>Saves the rows of one set table that are in the given states, through its display, in the transaction.</summary>
    Private Sub SaveTableChanges(ByVal p_modelState As ModelState, ByVal ds As DataSet, ByVal tableName As String, ByVal displayKey As String, ByVal tran As DbTransaction, ByVal states As DataRowState)
        If Not ds.Tables.Contains(tableName) Then Return
        Dim changes As DataTable = ds.Tables(tableName).GetChanges(states)
        If changes Is Nothing OrElse changes.Rows.Count = 0 Then Return
        Dim part As New DataSet
        part.Tables.Add(changes)
        Dim helper As New DisplayBuilderHelper(p_modelState, tran, tran.Connection, Nothing)
        helper.SaveAllDataForDisplay(part, displayKey, 0, 0, If(states = DataRowState.Deleted, DataRowState.Deleted, DataRowState.Unchanged))
        For Each dr As DataRow In ds.Tables(tableName).Select("", "", If(states = DataRowState.Deleted, DataViewRowState.Deleted, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent))
            dr.AcceptChanges()
        Next
    End Sub

    ''' <summary>The set's port: SetMain's, else its first button's.</summary>
    Private Shared Function GetSetPort(ByVal ds As DataSet, ByVal setRow As DataRow) As Guid
        Dim port As Guid = GuidHelper.ObjectToGuid(setRow(Schema.SetMain.Fields.PortGUID.ToString))
        Dim button As DataRow = FirstRow(ds, "SetButton")
        If port = Guid.Empty AndAlso button IsNot Nothing AndAlso button.Table.Columns.Contains(Schema.SetButton.Fields.PortGUID.ToString) Then
            port = GuidHelper.ObjectToGuid(button(Schema.SetButton.Fields.PortGUID.ToString))
        End If
        Return port
    End Function

    ''' <summary>The call pick-up group one of the set's buttons belongs to (empty when none), read in the transaction.</summary>
    Private Shared Function GetCallPickUpGroup(ByVal setGuid As Guid, ByVal tran As DbTransaction) As Guid
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        b.AddRawSQLText("SELECT " & Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString & " FROM CallPickUpGroupMember WHERE " &
                        Schema.CallPickUpGroupMember.Fields.SetButtonGUID.ToString & " IN (SELECT GUID FROM SetButton WHERE ")
        b.AddSQLExpression(Schema.SetButton.Fields.SetGUID.ToString, "=", setGuid, DbType.Guid)
        b.AddRawSQLText(")")
        Using cmd As DbCommand = b.BuildDbCommand(True)
            cmd.Connection = tran.Connection
            cmd.Transaction = tran
            Return GuidHelper.ObjectToGuid(cmd.ExecuteScalar())
        End Using
    End Function

    Private Sub DeleteSet(ByVal p_modelState As ModelState, ByVal tran As DbTransaction, ByVal setGuid As Guid)
        p_modelState.HashTable("CallPickUpGroupGUID") = GetCallPickUpGroup(setGuid, tran)
        p_modelState.HashTable("SwitchGUID") = ConfiguredSetDevice.GetSwitchGuid(setGuid)

        Dim buttons As String = "(SELECT GUID FROM SetButton WHERE SetGUID = @SetGUID)"
        Dim lines As String = "(SELECT GUID FROM DirectoryLine WHERE SetButtonGUID IN " & buttons & ")"
        Dim propsOfLines As New List(Of Guid)
        Using cmd As DbCommand = SetCommand(tran, setGuid, "SELECT DirLinePropsGUID FROM DirectoryLine WHERE SetButtonGUID IN " & buttons)
            Using rdr As IDataReader = cmd.ExecuteReader()
                While rdr.Read()
                    If Not rdr.IsDBNull(0) Then propsOfLines.Add(rdr.GetGuid(0))
                End While
            End Using
        End Using
        For Each sqlText As String In {
                "DELETE FROM AutomaticCallDistributionMember WHERE DirLineGUID IN " & lines,
                "DELETE FROM CallPickUpGroupMember WHERE SetButtonGUID IN " & buttons,
                "DELETE FROM IntercomGroupMember WHERE SetButtonGUID IN " & buttons,
                "DELETE FROM SetButtonFeatures WHERE SetButtonGUID IN " & buttons,
                "DELETE FROM SetButtonBFTN WHERE SetButtonGUID IN " & buttons,
                "DELETE FROM SetButtonTempFeatureAdds WHERE SetMainGUID = @SetGUID",
                "DELETE FROM DirectoryLine WHERE SetButtonGUID IN " & buttons,
                "DELETE FROM SetButton WHERE SetGUID = @SetGUID"}
            Using cmd As DbCommand = SetCommand(tran, setGuid, sqlText)
                cmd.ExecuteNonQuery()
            End Using
        Next
        For Each propsGuid As Guid In propsOfLines
            Using cmd As DbCommand = SetCommand(tran, propsGuid, "DELETE FROM DirectoryLineProperties WHERE GUID = @SetGUID")
                cmd.ExecuteNonQuery()
            End Using
        Next

        ' The SetMain row and its assignment, through SetMain in the same transaction.
        Dim ms As New ModelState("SetMain.DELETE")
        ms.HashTable("GUID") = setGuid
        ms.HashTable("DBTransaction") = tran
        ms.HashTable("DBConnection") = tran.Connection
        If p_modelState.HashTable.Contains("PrimaryBilledName") Then ms.HashTable("PrimaryBilledName") = p_modelState.HashTable("PrimaryBilledName")
        Dim setMainDao As New SetMain
        setMainDao.ProcessRequest(ms, m_UserPrivs)
    End Sub

    ''' <summary>A command in the transaction whose text takes one GUID as @SetGUID.</summary>
    Private Shared Function SetCommand(ByVal tran As DbTransaction, ByVal value As Guid, ByVal sqlText As String) As DbCommand
        Dim cmd As DbCommand = tran.Connection.CreateCommand()
        cmd.Transaction = tran
        cmd.CommandText = sqlText
        Dim p As DbParameter = cmd.CreateParameter()
        p.ParameterName = "@SetGUID"
        p.DbType = DbType.Guid
        p.Value = value
        cmd.Parameters.Add(p)
        Return cmd
    End Function

End Class
