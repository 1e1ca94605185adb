' Serves the terminal connection-path screens by answering action keys routed through the DAO
' base: most keys read connection-multiple rows into a DataSet, and the others write edits back or
' run a bulk update. ManageCustomActionKey is the single entry point and sends each key to one
' private handler. Every handler reads its inputs from p_modelState.HashTable, chiefly "GUID" for
' the terminal or path and the optional "ConnectionGUID", "Start_Path" and "End_Path". Each list
' handler stores its result in the "DataSet" entry. The search helpers and the shared ORDER BY
' string keep the TerminalAppearanceList queries filtered and sorted alike, and the Allowed
' loaders add lookup tables to a result set.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.Cairs.Schema.Helper
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class TerminalConnectionPath
    Inherits DAOBase

#Region " //// CTOR & DAO Helper ////"

    Public Sub New()
        ' GetSettings must be Shared because its result is passed to MyBase.New, before any
        ' instance member can be used.
        MyBase.New(GetSettings())
    End Sub

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        ' Keys not matched here fall through to the base class, so a new action key needs its own
        ' Case.
        Select Case p_modelState.ActionKey
            Case "TerminalConnectionPath.LIST.ByPath"
                Do_ListByPath(p_modelState)

            Case "TerminalConnectionPath.LIST.ByTerminal"
                Do_ListByTerminal(p_modelState)

            Case "TerminalConnectionPath.LIST.ByFrameBlock"
                Do_ListByFrameBlock(p_modelState)

            Case "TerminalConnectionPath.LIST.ByTerminal.Data"
                Do_ListDataByTerminal(p_modelState)

            Case "TerminalConnectionPath.LIST.ByTerminal.Summary"
                Do_ListSummaryByTerminal(p_modelState)

            Case "TerminalConnectionPath.UPDATE"
                Do_Update(p_modelState)

            Case "TerminalConnectionPath.INSERT.BEGIN"
                MyBase.DoInsertBegin(p_modelState)

            Case "TerminalConnectionPath.UPDATE.SetBindingPostNumberToConnectionPathNumber"
                SetBindingPostNumberToConnectionPathNumber(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper

        ' ExcludeAllActions is passed, so this DAO relies on the custom keys below, and only the
        ' InsertUpdate display is named.
        Dim dh As New DAOBaseHelper("Terminal Connection Paths", DAOBaseHelper.Options.ExcludeAllActions)
        With dh
            .Displays.InsertUpdate = "TerminalConnectionPath.InsertUpdate"
        End With

        Return dh

    End Function

#End Region 'CTOR & DAO Helper ////

    ''' <summary>
    ''' Builds an AND filter from up to five TerminalFrameUsage fields found in the hashtable, then
    ''' asks the "FrameConnectionPath.List" display for the rows the user's privileges allow. The
    ''' sort order still comes from the TerminalAppearanceList schema.
    ''' </summary>
    Private Sub Do_ListByFrameBlock(p_modelState As ModelState)

        Dim schFrameUsage As New Schema.View.TerminalFrameUsage
        Dim dhBuildDisplay As New DisplayBuilderHelper()
        Dim schTermApp As New Schema.View.TerminalAppearanceList

        Dim sgPrimary As New Unique.Utilities.Search.Group(SearchOperator.And)

        sgPrimary.AddItemToSearch(Do_ListByFrameBlock_AddSearchItem(p_modelState, Schema.View.TerminalFrameUsage.Fields.TerminalGUID, schFrameUsage))
        sgPrimary.AddItemToSearch(Do_ListByFrameBlock_AddSearchItem(p_modelState, Schema.View.TerminalFrameUsage.Fields.Frame_Name, schFrameUsage))
        sgPrimary.AddItemToSearch(Do_ListByFrameBlock_AddSearchItem(p_modelState, Schema.View.TerminalFrameUsage.Fields.Row_Number, schFrameUsage))
        sgPrimary.AddItemToSearch(Do_ListByFrameBlock_AddSearchItem(p_modelState, Schema.View.TerminalFrameUsage.Fields.Block_Number, schFrameUsage))

        sgPrimary.AddItemToSearch(Do_ListByFrameBlock_AddSearchItem(p_modelState, Schema.View.TerminalFrameUsage.Fields.VERTICALSIDEFN, schFrameUsage))

        Dim dtDisplay As DataSet = dhBuildDisplay.BuildDisplayDataByUserPrivileges("FrameConnectionPath.List", m_UserPrivs, sgPrimary, TerminalAppearanceListSqlOrderBy(schTermApp), Nothing, Nothing, p_modelState)
        p_modelState.HashTable("DataSet") = dtDisplay

    End Sub

    ''' <summary>
    ''' Uses the view field name itself as the hashtable key. Returns Nothing when the key is absent
    ''' or holds DBNull; otherwise it returns an equality item typed from the view field's declared
    ''' data type. The local named terminalGuid holds whichever field's value was asked for, not
    ''' only the terminal GUID.
    ''' </summary>
    Private Function Do_ListByFrameBlock_AddSearchItem(p_modelState As Utilities.ModelState, whichField As Schema.View.TerminalFrameUsage.Fields, schFrameUsage As Schema.View.TerminalFrameUsage) As Utilities.Search.Item
        Dim FN As String = schFrameUsage.Fn(whichField)
        If p_modelState.HashTable.Contains(FN) = False Then Return Nothing
        Dim terminalGuid = p_modelState.HashTable(FN)
        If terminalGuid Is DBNull.Value Then Return Nothing

        Dim dbtype As DbType = Unique.Utilities.Search.Item.GetDbTypeFromSystemType(schFrameUsage.viewFieldItem(whichField).Datatype)
        Return New Unique.Utilities.Search.Item(FN, "=", terminalGuid, dbtype)

    End Function

    Private Sub Do_ListByPath(p_modelState As Utilities.ModelState)

        ' Here "GUID" is the connection path's GUID, not a terminal's. DirectCast throws if the
        ' entry is missing or not a Guid.
        Dim terminalConnectionPathGUID As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)

        Dim dhBuildDisplay As New DisplayBuilderHelper
        Dim schTermApp As New Schema.View.TerminalAppearanceList
        Dim dtDisplay As DataSet = dhBuildDisplay.BuildDisplayDataByUserPrivileges("TerminalAppearance.List", m_UserPrivs, SearchByPathGuid(terminalConnectionPathGUID, schTermApp), TerminalAppearanceListSqlOrderBy(schTermApp), p_modelState)

        p_modelState.HashTable("DataSet") = dtDisplay
    End Sub

    Private Sub Do_ListByTerminal(p_modelState As Utilities.ModelState)

        ' "GUID" holds the terminal. With no "ConnectionGUID", the result is every appearance on
        ' the terminal. With one, the result is narrowed to that connection group and optional
        ' path range, plus the lookup tables described below.
        Dim terminalGuid As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        Dim dhBuildDisplay As New DisplayBuilderHelper
        Dim schMultiples As New Schema.View.TerminalAppearanceList
        Dim sgPrimary As New Unique.Utilities.Search.Group(SearchOperator.And)

        Dim connectionGUID As Guid = Guid.Empty 'If this guid exist, a cable order was selected in the CableTerminal.master view
        Dim bHasConnectionGUID As Boolean = p_modelState.HashTable.Contains("ConnectionGUID")

        ' "LoadOnDemand_Request" only changes which queries run. It is removed afterwards so it
        ' does not stay in the model state.
        Dim bHas_LoadOnDemand_Request As Boolean = p_modelState.HashTable.Contains("LoadOnDemand_Request")

        sgPrimary.AddItemToSearch(SearchByTerminal(terminalGuid, schMultiples))
        Dim dsMultiples As DataSet = Nothing
        ' The terminal-wide query is skipped only when both keys are present. For example,
        ' ConnectionGUID without LoadOnDemand_Request runs this query and the filtered one below;
        ' with both keys only the filtered one runs, so dsMultiples is still Nothing at the dtKeys
        ' check.
        If bHasConnectionGUID = False OrElse bHas_LoadOnDemand_Request = False Then
            dsMultiples = dhBuildDisplay.BuildDisplayDataByUserPrivileges("TerminalConnectionPath.List", m_UserPrivs, sgPrimary, TerminalAppearanceListSqlOrderBy(schMultiples), Nothing, Nothing, p_modelState)
        End If

        'Added because the client side caching was returning data from a previous 
        '  connection ID because it was not taking the selected connection ID into account. 
        If bHas_LoadOnDemand_Request Then
            p_modelState.HashTable.Remove("LoadOnDemand_Request")
        End If

        If bHasConnectionGUID Then
            connectionGUID = DirectCast(p_modelState.HashTable("ConnectionGUID"), Guid)
            ' sgPrimary already holds the terminal item, so the connection filter is ANDed onto
            ' it.
            sgPrimary.AddItemToSearch(SearchByConnectionGroup(connectionGUID, schMultiples))

            If p_modelState.HashTable.Contains("Start_Path") Then
                Dim BeginPath As Integer = CInt(p_modelState.HashTable("Start_Path"))
                ' Start_Path and End_Path are inclusive bounds on Path_Number. Either may be given
                ' alone; for example, Start_Path 5 with no End_Path keeps paths 5 and up.
                sgPrimary.AddItemToSearch(New Utilities.Search.Item(schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number), ">=", BeginPath, DbType.Int32))

            End If

            If p_modelState.HashTable.Contains("End_Path") Then
                Dim last_path As Integer = CInt(p_modelState.HashTable("End_Path"))
                sgPrimary.AddItemToSearch(New Utilities.Search.Item(schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number), "<=", last_path, DbType.Int32))

            End If

            Dim dtKeys As DataTable = Nothing
            If dsMultiples IsNot Nothing Then
                ' Copies the unfiltered terminal table before dsMultiples is replaced. It is
                ' renamed because Copy keeps the original table name, and adding a second table
                ' with the same name as the filtered result would raise a duplicate-name error at
                ' Tables.Add.
                dtKeys = dsMultiples.Tables(0).Copy()
                dtKeys.TableName = "ValueKEY"
            End If

            ' The same display, now run with the connection filter and path range added, becomes
            ' the returned DataSet.
            dsMultiples = dhBuildDisplay.BuildDisplayDataByUserPrivileges("TerminalConnectionPath.List", m_UserPrivs, sgPrimary, TerminalAppearanceListSqlOrderBy(schMultiples), Nothing, Nothing, p_modelState)

            'For cases where the user select to show unbound cable info..
            'Note: There should be atleast one row in the connectionmultiple table for this format
            If dtKeys IsNot Nothing Then
                ' Lookup tables are added only when the unfiltered copy exists, that is, with
                ' ConnectionGUID present and no load-on-demand request. The connection's paths,
                ' the terminal's frames and its frame blocks go into the same DataSet as extra
                ' tables.
                LoadAllowedPaths(connectionGUID, dsMultiples)
                LoadAllowedFrames(terminalGuid, dsMultiples)
                LoadAllowedFrameBlocks(terminalGuid, dsMultiples)

                dsMultiples.Tables.Add(dtKeys)

                'Get the building to filter by
                Dim buildingGuid As Guid = CType(ExecuteScalarByRecord(New DAOHelper(), "Terminal", Schema.Terminal.Fields.BuildingGUID.ToString, terminalGuid, "GUID"), Guid)
                Dim strbuilding As String = ExecuteScalarByRecord(New DAOHelper(), "Building", Schema.Building.Fields.Building_Name.ToString, buildingGuid, "GUID").ToString()

                'Set the building into the modelstate so it can be copied back down with other connections
                p_modelState.HashTable("Building") = strbuilding

            End If
        End If

        ' In every branch, "DataSet" is overwritten with whichever result was built last.
        p_modelState.HashTable("DataSet") = dsMultiples
    End Sub

    ''' <summary>
    ''' Returns the terminal's path numbers collapsed into contiguous Start_Path/End_Path ranges
    ''' instead of one row per appearance, optionally limited to one connection group and a path
    ''' window.
    ''' </summary>
    Private Sub Do_ListSummaryByTerminal(p_modelState As Utilities.ModelState)

        Dim terminalGuid As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
        Dim connGuid As Guid = Guid.Empty
        If p_modelState.HashTable.Contains("ConnectionGUID") Then
            connGuid = DirectCast(p_modelState.HashTable("ConnectionGUID"), Guid)
        End If


        Dim schTermApp As New Schema.View.TerminalAppearanceList
        Dim pgPrimary As New Search.Group()

        pgPrimary.AddItemToSearch(SearchByTerminal(terminalGuid, schTermApp))
        If connGuid <> Guid.Empty Then
            pgPrimary.AddItemToSearch(SearchByConnectionGroup(connGuid, schTermApp))
        End If


        ' Everything after Then, across the colon and line continuations, belongs to the
        ' single-line If, so the item is added only when the key exists. The keys are the
        ' BuildingCableService field names, not the literal strings used in Do_ListByTerminal.
        If p_modelState.HashTable.Contains(Schema.View.BuildingCableService.Fields.Start_Path.ToString) Then Dim MyStartPath As Integer = CInt( _
p_modelState.HashTable(Schema.View.BuildingCableService.Fields.Start_Path.ToString)) : pgPrimary.AddItemToSearch(New Utilities.Search.Item( _
schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number), ">=", MyStartPath, DbType.Int32))

        If p_modelState.HashTable.Contains(Schema.View.BuildingCableService.Fields.End_Path.ToString) Then Dim MyEndPath As Integer = CInt( _
p_modelState.HashTable(Schema.View.BuildingCableService.Fields.End_Path.ToString)) : pgPrimary.AddItemToSearch(New Utilities.Search.Item( _
schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number), "<=", MyEndPath, DbType.Int32))

        Dim daoHelper As DAOHelper = New DAOHelper
        Dim dbCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        ' Only Path_Number is selected, in ascending order. The grouping loop below depends on
        ' that order to detect gaps.
        dbCommand.AddRawSQLText("SELECT ")
        dbCommand.AddRawSQLText(schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number))
        dbCommand.AddRawSQLText(" FROM ")
        dbCommand.AddRawSQLText(schTermApp.ViewName)
        dbCommand.AddWhereClauseFromSearchGroup(pgPrimary)
        dbCommand.AddRawSQLText(" ORDER BY ")
        dbCommand.AddRawSQLText(schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number))

        Dim dsData As DataSet = New DataSet
        daoHelper.FillDataset(dsData, dbCommand.BuildDbCommand(), schTermApp.ViewName, False)
        Dim dtDisplay As DataTable = dsData.Tables(schTermApp.ViewName)   'Even if we draw nothing, we will have an empty table

        'Create a new DataTable to the dataset.  this is to prevent the terminalAppearanceListUI to be loaded when the grid is loaded in the ui.
        Dim dtTemp As New DataTable(schTermApp.viewName)
        ' Builds a four-column table named after the view to hold the ranges. Keeping the view's
        ' name means the consumer finds the table under the name it expects.
        dtTemp.Columns.Add(schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.TerminalGUID), GetType(Guid))
        dtTemp.Columns.Add(schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.ConnectionGUID), GetType(Guid))
        dtTemp.Columns.Add("Start_Path", GetType(Integer))
        dtTemp.Columns.Add("End_Path", GetType(Integer))
        ' The raw path-number table is dropped; the returned DataSet holds only the range table.
        dsData = New DataSet
        dsData.Tables.Add(dtTemp)

        Dim sTerminalGUID As String = schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.TerminalGUID)
        Dim sConnectionGroupGUID As String = schTermApp.Fn(Schema.View.TerminalAppearanceList.Fields.ConnectionGUID)

        If dtDisplay IsNot Nothing Then
            Dim iPathNumber As Integer
            Dim iPreviousPathNumber As Integer
            Dim drCurrent As DataRow = Nothing
            ' Opens a new range on the first row or whenever a number skips more than one past the
            ' previous one. For example, paths 1,2,3,7,8 give 1 with no row yet, so range 1 opens;
            ' 2 and 3 extend it; 7 exceeds 3+1, so 1–3 closes and 7 opens; the final close records
            ' 7–8. Repeated numbers such as 3,3 stay in the same range.
            For Each dbrPath As DataRow In dtDisplay.Rows
                iPathNumber = CInt(dbrPath(0))
                'Create a new row in dtTemp
                If (dtTemp.Rows.Count = 0 AndAlso drCurrent Is Nothing) OrElse _
                    iPreviousPathNumber < iPathNumber - 1 _
                Then

                    'First close the current record
                    If drCurrent IsNot Nothing Then
                        drCurrent("End_Path") = iPreviousPathNumber
                        dtTemp.Rows.Add(drCurrent)
                        drCurrent = Nothing
                    End If

                    'Then create a new record
                    drCurrent = dtTemp.NewRow
                    drCurrent(sTerminalGUID) = terminalGuid
                    ' Without a connection filter the ConnectionGUID column stays DBNull on every
                    ' range row.
                    If connGuid <> Guid.Empty Then drCurrent(sConnectionGroupGUID) = connGuid
                    drCurrent("Start_Path") = iPathNumber
                End If

                iPreviousPathNumber = iPathNumber
            Next

            ' Closes the last open range, which the loop never reaches. With no path rows
            ' drCurrent stays Nothing and the table is returned empty.
            If drCurrent IsNot Nothing Then
                drCurrent("End_Path") = iPreviousPathNumber
                dtTemp.Rows.Add(drCurrent)
                drCurrent = Nothing
            End If

            ' Both GUID columns are marked not visible but stay in the table, so each range row
            ' still carries its terminal and connection.
            Properties.ColumnVisible(dtTemp.Columns(sTerminalGUID), True) = False
            Properties.ColumnVisible(dtTemp.Columns(sConnectionGroupGUID), True) = False
        End If

        p_modelState.HashTable("DataSet") = dsData

    End Sub

    ''' <summary>
    ''' Returns the raw ConnectionMultiple table rows for the terminal, all columns, rather than the
    ''' view used by the list actions. The False argument to Fn gives the bare column name for the
    ''' WHERE item.
    ''' </summary>
    Private Sub Do_ListDataByTerminal(p_modelState As ModelState)
        Dim terminalGuid As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)

        Dim schMultiples As New Schema.ConnectionMultiple
        Dim schMultipleTerminalGuidFN As String = schMultiples.Fn(Schema.ConnectionMultiple.Fields.TerminalGUID, False)
        Dim searchByTermGuid As New Utilities.Search.Group
        searchByTermGuid.AddItemToSearch(New Utilities.Search.Item(schMultipleTerminalGuidFN, "=", terminalGuid, DbType.Guid))


        Dim daoHelper As DAOHelper = New DAOHelper
        Dim dbCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        dbCommand.AddRawSQLText("SELECT ")
        dbCommand.AddRawSQLText("*")
        dbCommand.AddRawSQLText(" FROM ")
        dbCommand.AddRawSQLText(schMultiples.TableName)
        dbCommand.AddWhereClauseFromSearchGroup(searchByTermGuid)

        Dim dsData As DataSet = New DataSet
        daoHelper.FillDataset(dsData, dbCommand.BuildDbCommand(), schMultiples.TableName, True)
        p_modelState.HashTable("DataSet") = dsData
    End Sub

    ''' <summary>
    ''' Writes back the changes the caller has made to the "DataSet" entry's ConnectionMultiple
    ''' table. The SELECT * text is the command UpdateDataset is given for that table, and there is
    ''' no WHERE clause.
    ''' </summary>
    Private Sub Do_Update(p_modelState As Utilities.ModelState)

        Dim daoHelper As DAOHelper = New DAOHelper
        Dim dbCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
        dbCommand.AddRawSQLText("SELECT * FROM ")
        dbCommand.AddRawSQLText("ConnectionMultiple")
        Dim dsMultiples As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

        daoHelper.UpdateDataset(dsMultiples, dbCommand.BuildDbCommand, "ConnectionMultiple")

    End Sub

    ''' <summary>
    ''' Adds a ConnectionMultiple row keyed by the view row's GUID, then copies the shared values
    ''' across.
    ''' </summary>
    Private Sub Do_Update_CopyRowToSource(viewRow As DataRow, dtSource As DataTable, schMultiple As ConnectionMultiple, schView As Schema.View.TerminalAppearanceList)
        Dim sourceRow As DataRow = dtSource.NewRow
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.GUID, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.GUID))
        Do_Update_ModifyRowValues(viewRow, sourceRow, schMultiple, schView)
        dtSource.Rows.Add(sourceRow)
    End Sub

    Private Sub Do_Update_DeleteRowInSource(viewRow As DataRow, dtSource As DataTable, schMultiple As ConnectionMultiple, schView As Schema.View.TerminalAppearanceList)
        ' Reads the GUID from the Original row version, which a view row marked Deleted still
        ' exposes. Index 0 means a matching source row must exist, or the lookup throws.
        Dim sourceRow As DataRow = CType(dtSource.Select(Utilities.ADOMod.SQLExpr(schMultiple.Fn(Schema.ConnectionMultiple.Fields.GUID, False), CType(viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.GUID), DataRowVersion.Original), Guid).ToString, True, "=", False))(0), DataRow)
        sourceRow.Delete()
    End Sub

    Private Sub Do_Update_ModifyRowInSource(viewRow As DataRow, dtSource As DataTable, schMultiple As ConnectionMultiple, schView As Schema.View.TerminalAppearanceList)
        ' Uses the same Original-GUID lookup as the delete helper, then overwrites the values in
        ' place.
        Dim sourceRow As DataRow = CType(dtSource.Select(Utilities.ADOMod.SQLExpr(schMultiple.Fn(Schema.ConnectionMultiple.Fields.GUID, False), CType(viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.GUID), DataRowVersion.Original), Guid).ToString, True, "=", False))(0), DataRow)
        Do_Update_ModifyRowValues(viewRow, sourceRow, schMultiple, schView)
    End Sub

    ''' <summary>
    ''' Maps view columns to table columns, including Path_Number into ConnectionPathNumber. The
    ''' GUID key is not touched here; only the copy helper sets it.
    ''' </summary>
    Private Sub Do_Update_ModifyRowValues(viewRow As DataRow, sourceRow As DataRow, schMultiple As ConnectionMultiple, schView As Schema.View.TerminalAppearanceList)
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.ConnectionPathGUID, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.ConnectionPathGUID))
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.TerminalGUID, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.TerminalGUID))
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.ConnectionPathNumber, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number))
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.ApparanceOrder, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.ApparanceOrder))
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.PairOrder, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.PairOrder))
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.ConnSeqOrder, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.ConnSeqOrder))
        sourceRow(schMultiple.Fn(Schema.ConnectionMultiple.Fields.RelSeqOrder, False)) = viewRow(schView.Fn(Schema.View.TerminalAppearanceList.Fields.RelSeqOrder))

    End Sub

    Private Sub SetBindingPostNumberToConnectionPathNumber(p_modelstate As Utilities.ModelState)
        Using chkDuplicate As New Common.Helpers.DAOCore.Setting.System.LoadValueByName()
            ' GetValueOrDefault(False) treats a missing setting as False, so the utility runs
            ' unless the setting is explicitly True.
            Dim bCheckForDuplicateBindingPost = chkDuplicate.GetValueAsBoolean("Prevent Duplicate Binding Posts in Terminal")
            If bCheckForDuplicateBindingPost.GetValueOrDefault(False) Then Throw New System.ApplicationException("The system setting, " & _
                        ("Prevent Duplicate Binding Posts in Terminal").ToString() & " is set to 'True'.  " & _
                        "Please change the the value to 'False' before running this utility.")
        End Using


        Dim schMultiple As New Schema.ConnectionMultiple
        Dim schConnPath As New Schema.ConnectionPath


        Dim daomanager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager()
        Dim builder = daomanager.CreateCommandBuilder()

        ' Builds an UPDATE … SET … FROM ConnectionPath WHERE join. Every ConnectionMultiple row
        ' whose ConnectionPathGUID matches a path takes that path's BindingPostNumber as its
        ' ConnectionPathNumber. The joined columns use Fn(..., True), unlike the SET columns.
        builder.AddRawSQLText("UPDATE ")
        builder.AddRawSQLText("ConnectionMultiple")
        builder.AddRawSQLText(" SET ")
        builder.AddRawSQLText(schMultiple.Fn(Schema.ConnectionMultiple.Fields.ConnectionPathNumber, False))
        builder.AddRawSQLText(" = ")
        builder.AddRawSQLText(schConnPath.Fn(Schema.ConnectionPath.Fields.BindingPostNumber, False))
        builder.AddFromClause()
        builder.AddRawSQLText("ConnectionPath")
        builder.AddWhereClause()
        builder.AddRawSQLText(schMultiple.Fn(Schema.ConnectionMultiple.Fields.ConnectionPathGUID, True))

        builder.AddRawSQLText(" = ")
        builder.AddRawSQLText(schConnPath.Fn(Schema.ConnectionPath.Fields.GUID, True))

        ' Runs as one non-query statement and disposes the command afterwards. No row count is
        ' checked.
        Using cmd = builder.BuildDbCommand()
            daomanager.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

    End Sub

    ''' <summary>
    ''' Returns text beginning with " ORDER BY " and a leading space, so callers append it directly
    ''' after the query. The sort runs appearance order, then path, then the sequence and pair
    ''' orders, then port.
    ''' </summary>
    Private Function TerminalAppearanceListSqlOrderBy(schMultiples As Schema.View.TerminalAppearanceList) As String
        Return " ORDER BY " & schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.ApparanceOrder) & _
        "," & schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number) & _
        "," & schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.ConnSeqOrder) & _
        "," & schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.PairOrder) & _
        "," & schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.RelSeqOrder) & _
        "," & schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.Port) & _
        "," & schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.Path_Number)

    End Function

    ''' <summary>
    ''' The three search helpers each return one GUID equality item on the TerminalAppearanceList
    ''' view: by connection path, by terminal, or by connection group.
    ''' </summary>
    Private Function SearchByPathGuid(pathGuid As Guid, schMultiples As Schema.View.TerminalAppearanceList) As Item
        Return New Item(schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.ConnectionPathGUID), "=", pathGuid, DbType.Guid)
    End Function

    Private Function SearchByTerminal(terminalGuid As Guid, schMultiples As Schema.View.TerminalAppearanceList) As Item
        Return New Item(schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.TerminalGUID), "=", terminalGuid, DbType.Guid)
    End Function

    Private Function SearchByConnectionGroup(connectionGuid As Guid, schMultiples As Schema.View.TerminalAppearanceList) As Item
        Return New Item(schMultiples.Fn(Schema.View.TerminalAppearanceList.Fields.ConnectionGUID), "=", connectionGuid, DbType.Guid)
    End Function

#Region " //// ALLOWED ////"

    ''' <summary>
    ''' Adds the GUID and Path_Number of every path in the connection as a table named
    ''' after ConnectionPath.
    ''' </summary>
    Private Sub LoadAllowedPaths(connectionGuid As Guid, dsDisplay As DataSet)
        ' The adapter is given an unopened connection. DbDataAdapter.Fill opens a closed
        ' connection itself and closes it again when done.
        Dim schPath As New Schema.ConnectionPath

        Dim daoHelper As DAOHelper = New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim dbCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        dbCommand.AddRawSQLText("SELECT ")
        dbCommand.AddRawSQLText(schPath.Fn(Schema.ConnectionPath.Fields.GUID, False))
        dbCommand.AddRawSQLText(",")
        dbCommand.AddRawSQLText(schPath.Fn(Schema.ConnectionPath.Fields.Path_Number, False))
        dbCommand.AddRawSQLText(" FROM " & schPath.TableName)

        dbCommand.AddRawSQLText(" WHERE ")
        dbCommand.AddSQLExpression(schPath.Fn(Schema.ConnectionPath.Fields.ConnectionGroupGUID, False), "=", connectionGuid, DbType.Guid)

        adapter.SelectCommand = dbCommand.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn

        ' Fill writes into a table named after the ConnectionPath table, so that name must not
        ' already be used for a different table in dsDisplay.
        adapter.Fill(dsDisplay, schPath.TableName)
    End Sub

    ''' <summary>
    ''' Adds every frame row belonging to the terminal, all columns, as a table named after the
    ''' TerminalFrame table.
    ''' </summary>
    Private Sub LoadAllowedFrames(terminalGuid As Guid, dsDisplay As DataSet)

        Dim schFrame As New Schema.TerminalFrame

        Dim daoHelper As DAOHelper = New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim dbCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        dbCommand.AddRawSQLText("SELECT * ")
        dbCommand.AddRawSQLText(" FROM " & schFrame.TableName)

        dbCommand.AddRawSQLText(" WHERE ")
        dbCommand.AddSQLExpression(schFrame.Fn(Schema.TerminalFrame.Fields.TerminalGUID, False), "=", terminalGuid, DbType.Guid)

        adapter.SelectCommand = dbCommand.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        adapter.Fill(dsDisplay, schFrame.TableName)

    End Sub

    ''' <summary>
    ''' Joins frames to their row/block/pin rows on FrameGUID and keeps the terminal's frames. Each
    ''' block row also carries the frame's TerminalGUID, and the result is stored under the block
    ''' table's name.
    ''' </summary>
    Private Sub LoadAllowedFrameBlocks(terminalGuid As Guid, dsDisplay As DataSet)

        Dim schBlock As New Schema.TerminalRowBlockPin
        Dim schFrame As New Schema.TerminalFrame


        Dim daoHelper As DAOHelper = New DAOHelper
        Dim adapter As Data.Common.DbDataAdapter = daoHelper.GetAdapterWithCommandBuilder
        Dim dbConn As Data.Common.DbConnection = daoHelper.DB.CreateConnection
        Dim dbCommand As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)

        dbCommand.AddRawSQLText("SELECT " & schBlock.TableName & ".*" & _
               ", " & schFrame.Fn(Schema.TerminalFrame.Fields.TerminalGUID, False))
        dbCommand.AddRawSQLText(" FROM " & schFrame.TableName)
        dbCommand.AddRawSQLText(" INNER JOIN " & schBlock.TableName)
        dbCommand.AddRawSQLText(" ON ")
        dbCommand.AddRawSQLText(schFrame.Fn(Schema.TerminalFrame.Fields.GUID, True) & "=" & schBlock.Fn(Schema.TerminalRowBlockPin.Fields.FrameGUID, True))

        dbCommand.AddRawSQLText(" WHERE ")
        dbCommand.AddSQLExpression(schFrame.Fn(Schema.TerminalFrame.Fields.TerminalGUID, False), "=", terminalGuid, DbType.Guid)

        adapter.SelectCommand = dbCommand.BuildDbCommand
        adapter.SelectCommand.Connection = dbConn
        adapter.Fill(dsDisplay, schBlock.TableName)

    End Sub

#End Region

End Class
