' Recomputes the Position of cross terminals so that it matches the order in which the cross
' terminals of each cross connect are chained, and writes back only the positions that differ.
' RunRepair loads the cross connect, cross terminal, cross path, connection multiple and
' assignment list tables into memory once, adds sorted views and primary keys for lookups, and
' then handles each cross connect in turn with one reusable UPDATE command. For a cross connect, a
' start terminal is chosen, and the chain is walked by following the terminal's cross path through
' its in-side connection multiple to the next terminal. Visited terminals are numbered from 0. If
' no start can be found, if a terminal is reached twice, or if some terminals are never reached,
' nothing is updated for that cross connect and a row is inserted into the service exception log
' instead.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Connectivity

    ''' <summary>
    ''' The loaded tables and views live in fields from LoadData onward, so the per-connect methods
    ''' below depend on LoadData having run first in the same RunRepair pass.
    ''' </summary>
    Public Class FixConnectivityOrder
        Implements IDatabaseRepair

        ' DAO 
        Private m_dtCrossConnect As System.Data.DataTable
        ''' <summary>
        ''' These tables are loaded whole by LoadData. CrossConnect drives the outer loop, and
        ''' ConnectionMultiple and AssignmentList get primary keys so they can be searched with
        ''' Rows.Find.
        ''' </summary>
        Private m_dtCrossTerminal As System.Data.DataTable
        Private m_dtCrossPath As System.Data.DataTable
        Private m_dtConnectionMultiple As System.Data.DataTable
        Private m_dtAssignmentList As System.Data.DataTable

        ' Views & Helpers
        Private m_dvCrossTerminalByCrossConnectGUID As System.Data.DataView
        ''' <summary>
        ''' Sorted views for DataView.FindRows: one sorted by CrossConnectGUID alone, and one sorted
        ''' by CrossConnectGUID then TerminalGUID for the two-value lookup of the next terminal in a
        ''' chain.
        ''' </summary>
        Private m_dvCrossTerminalByCrossConnectGUID_TerminalGUID As System.Data.DataView
        Private m_dvCrossPathByCrossConnectGUID As System.Data.DataView
        ''' <summary>
        ''' CrossPath views: the one keyed by cross connect is used to find the start terminal, and
        ''' the one keyed by cross terminal is used to step from one terminal to the next.
        ''' </summary>
        Private m_dvCrossPathByCrossTerminalGUID As System.Data.DataView

        ' Schema 
        Private m_schCrossConnect As New Schema.CrossConnect
        Private m_schCrossTerminal As New Schema.CrossTerminal
        Private m_schCrossPath As New Schema.CrossPath
        Private m_schConnectionMultiple As New Schema.ConnectionMultiple
        Private m_schAssignmentList As New Schema.View.AssignmentList

        Private m_daoManager As IDAOManager
        Private ReadOnly Property DAOManager() As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property

        Public Sub New(ByVal p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        ''' <summary>
        ''' Interface entry point. p_modelState is not read; the repair works on the whole database
        ''' reached through the manager given to the constructor.
        ''' </summary>
        Public Sub RunRepair(p_modelState As ModelState, ByVal p_progress As Unique.Utilities.BaseClass.Progress.IProgressMessage) Implements IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        Public Sub RunRepair(ByVal p_progress As Unique.Utilities.BaseClass.Progress.IProgressMessage)

            ' All loads, position updates and log inserts share this one connection, which is
            ' opened before LoadData because the loaders are handed it.
            Using cnxGeneral As IConnectionManager = DAOManager.CreateConnectionManager()
                cnxGeneral.OpenConnection()
                LoadData(cnxGeneral)

                ' The UPDATE is built once and reused for every cross terminal; only its parameter
                ' values change from call to call.
                Using dCmdUpdateCrossTerminal As System.Data.Common.DbCommand = CreateCommandUpdateCrossTerminalPosition(cnxGeneral)

                    For Each drCrossConnect As System.Data.DataRow In m_dtCrossConnect.Rows

                        DoCrossConnect(cnxGeneral, dCmdUpdateCrossTerminal, drCrossConnect)
                        ' Progress advances once per cross connect, whether that connect was
                        ' updated, skipped or logged.
                        p_progress.CurrentRecord += 1
                        p_progress.UpdateStandardMessage("Repairing connectivity positions")
                    Next

                End Using
            End Using

        End Sub

        ''' <summary>
        ''' Repairs one cross connect: finds the start terminal, walks the chain into a
        ''' GUID-to-position dictionary, then writes positions only if every cross terminal of this
        ''' connect was reached.
        ''' </summary>
        Private Sub DoCrossConnect(ByVal cnxGeneral As IConnectionManager, ByVal dCmdUpdateCrossTerminal As System.Data.Common.DbCommand, ByVal drCrossConnect As System.Data.DataRow)
            Dim crossConnectGUID As Object = GetCrossConnectRecordGUID(drCrossConnect)
            Dim drvCrossTerminalRecordList() As System.Data.DataRowView = GetCrossTerminalRecords(crossConnectGUID)

            ' A cross connect with no cross terminals has nothing to order and is skipped without
            ' a log entry.
            If drvCrossTerminalRecordList.Length = 0 Then Exit Sub

            Dim drvCrossTerminalStart As System.Data.DataRowView = GetCrossTerminalFirstRecord(crossConnectGUID, drvCrossTerminalRecordList)

            ' Nothing is returned when every cross terminal of this connect is entered by some
            ' cross path, as in a closed loop, so no start exists.
            If drvCrossTerminalStart Is Nothing Then
                LogError(cnxGeneral, "Unable to determine the starting Cross Terminal for " & GetCrossConnectUserFriendlyString(drCrossConnect))
                Exit Sub
            End If

            ' DoCrossConnectNode fills this with each visited terminal's GUID and its step count
            ' from the start.
            Dim dictCrossTerminalProcessedGUID As New Generic.Dictionary(Of System.Guid, Integer)

            DoCrossConnectNode(cnxGeneral, dCmdUpdateCrossTerminal, crossConnectGUID, drCrossConnect, drvCrossTerminalStart, dictCrossTerminalProcessedGUID, 0)

            ' An empty dictionary means a repeated terminal was found and already logged.
            If dictCrossTerminalProcessedGUID.Count = 0 Then Exit Sub

            ' Example: terminals A, B and C linked A to B to C get A=0, B=1 and C=2. If the stored
            ' positions are A=0, B=2 and C=1, A drops out of the dictionary and only B and C are
            ' updated. If any terminal was never reached, nothing is written.
            If IsAllCrossTerminalRecordsHit_RemoveUnmodifiedPositionRecords(dictCrossTerminalProcessedGUID, drvCrossTerminalRecordList) Then
                DoUpdateCrossTerminalPositions(dictCrossTerminalProcessedGUID, cnxGeneral, dCmdUpdateCrossTerminal, drCrossConnect)
            Else
                LogError(cnxGeneral, "The Cross Connect contains orphan Cross Terminal records for " & GetCrossConnectUserFriendlyString(drCrossConnect))
            End If

        End Sub

        ''' <summary>
        ''' Recursive step that records this terminal at the given position. It then follows only
        ''' the first cross path of this terminal to that path's in-side connection multiple, and
        ''' from that multiple's TerminalGUID to the first cross terminal of the same cross connect,
        ''' recursing with position + 1. The recursion depth equals the chain length.
        ''' </summary>
        Private Sub DoCrossConnectNode(ByVal cnxGeneral As IConnectionManager, ByVal dCmdUpdateCrossTerminal As System.Data.Common.DbCommand, ByVal crossConnectGUID As Object, ByVal drCrossConnect As System.Data.DataRow, ByVal drvCrossTerminal As System.Data.DataRowView, ByVal dictCrossTerminalProcessedGUID As Generic.Dictionary(Of System.Guid, Integer), Optional ByVal position As Integer = 0)
            Dim crossTerminalGUID As System.Guid = GetCrossTerminalRecordGUID(drvCrossTerminal)

            ' A GUID seen before means a duplicate or a loop. Clearing the dictionary tells
            ' DoCrossConnect to skip the update, and because the recursive call is the last
            ' statement in each caller, nothing refills it on the way back up.
            If dictCrossTerminalProcessedGUID.ContainsKey(crossTerminalGUID) Then
                LogError(cnxGeneral, "Duplicate or Cyclic Cross Terminal record found in " & GetCrossConnectUserFriendlyString(drCrossConnect))
                dictCrossTerminalProcessedGUID.Clear()
                Exit Sub
            End If

            dictCrossTerminalProcessedGUID.Add(crossTerminalGUID, position)

            ' Get the next crossterminal and process it 
            Dim drvCrossPathList() As System.Data.DataRowView = GetCrossPathForCrossTerminal(crossTerminalGUID)

            ' The chain ends here or at any later exit. Terminals past that point are not visited,
            ' so DoCrossConnect then reports orphans.
            If drvCrossPathList.Length = 0 Then Exit Sub

            Dim crossPathInMultipleGUID As Object = GetCrossPathInMultipleGUID(drvCrossPathList(0))

            ' A cross path with no in-side multiple ends the chain.
            If crossPathInMultipleGUID Is DBNull.Value Then Exit Sub

            Dim drConnectionMultiple As System.Data.DataRow = GetConnectionMultipleRecord(crossPathInMultipleGUID)

            If drConnectionMultiple Is Nothing Then
                LogError(cnxGeneral, GetCrossConnectUserFriendlyString(drCrossConnect) & ". Connection Multiple Record not found ! CrossPath.GUID = " & StringManip.ObjectToCStr(drvCrossPathList(0).Item(m_schCrossPath.Fn(Schema.CrossPath.Fields.GUID, False))))
                Exit Sub
            End If

            Dim terminalGuid As Object = GetConnectionMultipleTerminalGUID(drConnectionMultiple)

            ' The lookup is limited to this cross connect, so a cross terminal of another cross
            ' connect on the same terminal is not followed.
            Dim drvCrossTerminalList() As System.Data.DataRowView = GetCrossTerminalByCrossConnectGUIDAndTerminalGUID(crossConnectGUID, terminalGuid)

            If drvCrossTerminalList.Length > 0 Then DoCrossConnectNode(cnxGeneral, dCmdUpdateCrossTerminal, crossConnectGUID, drCrossConnect, drvCrossTerminalList(0), dictCrossTerminalProcessedGUID, position + 1)

        End Sub

        ''' <summary>
        ''' Each view is created only after the table it sorts has been loaded, and primary keys are
        ''' set so that Rows.Find can search by GUID.
        ''' </summary>
        Private Sub LoadData(ByVal cnxGeneral As IConnectionManager)
            ' Load Tables
            Using dataLoader As New DAODataCommand.DataLoaderAllRecords(Of Schema.CrossConnect)
                dataLoader.ConnectionManager = cnxGeneral
                m_dtCrossConnect = dataLoader.LoadTable()
            End Using

            Using dataLoader As New DAODataCommand.DataLoaderAllRecords(Of Schema.CrossTerminal)
                dataLoader.ConnectionManager = cnxGeneral
                m_dtCrossTerminal = dataLoader.LoadTable()
            End Using

            ' Views 
            m_dvCrossTerminalByCrossConnectGUID = New System.Data.DataView(m_dtCrossTerminal, String.Empty, m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.CrossConnectGUID, False), System.Data.DataViewRowState.CurrentRows)
            ' The sort columns are listed in the same order as the two values passed to FindRows
            ' in GetCrossTerminalByCrossConnectGUIDAndTerminalGUID; the two orders must match.
            m_dvCrossTerminalByCrossConnectGUID_TerminalGUID = New System.Data.DataView(m_dtCrossTerminal, String.Empty, m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.CrossConnectGUID, False) & "," & m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.TerminalGUID, False), System.Data.DataViewRowState.CurrentRows)

            Using dataLoader As New DAODataCommand.DataLoaderAllRecords(Of Schema.CrossPath)
                dataLoader.ConnectionManager = cnxGeneral
                m_dtCrossPath = dataLoader.LoadTable()
            End Using

            ' Views 
            m_dvCrossPathByCrossConnectGUID = New System.Data.DataView(m_dtCrossPath, String.Empty, m_schCrossPath.Fn(Schema.CrossPath.Fields.CrossConnectGUID, False), System.Data.DataViewRowState.CurrentRows)
            m_dvCrossPathByCrossTerminalGUID = New System.Data.DataView(m_dtCrossPath, String.Empty, m_schCrossPath.Fn(Schema.CrossPath.Fields.CrossTerminalGUID, False), System.Data.DataViewRowState.CurrentRows)

            Using dataLoader As New DAODataCommand.DataLoaderAllRecords(Of Schema.ConnectionMultiple)
                dataLoader.ConnectionManager = cnxGeneral
                m_dtConnectionMultiple = dataLoader.LoadTable()
                ' This key on GUID is what GetConnectionMultipleRecord's Rows.Find searches.
                m_dtConnectionMultiple.PrimaryKey = New System.Data.DataColumn() {m_dtConnectionMultiple.Columns(m_schConnectionMultiple.Fn(Schema.ConnectionMultiple.Fields.GUID, False))}
            End Using

            Using dataLoader As New DAODataCommand.DataLoaderAllRecords(Of Schema.View.AssignmentList)
                dataLoader.ConnectionManager = cnxGeneral
                m_dtAssignmentList = dataLoader.LoadTable()
                ' The assignment list is used only to label log messages in
                ' GetCrossConnectUserFriendlyString.
                m_dtAssignmentList.PrimaryKey = New System.Data.DataColumn() {m_dtAssignmentList.Columns(m_schAssignmentList.Fn(Schema.View.AssignmentList.Fields.GUID))}
            End Using

        End Sub

        ''' <summary>
        ''' Builds an UPDATE that sets Position on the CrossTerminal row with a given GUID.
        ''' UpdateCrossTerminalPosition writes the position to parameter 0 and the GUID to parameter
        ''' 1, so the SET expression must stay ahead of the WHERE expression.
        ''' </summary>
        Private Function CreateCommandUpdateCrossTerminalPosition(ByVal cnx As IConnectionManager) As System.Data.Common.DbCommand
            Dim csb As ICommandBuilder

            csb = CType(cnx, IBuilderProvider).CreateCommandBuilder()
            csb.AddRawSQLText("UPDATE ")
            csb.AddRawSQLText(m_schCrossTerminal.TableName())
            csb.AddSQLSetExpression(m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.Position, False), "=", 0, System.Data.DbType.Int32)
            csb.AddWhereClause()
            csb.AddSQLExpression(m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.GUID, False), "=", Guid.Empty, System.Data.DbType.Guid)

            Return csb.BuildDbCommand(True)
        End Function

        Private Sub UpdateCrossTerminalPosition(ByVal recordGuid As System.Guid, ByVal newPosition As Integer, ByVal cnxGeneral As IConnectionManager, ByVal dCmdUpdate As System.Data.Common.DbCommand, ByVal drCrossConnect As System.Data.DataRow)
            dCmdUpdate.Parameters.Item(0).Value = newPosition
            dCmdUpdate.Parameters.Item(1).Value = recordGuid
            ' Zero affected rows means no CrossTerminal row has this GUID. This is logged, and the
            ' caller's loop goes on with the other terminals.
            If dCmdUpdate.ExecuteNonQuery() = 0 Then LogError(cnxGeneral, GetCrossConnectUserFriendlyString(drCrossConnect) & ". Failed to update terminal position for Cross Terminal record. CrossTerminal.GUID = " & recordGuid.ToString())
        End Sub

        ' Data GET Routines
        Private Function GetCrossTerminalRecords(ByVal crossConnectGUID As Object) As System.Data.DataRowView()
            Return m_dvCrossTerminalByCrossConnectGUID.FindRows(crossConnectGUID)
        End Function

        ''' <summary>
        ''' Collects the TerminalGUID that each cross path of this cross connect leads into, via the
        ''' connection multiple of its InMultipleGUID. It then returns the first cross terminal
        ''' whose TerminalGUID is not in that list, meaning one that no path enters. If several
        ''' qualify, only the first in the array is used, and any the walk does not reach make the
        ''' connect count as having orphans.
        ''' </summary>
        Private Function GetCrossTerminalFirstRecord(ByVal crossConnectGUID As Object, ByVal drvCrossTerminalRecords() As System.Data.DataRowView) As System.Data.DataRowView
            Dim drvCrossPathList() As System.Data.DataRowView = GetCrossPathForCrossConnect(crossConnectGUID)
            Dim terminalGuidList As New System.Collections.Generic.List(Of System.Guid)

            For Each drvCrossPath As System.Data.DataRowView In drvCrossPathList
                Dim drConnectionMultiple As System.Data.DataRow = GetConnectionMultipleRecord(drvCrossPath(m_schCrossPath.Fn(Schema.CrossPath.Fields.InMultipleGUID, False)))

                ' A path whose multiple is not found adds nothing, so the terminal it would have
                ' entered can still be picked as the start.
                If Not drConnectionMultiple Is Nothing Then terminalGuidList.Add(GuidHelper.ObjectToGuid(drConnectionMultiple(m_schConnectionMultiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGUID, False))))
            Next

            Dim crossTerminalTerminalGuid As String = m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.TerminalGUID, False)
            Dim crossTerminalTerminalGuidObjValue As Object

            For Each drvCrossTerminal As System.Data.DataRowView In drvCrossTerminalRecords
                crossTerminalTerminalGuidObjValue = drvCrossTerminal(crossTerminalTerminalGuid)
                If terminalGuidList.Contains(GuidHelper.ObjectToGuid(crossTerminalTerminalGuidObjValue)) = False Then
                    Return drvCrossTerminal
                End If
            Next

            Return Nothing

        End Function

        Private Function GetCrossPathForCrossConnect(ByVal crossConnectGUID As Object) As System.Data.DataRowView()
            Return m_dvCrossPathByCrossConnectGUID.FindRows(crossConnectGUID)
        End Function

        Private Function GetCrossPathForCrossTerminal(ByVal crossTerminalGUID As Object) As System.Data.DataRowView()
            Return m_dvCrossPathByCrossTerminalGUID.FindRows(crossTerminalGUID)
        End Function

        Private Function GetConnectionMultipleRecord(ByVal connectionMultipleGUID As Object) As System.Data.DataRow
            Return m_dtConnectionMultiple.Rows.Find(connectionMultipleGUID)
        End Function

        ' Value Selectors Routines
        Private Function GetCrossConnectRecordGUID(ByVal drCrossConnect As System.Data.DataRow) As Object
            Return drCrossConnect(m_schCrossConnect.Fn(Schema.CrossConnect.Fields.GUID, False))
        End Function

        Private Function GetCrossTerminalRecordGUID(ByVal drCrossTerminal As System.Data.DataRow) As Object
            Return drCrossTerminal(m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.GUID, False))
        End Function

        ''' <summary>
        ''' Wraps the DataRow overload and converts the value with GuidHelper so it can serve as a
        ''' dictionary key.
        ''' </summary>
        Private Function GetCrossTerminalRecordGUID(ByVal drvCrossTerminal As System.Data.DataRowView) As System.Guid
            Return GuidHelper.ObjectToGuid(GetCrossTerminalRecordGUID(drvCrossTerminal.Row))
        End Function

        Private Function GetCrossPathInMultipleGUID(ByVal drvCrossPath As System.Data.DataRowView) As Object
            Return drvCrossPath(m_schCrossPath.Fn(Schema.CrossPath.Fields.InMultipleGUID, False))
        End Function

        Private Function GetConnectionMultipleTerminalGUID(ByVal drConnectionMultiple As System.Data.DataRow) As Object
            Return drConnectionMultiple(m_schConnectionMultiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGUID, False))
        End Function

        Private Function GetCrossTerminalByCrossConnectGUIDAndTerminalGUID(ByVal crossConnectGUID As Object, ByVal terminalGUID As Object) As System.Data.DataRowView()
            ' The values are passed in the view's sort-column order: CrossConnectGUID, then
            ' TerminalGUID.
            Return m_dvCrossTerminalByCrossConnectGUID_TerminalGUID.FindRows(New Object() {crossConnectGUID, terminalGUID})
        End Function

        ''' <summary>
        ''' Returns False at the first cross terminal of this connect that is missing from the
        ''' dictionary. Otherwise it also removes each entry whose computed position equals the
        ''' stored Position, leaving only the changes. The loop runs over the row array, not the
        ''' dictionary, so removing keys inside it is allowed.
        ''' </summary>
        Private Function IsAllCrossTerminalRecordsHit_RemoveUnmodifiedPositionRecords(ByVal dictCrossTerminalProcessedGUID As Generic.Dictionary(Of System.Guid, Integer), ByVal drvCrossTerminalRecordList() As System.Data.DataRowView) As Boolean
            For Each drvCrossTerminal As System.Data.DataRowView In drvCrossTerminalRecordList
                If Not dictCrossTerminalProcessedGUID.ContainsKey(GetCrossTerminalRecordGUID(drvCrossTerminal)) Then Return False

                If dictCrossTerminalProcessedGUID.Item(GetCrossTerminalRecordGUID(drvCrossTerminal)) = CType(drvCrossTerminal(m_schCrossTerminal.Fn(Schema.CrossTerminal.Fields.Position, False)), Integer) Then
                    ' The position were not modified. Thus, we remove this record from the dictionary.
                    dictCrossTerminalProcessedGUID.Remove(GetCrossTerminalRecordGUID(drvCrossTerminal))
                End If
            Next

            Return True
        End Function

        Private Sub DoUpdateCrossTerminalPositions(ByVal dictCrossTerminalProcessedGUID As Generic.Dictionary(Of System.Guid, Integer), ByVal cnxGeneral As IConnectionManager, ByVal dCmdUpdateCrossTerminal As System.Data.Common.DbCommand, ByVal drCrossConnect As System.Data.DataRow)
            ' Runs one UPDATE per remaining entry, and each is executed separately.
            For Each crossTerminalRecordGUID As System.Guid In dictCrossTerminalProcessedGUID.Keys
                UpdateCrossTerminalPosition(crossTerminalRecordGUID, dictCrossTerminalProcessedGUID.Item(crossTerminalRecordGUID), cnxGeneral, dCmdUpdateCrossTerminal, drCrossConnect)
            Next
        End Sub

        ''' <summary>
        ''' Builds the label used in log messages from the assignment list row for the connect's
        ''' AssignmentGUID. Example: Item_Type "Cable" and Item_Number_or_Name "12" give "Cable:
        ''' 12", with ", Port: 3" appended when Port is 3 rather than null. With no assignment row,
        ''' the label falls back to the cross connect's GUID.
        ''' </summary>
        Private Function GetCrossConnectUserFriendlyString(ByVal drCrossConnect As System.Data.DataRow) As String
            Dim drAssignmentList As System.Data.DataRow = m_dtAssignmentList.Rows.Find(drCrossConnect(m_schCrossConnect.Fn(Schema.CrossConnect.Fields.AssignmentGUID, False)))
            If drAssignmentList Is Nothing Then Return "Cross Connect GUID = " & StringManip.ObjectToCStr(GetCrossConnectRecordGUID(drCrossConnect))

            Dim strReturn As String = StringManip.ObjectToCStr(drAssignmentList(m_schAssignmentList.Fn(Schema.View.AssignmentList.Fields.Item_Type))) & ": " & StringManip.ObjectToCStr(drAssignmentList(m_schAssignmentList.Fn(Schema.View.AssignmentList.Fields.Item_Number_or_Name)))
            If drAssignmentList(m_schAssignmentList.Fn(Schema.View.AssignmentList.Fields.Port)) Is DBNull.Value = False Then strReturn &= ", Port: " & StringManip.ObjectToCStr(drAssignmentList(m_schAssignmentList.Fn(Schema.View.AssignmentList.Fields.Port)))

            Return strReturn
        End Function

        ''' <summary>
        ''' Inserts one ServiceExceptionLog row per message straight away, on the same connection.
        ''' Action, System and Description are fixed text, and each row gets a new GUID and the
        ''' current local time.
        ''' </summary>
        Private Sub LogError(ByVal cnxGeneral As IConnectionManager, ByVal strError As String)
            Dim schLog As New Schema.ServiceExceptionLog
            Dim iCmd As IInsertCommandBuilder = CType(cnxGeneral, IBuilderProvider).CreateInsertCommandBuilder(schLog.TableName)

            With iCmd
                .AddField(schLog.Fn(Schema.ServiceExceptionLog.Fields.Action, False), "Connectivity Terminal Position Repair", DbType.String)
                .AddField(schLog.Fn(Schema.ServiceExceptionLog.Fields.Date_Time, False), Date.Now, DbType.DateTime)
                .AddField(schLog.Fn(Schema.ServiceExceptionLog.Fields.Message, False), strError, DbType.String)
                .AddField(schLog.Fn(Schema.ServiceExceptionLog.Fields.System, False), "DB Conversion", DbType.String)
                .AddField(schLog.Fn(Schema.ServiceExceptionLog.Fields.Description, False), "This Cross Connect needs to be fixed manually.", DbType.String)
                .AddField(schLog.Fn(Schema.ServiceExceptionLog.Fields.GUID, False), Guid.NewGuid(), DbType.Guid)
            End With

            Using dCmd As System.Data.Common.DbCommand = iCmd.BuildDbCommand(True)
                dCmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
