' Moves an organisation and its whole subtree under a new parent. MoveBegin puts the list of
' candidate organisations into "DataSet". Move reads every organisation's parent and level into
' memory and collects the subtree from that snapshot. It refuses a parent inside that subtree,
' then writes the new parent and the shifted levels in a single transaction. After the commit it
' resynchronises the paths and sets "ReturnValue". Refusals are reported through
' p_modelState.Exception rather than thrown.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' Moving organisations (Organization.UPDATE.Move / MoveBegin, the organizations menu's "Move Orgs"):
''' an organisation moves, with everything below it, under another parent ("NewParentGUID";
''' Guid.Empty: to the top of the chart). Its level becomes the new parent's level plus one (1 at the
''' top) and every organisation below it shifts by the same number of levels; the organisation paths
''' are then synchronised as after every organisation update.
''' </summary>
Public Class MoveOrgs

    ''' <summary>
    ''' Fills "DataSet" with the organisations to choose from: key, name, parent and level of each.
    ''' </summary>
    Public Sub MoveBegin(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim sch As New OrgData
        Using dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
            builder.AddRawSQLText("SELECT " & sch.Fn(OrgData.Fields.GUID) & "," & sch.Fn(OrgData.Fields.Organization_Name) & "," &
                                  sch.Fn(OrgData.Fields.ParentGUID) & "," & sch.Fn(OrgData.Fields.Organization_Level) &
                                  " FROM " & sch.TableName & " ORDER BY " & sch.Fn(OrgData.Fields.Organization_Name))
            Using command As DbCommand = builder.BuildDbCommand(True)
                Dim ds As DataSet = dbHelper.DB.ExecuteDataSet(command)
                ' The table is renamed from its default name to the schema table name, so callers
                ' can look it up in the DataSet by that name.
                ds.Tables(0).TableName = sch.TableName
                p_modelState.HashTable("DataSet") = ds
            End Using
        End Using
    End Sub

    Public Sub Move(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim sch As New OrgData
        Dim orgGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim newParentGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("NewParentGUID"))

        Using dbHelper As New DAOHelper(Nothing, Nothing, Nothing)
            ' Every organisation's parent and level, to find those below the one moved.
            Dim parentOf As New Dictionary(Of Guid, Guid)
            Dim levelOf As New Dictionary(Of Guid, Integer)
            Dim builder As New DAOHelper.DAOCommandBuilder(dbHelper)
            builder.AddRawSQLText("SELECT " & sch.Fn(OrgData.Fields.GUID) & "," & sch.Fn(OrgData.Fields.ParentGUID) & "," &
                                  sch.Fn(OrgData.Fields.Organization_Level) & " FROM " & sch.TableName)
            Using command As DbCommand = builder.BuildDbCommand(True)
                For Each row As DataRow In dbHelper.DB.ExecuteDataSet(command).Tables(0).Rows
                    Dim rowGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(row(0))
                    parentOf(rowGuid) = Unique.Utilities.GuidHelper.ObjectToGuid(row(1))
                    ' A null level counts as 0 when computing the shift.
                    levelOf(rowGuid) = If(IsDBNull(row(2)), 0, CInt(row(2)))
                Next
            End Using
            ' An organisation missing from the snapshot stops the move before anything is written.
            If Not levelOf.ContainsKey(orgGuid) Then
                p_modelState.Exception = New Exception("The organization to move no longer exists.")
                Exit Sub
            End If

            ' The list "moved" serves as both the queue and the result. Index walks it, and each
            ' pass scans all parents for children of moved(index). For example, if A is the parent
            ' of B and B is the parent of C, then A gives [A, B], B gives [A, B, C], and C adds
            ' nothing, so the loop ends. The Contains check keeps each organisation once, even if
            ' the parent data loops.
            Dim moved As New List(Of Guid) From {orgGuid}
            Dim index As Integer = 0
            While index < moved.Count
                For Each pair As KeyValuePair(Of Guid, Guid) In parentOf
                    If pair.Value = moved(index) AndAlso Not moved.Contains(pair.Key) Then moved.Add(pair.Key)
                Next
                index += 1
            End While
            ' This check also rejects the organisation itself as its own parent, because the list
            ' "moved" starts with it. A parent inside the subtree would cut the subtree off from
            ' the chart in a cycle.
            If moved.Contains(newParentGuid) Then
                p_modelState.Exception = New Exception("New parent organization can not be part of the current organization tree.")
                Exit Sub
            End If

            Dim newLevel As Integer = 1
            ' A parent at level 2 gives newLevel 3. If the moved organisation was at level 5,
            ' levelChange is -2, so its child at level 6 becomes level 4. A parent that is not in
            ' the snapshot also yields level 1.
            If newParentGuid <> Guid.Empty AndAlso levelOf.ContainsKey(newParentGuid) Then newLevel = levelOf(newParentGuid) + 1
            Dim levelChange As Integer = newLevel - levelOf(orgGuid)

            Using connection As DbConnection = dbHelper.DB.CreateConnection()
                connection.Open()
                ' The parent change and all level changes commit together. If anything throws
                ' before Commit, disposing the uncommitted transaction rolls it back.
                Using transaction As DbTransaction = connection.BeginTransaction()
                    Dim parentCommand As DbCommand = dbHelper.DB.GetSqlStringCommand("UPDATE " & sch.TableName & " SET " & sch.Fn(OrgData.Fields.ParentGUID) & " = @Parent WHERE " &
                                                                                   sch.Fn(OrgData.Fields.GUID) & " = @Org")
                    dbHelper.DB.AddInParameter(parentCommand, "@Parent", DbType.Guid, Unique.Utilities.GuidHelper.GuidToDbObject(newParentGuid))
                    dbHelper.DB.AddInParameter(parentCommand, "@Org", DbType.Guid, orgGuid)
                    dbHelper.DB.ExecuteNonQuery(parentCommand, transaction)
                    For Each movedGuid As Guid In moved
                        Dim levelCommand As DbCommand = dbHelper.DB.GetSqlStringCommand("UPDATE " & sch.TableName & " SET " & sch.Fn(OrgData.Fields.Organization_Level) & " = @Level WHERE " &
                                                                                      sch.Fn(OrgData.Fields.GUID) & " = @Org")
                        ' CByte throws for a result outside 0 to 255, which abandons the whole
                        ' transaction.
                        dbHelper.DB.AddInParameter(levelCommand, "@Level", DbType.Byte, CByte(levelOf(movedGuid) + levelChange))
                        dbHelper.DB.AddInParameter(levelCommand, "@Org", DbType.Guid, movedGuid)
                        dbHelper.DB.ExecuteNonQuery(levelCommand, transaction)
                    Next
                    transaction.Commit()
                End Using
            End Using
        End Using

        ' The sync runs only after the commit has succeeded, so it sees the new parents.
        Global.Unique.Framework.Organizations.StandardActions.SyncOrganizationPathWithView(True)
        ' ReturnValue is set only on this success path. Refused moves leave it untouched.
        p_modelState.HashTable("ReturnValue") = True
    End Sub

End Class
