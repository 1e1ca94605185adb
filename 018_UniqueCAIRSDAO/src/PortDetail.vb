' Defines the data-access object for port detail records, layered on DAOBase, which receives this
' entity's action keys, display keys, sort field and parent link from Settings.
' ManageCustomActionKey routes extra action keys to handlers that read inputs from the ModelState
' hash table and write results back under keys such as ReturnValue, DataSet, Bad and PortName. SQL
' is assembled piece by piece with DAOCommandBuilder and run through a DAOHelper created per call
' or passed in by the caller. Synchronisation with a switch runs through Do_PerformSync, which
' stores the caller's privileges in m_UserPrivs and then re-enters ProcessRequest with new INSERT,
' DELETE or SELECT-then-UPDATE model states for each sync row. The shared GetPortType overloads
' resolve a port name to its GUID and then to its card type.
Imports System.Data.Common
Imports System.Collections.Generic
Imports System.Data
Imports UniqueBase = Unique.CoreBase
Imports ZenleMex
Imports SchemaLibrary = Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Privileges
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Core.Controller
Imports Unique.CAIRS.DAO.OracleDAO

''' <summary>
''' Requests that ManageCustomActionKey does not recognise go to DAOBase, which works from the
''' configuration built in Settings.
''' </summary>
Public Class PortDetail
    Inherits DAOBase

    ''' <summary>
    ''' Settings is Shared because its result must exist before MyBase.New runs, and instance
    ''' members cannot be used as arguments to the base constructor call.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings())
    End Sub


    #Region " Protected "

    ''' <summary>
    ''' Builds the configuration handed to DAOBase: a display name, a default sort on Port_Name, the
    ''' PortDetail schema, PortGroupGuid as the link to each port's parent group, and the action and
    ''' display keys for this entity.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim helper As New DAOBase.DAOBaseHelper("Port Details", DAOBase.DAOBaseHelper.Options.None)
        helper.PrimarySortField = SchemaLibrary.PortDetail.Fields.Port_Name.ToString()
        helper.SourceSchema = New SchemaLibrary.PortDetail
        helper.ParentGuidFieldName = SchemaLibrary.PortDetail.Fields.PortGroupGuid.ToString()
        helper.Actions.SelectKey = "PortDetail.SELECT"
        helper.Actions.InsertKey = "PortDetail.INSERT"
        helper.Actions.DeleteKey = "PortDetail.DELETE"
        helper.Actions.UpdateKey = "PortDetail.UPDATE"
        helper.Actions.ListKey = "PortDetail.LIST"
        helper.Actions.InsertBeginKey = "PortDetail.INSERT.BEGIN"
        helper.Displays.InsertUpdate = "PortDetail.InsertUpdate"
        helper.Displays.List = "PortDetail.List"

        Return helper
    End Function

    ''' <summary>
    ''' Matches the action key exactly, so any difference in spelling or case falls through to the
    ''' base class. Do_PerformSync receives the current m_UserPrivs, which it then assigns back to
    ''' m_UserPrivs before processing rows.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "PortDetail.UPDATE.RECEIVE.PORTS_FROM_SWITCH"
                Do_ReceivePorts(p_modelState)
            Case "PortDetail.UPDATE.REQUEST.PORTS_FROM_SWITCH.BEGIN"
                Do_RequestPortBegin(p_modelState)
            Case "PortDetail.UPDATE.REQUEST.PORTS_FROM_SWITCH"
                Do_RequestPorts(p_modelState)
            Case "PortDetail.UPDATE.AVAILPORTSBYSWITCH.LIST"
                Do_ListAvailPortsBySwitch(p_modelState)
            Case "PortDetail.SELECT.GETPORTNAME"
                Do_GetPortName(p_modelState)
            Case "PortDetail.SELECT.PortUsage"
                Do_GetPortUsage(p_modelState)
            Case "PortDetail.UPDATE.PerformSync"
                Do_PerformSync(p_modelState, m_UserPrivs)
            Case "PortDetail.DELETE.RangeBySearch"
                DoDeleteRangeBySearch(p_modelState)
            Case "PortDetail.LIST.PortStatus"
                Do_ListPortStatus(p_modelState)
            Case "PortDetail.INSERT.BEGIN.Import"
                Do_InsertBeginRangeImport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Deletes every PortDetail row that matches a search group in one transaction and reports the
    ''' number of rows removed. The group must be stored in the hash table under
    ''' "SearchController_SearchGroup".
    ''' </summary>
    Private Sub DoDeleteRangeBySearch(ByVal p_modelState As ModelState)
        Dim sg = DirectCast(p_modelState.HashTable("SearchController_SearchGroup"), Group)

        If sg Is Nothing Then
            Throw New System.ApplicationException("Search group required when deleting a range of ports.")
        End If

        Dim sch = New SchemaLibrary.PortDetail
        Dim daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        ' The statement is plain "DELETE FROM <table>" followed by the WHERE clause that
        ' AddWhereClauseFromSearchGroup produces from the group's items.
        sqlBuilder.AddRawSQLText("DELETE FROM ")
        sqlBuilder.AddRawSQLText(sch.TableName)
        sqlBuilder.AddWhereClauseFromSearchGroup(sg, Keyword.Where)
        Dim deleteCount = 0
        Using connection = daoHelper.DB.CreateConnection()
            connection.Open()

            Using cmd = sqlBuilder.BuildDbCommand(True)
                Using trans = connection.BeginTransaction()
                    ' The command is built without a connection, so the connection and transaction
                    ' are attached here. ADO.NET requires a command's Transaction to belong to its
                    ' connection while that connection has a pending transaction.
                    cmd.Connection = connection
                    cmd.Transaction = trans
                    Try
                        deleteCount = cmd.ExecuteNonQuery()
                        trans.Commit()
                    Catch ex As DbException
                        ' A DbException is rolled back and rethrown with a message about
                        ' ports in use. The Using blocks dispose the transaction and
                        ' connection on any other exception.
                        trans.Rollback()
                        ' The original DbException stays available as the inner exception.
                        Throw New System.ApplicationException("Failed to delete port range.  Some ports may be in use.", ex)
                    End Try
                End Using
            End Using

            ' Reached only after a successful commit. For example, a search group that matches 12
            ' ports stores 12 here, and a group that matches nothing stores 0.
            p_modelState.HashTable("ReturnValue") = deleteCount
        End Using
    End Sub

    ''' <summary>
    ''' Adds extra filters chosen by an optional "PortSearchKey" entry, then runs the normal list
    ''' search. The filter is added to the searchGroup object the caller passed in. A missing key,
    ''' or any value other than "PortShowBad", leaves the group unchanged.
    ''' </summary>
    Protected Overloads Overrides Function DoList_WithSearch(ByVal p_modelState As Utilities.ModelState, ByVal searchGroup As Utilities.Search.Group, ByVal displayKeyList As String, Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Utilities.Search.Group = Nothing) As System.Data.DataSet
        If p_modelState.HashTable.Contains("PortSearchKey") Then
            Dim portSearchKey = p_modelState.HashTable("PortSearchKey").ToString()
            Select Case (portSearchKey)
                Case "PortShowBad"
                    Dim sch = New SchemaLibrary.PortDetail
                    ' Restricts the list to ports whose Bad flag equals True.
                    searchGroup.AddItemToSearch(New Item(sch.Fn(SchemaLibrary.PortDetail.Fields.Bad, False), "=", True, DbType.Boolean, "", SimpleSqlFunctionType.None))
                    Exit Select

            End Select
        End If
        Return MyBase.DoList_WithSearch(p_modelState, searchGroup, displayKeyList, sqlOrderByClause, customDropDownSearchGroup)


    End Function

    Private Sub Do_RequestPortBegin(ByVal p_modelState As Utilities.ModelState)

    End Sub

    Private Sub Do_RequestPorts(ByVal p_modelState As Utilities.ModelState)
        ' Sends the request through SwitchRequest.ToSwitch, which receives the whole model state
        ' together with the current user privileges.
        Dim sr As New SwitchRequest
        Dim sc As New SwitchScript
        Dim switchGUID As Guid = DirectCast(p_modelState.HashTable("SwitchGUID"), Guid)


        If (sr.ToSwitch(p_modelState, m_UserPrivs)) Then

        End If


    End Sub

    Private Sub Do_ReceivePorts(ByVal p_modelState As Utilities.ModelState)

    End Sub

    ''' <summary>
    ''' Polls the PortImport table for this switch until the number of imported rows stops changing
    ''' or five minutes (300000 ms) have passed. It returns at once when no rows exist yet.
    ''' </summary>
    Private Sub GetDumppedPorts(ByVal switchGUID As Guid)
        Dim ImportSSchema As New SchemaLibrary.PortImport
        Dim dt As New DataTable
        Dim ctr As Integer = 0
        Dim MaxTaken As Boolean = False
        Dim PortImportTimer As New Stopwatch

        ctr = GetDumppedPortCount(switchGUID)
        If ctr = 0 Then
            Return
        Else
            PortImportTimer.Start()
            ' Each pass reads the count, and PortCountIsFinished then reads it again. For example,
            ' 100 then 140 means rows are still arriving, so it waits 15 s and loops; 140 then 140
            ' ends the loop.
            Do
                ctr = GetDumppedPortCount(switchGUID)
                If PortCountIsFinished(switchGUID, ctr) Then
                    MaxTaken = True
                    PortImportTimer.Stop()
                End If
                ' The timer is checked after each pass, including the 15 s wait, so the total time
                ' can go past five minutes by up to one wait plus the query time.
                If PortImportTimer.ElapsedMilliseconds > 300000 Then
                    MaxTaken = True
                    Exit Do
                End If
            Loop Until MaxTaken = True
        End If

    End Sub

    ''' <summary>
    ''' Compares a fresh count with the count the caller just read. Equal counts mean the import has
    ''' settled. A higher count means rows are still arriving, so it blocks the current thread for
    ''' 15000 ms before returning, which paces the polling loop in GetDumppedPorts.
    ''' </summary>
    Private Function PortCountIsFinished(ByVal switchGuid As Guid, ByVal currentCount As Integer) As Boolean
        Dim newCount As Integer = GetDumppedPortCount(switchGuid)
        Dim waitIntervalMilliseconds As Integer = 15000
        If (newCount = currentCount) Then
            Return True
        ElseIf (newCount > currentCount) Then
            Threading.Thread.Sleep(waitIntervalMilliseconds)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads every PortImport row for the switch into a new DataSet and returns its first table.
    ''' </summary>
    Private Function DoGetDumppedPorts(ByVal switchGUID As Guid) As DataTable

        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim PISchema As New SchemaLibrary.PortImport
        Dim ds As New System.Data.DataSet
        Dim da As System.Data.Common.DbDataAdapter
        Dim daoCB As DAOHelper.DAOCommandBuilder
        Dim con As DbConnection

        da = dao.GetAdapterWithCommandBuilder()
        con = dao.DB.CreateConnection
        daoCB = New DAOHelper.DAOCommandBuilder(dao)

        daoCB.AddRawSQLText("SELECT * ")
        daoCB.AddRawSQLText(String.Concat(" FROM ", PISchema.TableName))
        daoCB.AddRawSQLText(" WHERE ")
        daoCB.AddSQLExpression(PISchema.Fn(SchemaLibrary.PortImport.Fields.SwitchGuid, True), "=", switchGUID, DbType.Guid)

        da.SelectCommand = daoCB.BuildDbCommand(True)
        da.SelectCommand.Connection = con
        ' DbDataAdapter.Fill opens a closed connection itself and closes it again afterwards, so
        ' the connection is never opened explicitly here.
        da.Fill(ds)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' ExecuteScalar returns the single COUNT(*) value. COUNT never yields NULL, so a switch with
    ''' no imported rows gives 0 rather than an error.
    ''' </summary>
    Private Function GetDumppedPortCount(ByVal switchGuid As Guid) As Integer
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As DbCommand
        Dim ct As Integer

        cmd = GetDumppedPortCountCommand(dao, switchGuid)
        ct = CType(dao.DB.ExecuteScalar(cmd), Integer)

        Return ct
    End Function

    ''' <summary>
    ''' Builds "SELECT Count(*) ... WHERE SwitchGuid = &lt;value&gt;" against the PortImport table,
    ''' with the switch GUID supplied as a DbType.Guid value.
    ''' </summary>
    Private Function GetDumppedPortCountCommand(ByVal daoHelper As DAOHelper, ByVal switchGuid As Guid) As DbCommand
        Dim PISchema As New SchemaLibrary.PortImport
        Dim daoCB As New DAOHelper.DAOCommandBuilder(daoHelper)

        daoCB.AddRawSQLText("SELECT Count(*) as TheNumberOfPorts ")
        daoCB.AddRawSQLText(String.Concat(" FROM ", PISchema.TableName))
        daoCB.AddRawSQLText(" WHERE ")
        daoCB.AddSQLExpression(PISchema.Fn(SchemaLibrary.PortImport.Fields.SwitchGuid, True), "=", switchGuid, DbType.Guid)

        Return daoCB.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' The hash table's "GUID" entry holds a switch GUID here, not a port GUID. The available-port
    ''' display is built for that switch and filtered by the user's privileges.
    ''' </summary>
    Private Sub Do_ListAvailPortsBySwitch(ByVal modState As ModelState)
        Dim p_switchGUID As Guid = DirectCast(modState.HashTable("GUID"), Guid)
        Dim dispHelper As New DisplayBuilderHelper
        Dim ds = dispHelper.BuildDisplayDataByUserPrivileges("PortAvailableBySwitchAndSite.List", m_UserPrivs, p_switchGUID, SchemaLibrary.View.PortAvailableBySwitchAndSite.Fields.SwitchGuid.ToString(), Nothing, Nothing, Nothing)

        ' Add fails if the model state already holds a "DataSet" entry, unlike the indexer
        ' assignment used for ReturnValue in DoDeleteRangeBySearch.
        modState.HashTable.Add("DataSet", ds)

    End Sub

    ''' <summary>
    ''' Selects the full PortDetail rows of every port whose port group belongs to the given switch,
    ''' by joining PortDetail.PortGroupGuid to PortGroup.GUID. The switch value is added as a
    ''' DbType.Guid parameter after the literal "= ".
    ''' </summary>
    Private Function GetListAvailPortsBySwitchCommand(ByVal dao As DAOHelper, ByVal switchGuid As Object) As DbCommand

        Dim sch = New SchemaLibrary.PortDetail
        Dim schPG = New SchemaLibrary.PortGroup
        Dim daoCmdBuilder As DAOHelper.DAOCommandBuilder
        daoCmdBuilder = New DAOHelper.DAOCommandBuilder(dao)

        daoCmdBuilder.AddRawSQLText(String.Concat("select ", sch.TableName, ".* from ", sch.TableName))

        daoCmdBuilder.AddRawSQLText(String.Concat(" inner join ", schPG.TableName, " on ", sch.Fn(SchemaLibrary.PortDetail.Fields.PortGroupGuid, True)))

        daoCmdBuilder.AddRawSQLText(String.Concat(" = ", schPG.Fn(SchemaLibrary.PortGroup.Fields.GUID, True), " where "))

        daoCmdBuilder.AddRawSQLText(String.Concat(schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, True), " = "))
        daoCmdBuilder.AddSQLParameter(schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, False), switchGuid, DbType.Guid)
        Return daoCmdBuilder.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Looks up one port's Bad flag and name. When the GUID matches no row, neither "Bad" nor
    ''' "PortName" is added, so callers must check for the keys before reading them.
    ''' </summary>
    Private Sub Do_ListPortStatus(ByVal modState As ModelState)
        ' GuidHelper.ObjectToGuid converts the hash entry rather than casting it directly, so the
        ' entry need not already be a boxed Guid.
        Dim portGuid As Guid = GuidHelper.ObjectToGuid(modState.HashTable("GUID"))
        Dim daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim sqlCmd As DbCommand
        Dim sch = New SchemaLibrary.PortDetail
        sqlCmd = GetPortStatusCommand(daoHelper, portGuid)
        Dim ds As DataSet = daoHelper.DB.ExecuteDataSet(sqlCmd)
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            modState.HashTable.Add("Bad", ds.Tables(0).Rows(0)(sch.Fn(SchemaLibrary.PortDetail.Fields.Bad, False)))
            modState.HashTable.Add("PortName", ds.Tables(0).Rows(0)(sch.Fn(SchemaLibrary.PortDetail.Fields.Port_Name, False)))
        End If
    End Sub

    ''' <summary>
    ''' Builds "SELECT Bad, Port_Name FROM &lt;PortDetail table&gt; WHERE GUID = &lt;port&gt;",
    ''' returning at most the columns Do_ListPortStatus reads back by the same names.
    ''' </summary>
    Private Function GetPortStatusCommand(ByVal daoHelper As DAOHelper, ByVal portGuid As Guid) As DbCommand
        Dim sch = New SchemaLibrary.PortDetail
        Dim daoCB As New DAOHelper.DAOCommandBuilder(daoHelper)

        daoCB.AddRawSQLText(String.Concat("SELECT ", sch.Fn(SchemaLibrary.PortDetail.Fields.Bad, False), ",", sch.Fn(SchemaLibrary.PortDetail.Fields.Port_Name, False)))
        daoCB.AddRawSQLText(String.Concat(" FROM ", sch.TableName))
        daoCB.AddRawSQLText(" WHERE ")
        daoCB.AddSQLExpression(sch.Fn(SchemaLibrary.PortDetail.Fields.GUID, True), "=", portGuid, DbType.Guid)

        Return daoCB.BuildDbCommand(True)
    End Function

    ''' <summary>
    ''' Convenience overload that creates its own DAOHelper. The overload that takes a DAOHelper
    ''' lets a caller reuse one helper across several lookups.
    ''' </summary>
    Friend Shared Function GetPortType(ByVal portName As String, ByVal switchGuid As Guid, ByVal switchType As Integer) As Integer
        Dim daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Return GetPortType(portName, switchGuid, switchType, daoHelper)
    End Function

    ''' <summary>
    ''' Resolves a port name on a switch to its GUID through the PortsBySwitch view, then returns
    ''' that port's card type. A name that is not found gives 3 when switchType is 5 and -1 for any
    ''' other switch type.
    ''' </summary>
    Friend Shared Function GetPortType(ByVal portName As String, ByVal switchGuid As Guid, ByVal switchType As Integer, ByVal daoHelper As DAOHelper) As Integer
        Dim daoCB As DAOHelper.DAOCommandBuilder
        daoCB = New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCB.AddRawSQLText(String.Concat("SELECT ", SchemaLibrary.View.PortsBySwitch.Fields.GUID.ToString(), " FROM PortsBySwitch WHERE "))
        daoCB.AddSQLExpression(SchemaLibrary.View.PortsBySwitch.Fields.SwitchGuid.ToString(), "=", switchGuid, DbType.Guid)
        daoCB.AddRawSQLText(" AND ")
        daoCB.AddSQLExpression(SchemaLibrary.View.PortsBySwitch.Fields.Port_Name.ToString(), "=", portName, DbType.String)
        Dim guidValue As Object = daoHelper.DB.ExecuteScalar(daoCB.BuildDbCommand(True))
        Dim portGuid As Guid
        ' ExecuteScalar returns Nothing when no row matches and DBNull when the column is NULL.
        ' Both become Guid.Empty, which the next test treats as "port not found".
        If guidValue Is System.DBNull.Value OrElse guidValue Is Nothing Then portGuid = Guid.Empty Else portGuid = DirectCast(guidValue, Guid)
        If portGuid = Guid.Empty AndAlso switchType = 5 Then
            Return 3
        ElseIf portGuid = Guid.Empty Then
            Return -1
        Else
            Return GetPortType(portGuid, switchGuid, switchType, daoHelper)
        End If
    End Function

    Friend Shared Function GetPortType(ByVal portGuid As Guid, ByVal switchGuid As Guid, ByVal switchType As Integer) As Integer
        Dim daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Return GetPortType(portGuid, switchGuid, switchType, daoHelper)
    End Function

    ''' <summary>
    ''' Returns the Card_Type of the given port on the given switch as an Integer, or -1 when no row
    ''' matches or the value is NULL.
    ''' </summary>
    Friend Shared Function GetPortType(ByVal portGuid As Guid, ByVal switchGuid As Guid, ByVal switchType As Integer, ByVal daoHelper As DAOHelper) As Integer
        Dim daoCB As DAOHelper.DAOCommandBuilder
        daoCB = New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCB.AddRawSQLText(String.Concat("SELECT ", SchemaLibrary.View.PortsBySwitch.Fields.Card_Type.ToString(), " FROM PortsBySwitch WHERE "))
        daoCB.AddSQLExpression(SchemaLibrary.View.PortsBySwitch.Fields.SwitchGuid.ToString(), "=", switchGuid, DbType.Guid)
        daoCB.AddRawSQLText(" AND ")
        daoCB.AddSQLExpression(SchemaLibrary.View.PortsBySwitch.Fields.GUID.ToString(), "=", portGuid, DbType.Guid)
        Dim obj As Object = daoHelper.DB.ExecuteScalar(daoCB.BuildDbCommand(True))
        If obj Is System.DBNull.Value OrElse obj Is Nothing Then
            Return -1
        Else
            Return CInt(obj)
        End If
    End Function

    ''' <summary>
    ''' Stores the Port_Name of the port whose GUID is in the hash table under "ReturnValue". When
    ''' no row matches, ExecuteScalar yields Nothing, and that is what gets stored.
    ''' </summary>
    Private Sub Do_GetPortName(ByVal modState As ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim daoCB As New DAOHelper.DAOCommandBuilder(dao)
        daoCB.AddRawSQLText(String.Concat("SELECT ", SchemaLibrary.PortDetail.Fields.Port_Name.ToString(), " FROM PortDetail WHERE ", SchemaLibrary.PortDetail.Fields.GUID.ToString(), " = "))
        daoCB.AddSQLParameter(SchemaLibrary.PortDetail.Fields.GUID.ToString(), modState.HashTable("GUID"), DbType.Guid)
        Dim cmd = daoCB.BuildDbCommand(True)
        modState.HashTable.Add("ReturnValue", dao.DB.ExecuteScalar(cmd))
    End Sub

    ''' <summary>
    ''' Produces one summary row per card type for a switch: total, used, free and bad counts plus
    ''' their fractions of the total. Ports are restricted to port groups on the switch, and a
    ''' SetMain row pointing at a port marks it as used.
    ''' </summary>
    Private Sub Do_GetPortUsage(ByVal modelState As ModelState)
        If modelState.HashTable.Contains("LoadOnDemand_Request") Then modelState.HashTable.Remove("LoadOnDemand_Request")
        Dim switchGUID As Guid = CType(modelState.HashTable("SwitchGUID"), Guid)
        Dim schPD = New SchemaLibrary.PortDetail()
        Dim schPG = New SchemaLibrary.PortGroup()
        Dim schPF = New SchemaLibrary.View.PortAvailableBySwitchAndSite()
        Dim schPU = New SchemaLibrary.View.PortAssignedBySwitchAndSite()
        Dim dao = New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds = New DataSet()
        Dim daoCB As New DAOHelper.DAOCommandBuilder(dao)

        daoCB.AddRawSQLText("SELECT ")
        ' The first column is the card-type name built from the CardType enum. Its helper ends
        ' with ", " so the count columns can follow directly.
        Do_GetPortUsage_AddPortTypesField(daoCB, switchGUID, schPD, schPG, schPU, schPF)
        Dim schSM As New SchemaLibrary.SetMain
        ' NULLIF turns a Bad value of 0 into NULL, and COUNT skips NULLs, so only ports with a
        ' non-zero Bad value are counted. Used and Free both require Bad = 0, so a bad port counts
        ' only as Bad. A NULL Bad value is counted in none of the three, only in the total.
        Dim [bad] As String = String.Concat("COUNT(NULLIF(", schPD.Fn(SchemaLibrary.PortDetail.Fields.Bad, True), ", 0))")
        Dim free As String = String.Concat("SUM(CASE WHEN ", schSM.Fn(SchemaLibrary.SetMain.Fields.PortGUID, True), " IS NULL AND ", schPD.Fn(SchemaLibrary.PortDetail.Fields.Bad, False), " = 0 THEN 1 ELSE 0 END)")
        Dim used As String = String.Concat("SUM(CASE WHEN ", schSM.Fn(SchemaLibrary.SetMain.Fields.PortGUID, True), " IS NOT NULL AND ", schPD.Fn(SchemaLibrary.PortDetail.Fields.Bad, False), " = 0 THEN 1 ELSE 0 END)")

        Dim total As String = "COUNT(*)"
        daoCB.AddRawSQLText(String.Concat(total, " AS [Total Ports], "))
        daoCB.AddRawSQLText(String.Concat(used, " AS Used, "))
        daoCB.AddRawSQLText(String.Concat(free, " AS Free, "))
        daoCB.AddRawSQLText(String.Concat(bad, " AS Bad, "))
        ' Converting to FLOAT avoids integer division, which would turn 4/10 into 0. With 10 ports
        ' of one card type, 4 used, 5 free and 1 bad, this yields 0.4, 0.5 and 0.1. COUNT(*) is at
        ' least 1 in every group, so the division never has a zero divisor.
        daoCB.AddRawSQLText(String.Concat("CONVERT(FLOAT, ", used, ")/COUNT(*) AS [Percentage Used], "))
        daoCB.AddRawSQLText(String.Concat("CONVERT(FLOAT, ", free, ")/COUNT(*) AS [Percentage Free], "))
        daoCB.AddRawSQLText(String.Concat("CONVERT(FLOAT, ", bad, ")/COUNT(*) AS [Percentage Bad] "))
        daoCB.AddRawSQLText(String.Concat("FROM ", schPD.TableName, " INNER JOIN ", schPG.TableName, " ON "))
        daoCB.AddRawSQLText(String.Concat(schPD.Fn(SchemaLibrary.PortDetail.Fields.PortGroupGuid, True), " = ", schPG.Fn(SchemaLibrary.PortGroup.Fields.GUID, True), " "))
        ' The outer join keeps ports that no SetMain row points at. For those rows
        ' PortGUID is NULL, which is what marks a port as free above.
        daoCB.AddRawSQLText(String.Concat("LEFT OUTER JOIN ", schSM.TableName, " ON "))
        daoCB.AddRawSQLText(String.Concat(schPD.Fn(SchemaLibrary.PortDetail.Fields.GUID, True), " = ", schSM.Fn(SchemaLibrary.SetMain.Fields.PortGUID, True), " WHERE "))
        ' Keeps only port groups whose SwitchGUID equals the requested switch, supplied as a
        ' DbType.Guid value.
        daoCB.AddSQLExpression(schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, True), "=", schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, False), switchGUID, DbType.Guid, True)
        ' Grouping by Card_Type gives one row per card type. The CASE column depends only on
        ' Card_Type, so it is valid in the grouped SELECT.
        daoCB.AddRawSQLText(String.Concat(" GROUP BY ", schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, True)))

        Dim dt As DataTable = Nothing
        ' dt is passed as Nothing and is used as a filled table afterwards, so
        ' DataTableLoader.FillTable supplies the table it loads.
        DataTableLoader.FillTable(dt, dao, daoCB.BuildDbCommand(True))
        ds.Tables.Add(dt)
        modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Emits "(CASE WHEN &lt;Card_Type&gt;=&lt;n&gt; THEN '&lt;name&gt;' ... ELSE '(Unknown)' END)
    ''' AS [Port Types], " with one WHEN for each CardType enum value. For example, a member named X
    ''' with value 2 adds "WHEN &lt;Card_Type&gt;=2 THEN 'X'". Stored numbers that match no member
    ''' show as '(Unknown)'.
    ''' </summary>
    Private Sub Do_GetPortUsage_AddPortTypesField(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal switchGUID As Guid, ByVal schPD As SchemaLibrary.PortDetail, ByVal schPG As SchemaLibrary.PortGroup, ByVal schPU As SchemaLibrary.View.PortAssignedBySwitchAndSite, ByVal schPF As SchemaLibrary.View.PortAvailableBySwitchAndSite)
        Dim ct As SchemaLibrary.PortDetail.CardType
        Dim cardTypeFieldName = schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, True)
        sqlBuilder.AddRawSQLText("(CASE ")
        For Each ct In System.Enum.GetValues(GetType(SchemaLibrary.PortDetail.CardType))
            sqlBuilder.AddRawSQLText("WHEN ")
            sqlBuilder.AddRawSQLText(cardTypeFieldName)
            sqlBuilder.AddRawSQLText("=")
            ' The numeric value of the enum member is written into the SQL, while its name becomes
            ' the quoted label. Adding a member to CardType therefore adds a branch with no change
            ' here.
            sqlBuilder.AddRawSQLText(CInt(ct).ToString())
            sqlBuilder.AddRawSQLText(" THEN ")
            sqlBuilder.AddRawSQLText("'")
            sqlBuilder.AddRawSQLText(ct.ToString())
            sqlBuilder.AddRawSQLText("'")
        Next ct
        sqlBuilder.AddRawSQLText(" ELSE ")
        sqlBuilder.AddRawSQLText("'(Unknown)'")
        sqlBuilder.AddRawSQLText(" END) AS [")
        sqlBuilder.AddRawSQLText("Port Types")
        sqlBuilder.AddRawSQLText("], ")
    End Sub

    Private Sub Do_GetPortUsage_AddTotalPortsField(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal switchGUID As Guid, ByVal schPD As SchemaLibrary.PortDetail, ByVal schPG As SchemaLibrary.PortGroup, ByVal schPU As SchemaLibrary.View.PortAssignedBySwitchAndSite, ByVal schPF As SchemaLibrary.View.PortAvailableBySwitchAndSite)
        ' Count all the port records (both available and assigned):
        sqlBuilder.AddRawSQLText(" Count(*) As [Total Ports], ")
    End Sub

    ''' <summary>
    ''' Appends a subquery column "Used" that counts PortAssignedBySwitchAndSite rows joined to port
    ''' groups on the switch, limited by a Card_Type equality condition. The text ends with ", " so
    ''' another column can follow.
    ''' </summary>
    Private Sub Do_GetPortUsage_AddUsedField(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal switchGUID As Guid, ByVal schPD As SchemaLibrary.PortDetail, ByVal schPG As SchemaLibrary.PortGroup, ByVal schPU As SchemaLibrary.View.PortAssignedBySwitchAndSite, ByVal schPF As SchemaLibrary.View.PortAvailableBySwitchAndSite)
        sqlBuilder.AddRawSQLText(String.Concat(" (Select count(*) from ", schPU.ViewName, " inner join ", schPG.TableName))
        sqlBuilder.AddRawSQLText(String.Concat(" on ", schPU.ViewName, ".", SchemaLibrary.View.PortAssignedBySwitchAndSite.Fields.PortGroupGuid.ToString(), " = ", schPG.TableName, ".", schPG.Fn(SchemaLibrary.PortGroup.Fields.GUID, False)))
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, True), "=", "SwitchGUIDParam", switchGUID, DbType.Guid, True)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddRawSQLText(String.Concat(schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, True), " = ", schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, False), ") AS Used, "))
    End Sub

    ''' <summary>
    ''' Appends a subquery column "Free" built like the Used column, but counting rows of the
    ''' PortAvailableBySwitchAndSite view.
    ''' </summary>
    Private Sub Do_GetPortUsage_AddFreeField(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal switchGUID As Guid, ByVal schPD As SchemaLibrary.PortDetail, ByVal schPG As SchemaLibrary.PortGroup, ByVal schPU As SchemaLibrary.View.PortAssignedBySwitchAndSite, ByVal schPF As SchemaLibrary.View.PortAvailableBySwitchAndSite)
        ' Count the "free" (assigned as "free" to a port type) count.
        sqlBuilder.AddRawSQLText(String.Concat(" (Select count(*) from ", schPF.ViewName, " inner join ", schPG.TableName))
        sqlBuilder.AddRawSQLText(String.Concat(" on ", schPF.ViewName, ".", SchemaLibrary.View.PortAvailableBySwitchAndSite.Fields.PortGroupGuid.ToString(), " = ", schPG.TableName, ".", schPG.Fn(SchemaLibrary.PortGroup.Fields.GUID, False)))
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, True), "=", "SwitchGUIDParam", switchGUID, DbType.Guid, True)
        sqlBuilder.AddRawSQLText(String.Concat(" AND ", schPD.TableName, ".", schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, False), " = ", schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, False), ") AS Free, "))
    End Sub

    ''' <summary>
    ''' Appends "[Percentage Used]": the same assigned-port subquery as the Used column, divided by
    ''' the enclosing query's Count(*) converted to Float so the division is not truncated.
    ''' </summary>
    Private Sub Do_GetPortUsage_AddPercentUsedField(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal switchGUID As Guid, ByVal schPD As SchemaLibrary.PortDetail, ByVal schPG As SchemaLibrary.PortGroup, ByVal schPU As SchemaLibrary.View.PortAssignedBySwitchAndSite, ByVal schPF As SchemaLibrary.View.PortAvailableBySwitchAndSite)
        sqlBuilder.AddRawSQLText(String.Concat(" (Select count(*) from ", schPU.ViewName, " inner join ", schPG.TableName))
        sqlBuilder.AddRawSQLText(String.Concat(" on ", schPU.ViewName, ".", SchemaLibrary.View.PortAssignedBySwitchAndSite.Fields.PortGroupGuid.ToString(), " = ", schPG.TableName, ".", schPG.Fn(SchemaLibrary.PortGroup.Fields.GUID, False)))
        sqlBuilder.AddRawSQLText(" WHERE ")
        sqlBuilder.AddSQLExpression(schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, True), "=", "SwitchGUIDParam", switchGUID, DbType.Guid, True)
        sqlBuilder.AddRawSQLText(" AND ")
        sqlBuilder.AddRawSQLText(String.Concat(schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, True), " = ", schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, False), ")/CONVERT(Float,Count(*)) AS [Percentage Used], "))
    End Sub

    ''' <summary>
    ''' Appends "[Percentage Free]": the available-port count divided by the enclosing query's
    ''' Count(*) as Float. It has no trailing comma, so it must be the last column before FROM.
    ''' </summary>
    Private Sub Do_GetPortUsage_AddPercentAvailableField(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal switchGUID As Guid, ByVal schPD As SchemaLibrary.PortDetail, ByVal schPG As SchemaLibrary.PortGroup, ByVal schPU As SchemaLibrary.View.PortAssignedBySwitchAndSite, ByVal schPF As SchemaLibrary.View.PortAvailableBySwitchAndSite)
        sqlBuilder.AddRawSQLText(String.Concat(" (Select count(*) from ", schPF.ViewName, " inner join ", schPG.TableName))
        sqlBuilder.AddRawSQLText(String.Concat(" on ", schPF.ViewName, ".", SchemaLibrary.View.PortAvailableBySwitchAndSite.Fields.PortGroupGuid.ToString(), " = ", schPG.TableName, ".", schPG.Fn(SchemaLibrary.PortGroup.Fields.GUID, False)))
        sqlBuilder.AddRawSQLText(String.Concat(" WHERE ", schPG.TableName, ".", schPG.Fn(SchemaLibrary.PortGroup.Fields.SwitchGUID, False), " = '", switchGUID.ToString(), "' "))
        sqlBuilder.AddRawSQLText(String.Concat(" AND ", schPD.TableName, ".", schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, False), " = ", schPD.Fn(SchemaLibrary.PortDetail.Fields.Card_Type, False), ")/CONVERT(Float,Count(*)) AS [Percentage Free] "))
    End Sub

    '  This is no different then a regular Do_List really.
    ''' <summary>
    ''' Retrieves the first level of Ports by the given Port Group Id.
    ''' </summary>
    ''' <param name="portGroupGuid">Port Group Guid.</param>
    ''' <returns>DataTable of ports.</returns>
    Friend Overloads Function DoRealListByGroup(ByVal portGroupGuid As Guid) As DataTable
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        ' Creates a new DAOHelper for this single call.
        Return DoRealListByGroup(portGroupGuid, dao)
    End Function


    ''' <summary>
    ''' Selects all PortDetail columns for the ports in one group. A group with no ports gives an
    ''' empty table, not Nothing.
    ''' </summary>
    Friend Overloads Function DoRealListByGroup(ByVal portGroupGuid As Guid, ByVal daoHelper As DAOHelper) As DataTable
        Dim daoCB As DAOHelper.DAOCommandBuilder
        daoCB = New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCB.AddRawSQLText("SELECT * FROM PortDetail WHERE ")
        daoCB.AddSQLExpression(SchemaLibrary.PortDetail.Fields.PortGroupGuid.ToString(), "=", portGroupGuid, DbType.Guid)
        Dim dt As DataTable = Nothing
        DataTableLoader.FillTable(dt, daoHelper, daoCB.BuildDbCommand(True))
        ' The fixed table name gives callers a predictable name, whatever name DataTableLoader
        ' assigned.
        dt.TableName = "PortDetail"
        Return dt

    End Function


    ''' <summary>
    ''' Retrieves the first level of Ports with Auto Synch = Yes by the given Port Group Id.
    ''' </summary>
    ''' <param name="portGroupGuid">Port Group Guid.</param>
    ''' <returns>DataTable of ports.</returns>
    Friend Overloads Function DoRealListByGroupAndSyncYes(ByVal portGroupGuid As Guid) As DataTable
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Return DoRealListByGroupAndSyncYes(portGroupGuid, dao)
    End Function


    ''' <summary>
    ''' Same query as DoRealListByGroup, with an extra condition that keeps only ports whose
    ''' Do_Not_Sync value is False.
    ''' </summary>
    Friend Overloads Function DoRealListByGroupAndSyncYes(ByVal portGroupGuid As Guid, ByVal daoHelper As DAOHelper) As DataTable
        Dim daoCB As DAOHelper.DAOCommandBuilder
        daoCB = New DAOHelper.DAOCommandBuilder(daoHelper)
        daoCB.AddRawSQLText("SELECT * FROM PortDetail WHERE ")
        daoCB.AddSQLExpression(SchemaLibrary.PortDetail.Fields.PortGroupGuid.ToString(), "=", portGroupGuid, DbType.Guid)
        daoCB.AddRawSQLText(" AND ")
        daoCB.AddSQLExpression(SchemaLibrary.PortDetail.Fields.Do_Not_Sync.ToString(), "=", False, DbType.Boolean) 'False = Yes.
        Dim dt As DataTable = Nothing
        DataTableLoader.FillTable(dt, daoHelper, daoCB.BuildDbCommand(True))
        dt.TableName = "PortDetail"
        Return dt


    End Function

    ''' <summary>
    ''' Applies pending switch-sync records for one port detail to the PortDetail table. Each record
    ''' is inserted, deleted or updated through ProcessRequest according to its Record_State, then
    ''' marked in sync. A failure marks only that record as an error, and the loop goes on with the
    ''' next one. "GUID" and "SwitchGUID" must be present in the hash table.
    ''' </summary>
    Public Sub Do_PerformSync(ByVal p_modelState As ModelState, ByVal p_userPrivs As Privileges)
        If Not p_modelState.HashTable.Contains("GUID") Then
            Throw New ArgumentNullException("GUID is a required field")
        End If

        If Not p_modelState.HashTable.Contains("SwitchGUID") Then
            Throw New NullReferenceException("SwitchGUID is a required field")
        End If

        ' When no RecordsToSync value is supplied, records that are out of sync, missing from the
        ' switch or missing locally are all requested. A supplied value is read as an Integer and
        ' converted to the enum.
        Dim recordsToProcess As DTO.Table.SwitchSyncProject.RecordsToSync = DTO.Table.SwitchSyncProject.RecordsToSync.OutOfSync_And_NotInSwitch_And_NotInCAIRS
        If p_modelState.HashTable.Contains("SwitchDataSync.RecordsToSync") Then
            recordsToProcess = CInt(p_modelState.HashTable("SwitchDataSync.RecordsToSync"))
        End If


        Dim detailGuid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim dt As DataTable
        Dim switchGuid As Guid
        Dim autoUpdate As Boolean

        ' Must be set before the loop, because the record handlers pass m_UserPrivs to
        ' ProcessRequest.
        m_UserPrivs = p_userPrivs
        ' Reads the rows of the "PortDetailDataSync" table that belong to detailGuid, matched
        ' through its "GUID" key and filtered by recordsToProcess.
        dt = SwitchSync.GetRecordsToSync(detailGuid, "PortDetailDataSync", "GUID", recordsToProcess)
        switchGuid = CType(p_modelState.HashTable("SwitchGUID"), Guid)

        If Not p_modelState.HashTable.Contains("SwitchDataSync.AutoUpdate") Then
            autoUpdate = False
        Else
            autoUpdate = CType(p_modelState.HashTable("SwitchDataSync.AutoUpdate"), Boolean)
        End If


        ' A row whose Record_State matches none of the three branches is still marked in sync
        ' below without any change being made.
        For i = 0 To dt.Rows.Count - 1
            Try
                If CInt(dt.Rows(i).Item("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_CAIRS Then
                    DoNotInCAIRS(dt.Rows(i))
                ElseIf CInt(dt.Rows(i).Item("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Not_In_Switch Then
                    DoNotInSwitch(dt.Rows(i))
                ElseIf CInt(dt.Rows(i).Item("Record_State")) = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync Then
                    DoOutOfSync(dt.Rows(i))
                End If
                ' Runs only when the handler returned normally. Any exception skips it and goes to
                ' the error branch.
                SwitchSync.SetRecordToInSync(CType(dt.Rows(i).Item("GUID"), Guid), "PortDetailDataSync")
            Catch ex As Exception
                Dim statusError As String
                'if status is nothing then use exception message. 
                If dt.Rows(i).Item("Status") Is System.DBNull.Value Then
                    statusError = "EXCEPTION: " + ex.Message
                Else
                    'if status isn't null then append exception message to status string.

                    statusError = dt.Rows(i).Item("Status").ToString() + ";" + "EXCEPTION: " + ex.Message
                End If
                SwitchSync.SetRecordToError(CType(dt.Rows(i).Item("GUID"), Guid), "PortDetailDataSync", statusError)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Creates a new PortDetail row from a sync record and inserts it through the normal
    ''' PortDetail.INSERT path. The table is built from the PortDetail schema, and each of its
    ''' columns is copied from the sync record column of the same name.
    ''' </summary>
    Private Sub DoNotInCAIRS(ByVal [record] As DataRow)
        Try
            Dim schPortDetail As New SchemaLibrary.PortDetail
            Dim dt As DataTable
            Dim r2 As DataRow
            Dim ds As DataSet
            Dim ms As ModelState

            dt = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(schPortDetail, False, False)
            r2 = dt.NewRow()
            For i = 0 To dt.Columns.Count - 1
                Dim columnKey = dt.Columns(i).ColumnName
                ' The sync record holds the port's own key in a column named after the table plus
                ' "GUID", so the GUID column is read from there.
                If (columnKey = "GUID") Then
                    columnKey = String.Concat(schPortDetail.TableName, "GUID")
                End If

                If columnKey = SchemaLibrary.SwitchSyncCommonFields.Status.ToString() Then
                    ' A NULL Status in the sync record is stored as byte 0 instead of DBNull.
                    If [record](columnKey) Is System.DBNull.Value Then
                        r2(i) = CByte(0)
                    Else
                        r2(i) = [record](columnKey)
                    End If
                Else
                    ' A column missing from the sync record makes the DataRow indexer throw. The
                    ' catch below adds a hint about field associations to the message.
                    r2(i) = [record](columnKey)
                End If
            Next

            dt.Rows.Add(r2)
            ds = New DataSet
            ds.Tables.Add(dt)

            ms = New ModelState("PortDetail.INSERT")
            ms.HashTable.Add("DataSet", ds)

            ProcessRequest(ms, m_UserPrivs)
        Catch ex As Exception
            Throw New Exception(ex.Message & " Make sure all required field associations have been made.")
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the local port whose GUID is held in the sync record's "PortDetailGUID_CAIRS"
    ''' column, through the normal PortDetail.DELETE path.
    ''' </summary>
    Private Sub DoNotInSwitch(ByVal [record] As DataRow)
        Dim ms As ModelState
        Dim portDetailGuid As Guid = CType([record]("PortDetailGUID_CAIRS"), Guid)

        ms = New ModelState("PortDetail.DELETE")
        ms.HashTable.Add("GUID", portDetailGuid)

        ProcessRequest(ms, m_UserPrivs)
    End Sub

    ''' <summary>
    ''' Loads the current port through PortDetail.SELECT, overwrites every column of its first row
    ''' with the sync record's values, then sends the same model state back as PortDetail.UPDATE. If
    ''' the SELECT returns no row, Rows(0) throws, and Do_PerformSync records that as the sync row's
    ''' error.
    ''' </summary>
    Private Sub DoOutOfSync(ByVal [record] As DataRow)
        Dim schPortDetail As New SchemaLibrary.PortDetail
        Dim portGuid As Guid
        Dim ms1 As ModelState
        Dim dt As DataTable

        portGuid = CType([record](schPortDetail.TableName + "GUID"), Guid)
        ms1 = New ModelState("PortDetail.SELECT")
        ms1.HashTable.Add("GUID", portGuid)
        ProcessRequest(ms1, m_UserPrivs)
        ' The SELECT handler must leave a DataSet containing a table named "PortDetail" in the
        ' hash table.
        dt = DirectCast(ms1.HashTable("DataSet"), DataSet).Tables("PortDetail")
        For i = 0 To dt.Columns.Count - 1
            Dim columnKey As String
            columnKey = dt.Columns(i).ColumnName
            If columnKey = "GUID" Then
                columnKey = schPortDetail.TableName + "GUID"
            End If
            dt.Rows(0)(i) = [record](columnKey)
        Next
        ' Reusing ms1 keeps the edited DataSet and the GUID in its hash table, so the update
        ' receives the changed row without any further setup.
        ms1.ActionKey = "PortDetail.UPDATE"
        ProcessRequest(ms1, m_UserPrivs)
    End Sub

#End Region

    ''' <summary>
    ''' Runs the standard insert-begin step, then relabels the Port_Name column of the returned
    ''' table as "Port Pattern" for range import.
    ''' </summary>
    Private Sub Do_InsertBeginRangeImport(ByVal p_modelState As ModelState)
        Dim schPortDetail = New SchemaLibrary.PortDetail()
        MyBase.DoInsertBegin(p_modelState)
        Dim dt As DataTable = p_modelState.GetValueFromHash(Of DataSet)("DataSet").Tables(0)
        ' Only the caption changes. The column name stays Port_Name, so code that reads or binds
        ' the column by name keeps working.
        dt.Columns(schPortDetail.Fn(SchemaLibrary.PortDetail.Fields.Port_Name, False)).Caption = "Port Pattern"
    End Sub
End Class
