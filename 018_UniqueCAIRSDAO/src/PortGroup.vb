' Builds port-group data for display screens and reports, driven by action keys carried in a
' ModelState whose HashTable holds both the inputs (such as "GUID") and the results (usually under
' "DataSet"). The shared Settings helper configures the base DAO with its standard action keys,
' and ManageCustomActionKey sends the extra keys to private handlers. The summary reports read a
' prefix length from the switch record, then build one grouped SQL query whose prefix expression
' is emitted three times by the same helper so that the SELECT, GROUP BY and ORDER BY clauses
' match. The tree listing combines groups and their member ports into one DataSet linked by a
' DataRelation.
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CUtil
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class PortGroup
    Inherits DAOBase

#Region " Constants "

    ''' <summary>
    ''' Used as the DataSet table names in Do_ListTree; the relation there is named after
    ''' PORT_GROUPMEM_TABLE.
    ''' </summary>
    Private Const PORT_GROUP_TABLE As String = "PORTGroup"
    Private Const PORT_GROUPMEM_TABLE As String = "PORTGroupMember"
    Private Const PORT_GROUPMEM_RELNAME As String = "Relate"

#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New(Settings())
    End Sub

#End Region

#Region " Helpers "

    ''' <summary>
    ''' Supplies the base class with its sort field, parent key (SwitchGUID), schema, and the action
    ''' and display keys it answers to; custom keys not listed here reach ManageCustomActionKey.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim Hlpr As New DAOBaseHelper("Port Group", DAOBaseHelper.Options.None)

        Hlpr.PrimarySortField = Schema.PortGroup.Fields.Port_Group_Name.ToString
        Hlpr.ParentGuidFieldName = Schema.PortGroup.Fields.SwitchGUID.ToString
        Hlpr.SourceSchema = New Schema.PortGroup

        Hlpr.Actions.SelectKey = "PortGroup.SELECT"
        Hlpr.Actions.InsertKey = "PortGroup.INSERT"
        Hlpr.Actions.DeleteKey = "PortGroup.DELETE"
        Hlpr.Actions.UpdateKey = "PortGroup.UPDATE"
        Hlpr.Actions.ListKey = "PortGroup.LIST"
        Hlpr.Actions.InsertBeginKey = "PortGroup.INSERT.BEGIN"

        Hlpr.Displays.InsertUpdate = "PortGroup.InsertUpdate"
        Hlpr.Displays.List = "PortGroup.List"

        Return Hlpr
    End Function

    ''' <summary>
    ''' Each matched key returns after its handler, so only keys not handled here reach the base
    ''' implementation.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "PortGroup.LIST.Tree"
                Do_ListTree(p_modelState)
                Return

            Case "PortGroup.LIST.IsNewGroup"
                Do_IsNewGroup(p_modelState)
                Return

            Case "PortGroup.LIST.ListBySiteAndSwitch"
                Do_ListBySiteAndSwitch(p_modelState)
                Return

            Case "PortGroup.LIST.GeneralSummary"
                DoListGeneralSummary(p_modelState)
                Return

            Case "PortGroup.LIST.DetailSummary"
                DoListDetailedSummary(p_modelState)
                Return
        End Select

        MyBase.ManageCustomActionKey(p_modelState)
    End Sub
#End Region

#Region " PortGroup Summary "

    Private Sub DoListGeneralSummary(ByVal p_modelState As ModelState)
        DoListPortSummaryByType(p_modelState, False)
    End Sub

    Private Sub DoListDetailedSummary(ByVal p_modelState As ModelState)
        DoListPortSummaryByType(p_modelState, True)
    End Sub

    ''' <summary>
    ''' The DataSet is stored only when the query returns a table; otherwise the "DataSet" entry is
    ''' left as it was.
    ''' </summary>
    Private Sub DoListPortSummaryByType(ByVal p_modelState As ModelState, ByVal isDetailed As Boolean)
        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim prefixLength As Byte = DoListPortSummaryByType_GetPortPrefixLength(switchGuid, isDetailed)

        Dim tbl As DataTable = DoListPortSummaryByType_GetData(p_modelState, switchGuid, prefixLength)

        If tbl IsNot Nothing Then
            Dim ds As New DataSet
            ds.Tables.Add(tbl)
            ' Runs after the table is added, so the result columns are shown with spaces in place
            ' of underscores.
            Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)
            p_modelState.HashTable("DataSet") = ds
        End If

    End Sub

    ''' <summary>
    ''' Reads the switch record by GUID and returns how many leading PortCID characters form one
    ''' summary group. An empty GUID with no matching switch yields 255. A missing real switch, or a
    ''' summary length of 0, throws. The detailed report additionally requires the summary length
    ''' not to exceed the detail length, and then uses the detail length.
    ''' </summary>
    Private Function DoListPortSummaryByType_GetPortPrefixLength(ByVal switchGuid As Guid, ByVal isDetailed As Boolean) As Byte
        Dim schSwitch As New Schema.Switch
        Dim switchSrch As New Unique.Utilities.Search.Item(schSwitch.Fn(Schema.Switch.Fields.GUID), "=", switchGuid, DbType.Guid)
        Dim tbl As DataTable = MyBase.DoSelectWithoutDisplay(schSwitch.TableName, switchSrch)

        Dim hlprSwitch As New Common.Helpers.Switch.Main(schSwitch, tbl)
        Dim isSet As Boolean = hlprSwitch.SetCurrentRowToFirstRow()

        If isSet = False Then
            If switchGuid = Guid.Empty Then
                Dim connectionPortTypeDefault As Int32 = 255
                Return connectionPortTypeDefault
            Else
                Throw New ApplicationException("The switch for the current report could not be found in the database.")
            End If
        End If

        If hlprSwitch.Values.PortHASUSummaryPrefixLength = 0 Then
            Throw New UniqueException(String.Concat("Before running this report, set the ", Replace(schSwitch.Fn(Schema.Switch.Fields.Port_HASU_Summary_Prefix_Length), "_", " "), " to a value greater than zero in the related switch record."))
        End If

        If isDetailed = False Then
            Return hlprSwitch.Values.PortHASUSummaryPrefixLength
        End If

        ' Example: summary length 3 with detail length 5 passes and returns 5; summary 5 with
        ' detail 3 throws.
        If hlprSwitch.Values.PortHASUSummaryPrefixLength > hlprSwitch.Values.PortHASUSummaryDetailPrefixLength Then
            Throw New UniqueException(String.Concat("Before running this report, set the ", Replace(schSwitch.Fn(Schema.Switch.Fields.Port_HASU_Summary_Detail_Prefix_Length), "_", " "), " to a value greater than the value of the ", Replace(schSwitch.Fn(Schema.Switch.Fields.Port_HASU_Summary_Prefix_Length), "_", " "), " field in the related switch record."))
        End If

        Return hlprSwitch.Values.PortHASUSummaryDetailPrefixLength
    End Function

    ''' <summary>
    ''' Produces one row per house number, switch and port prefix, with the available total and the
    ''' fraction available. Only non-spare ports of the given switch are counted, optionally
    ''' narrowed by a port prefix and a house number taken from the HashTable.
    ''' </summary>
    Private Function DoListPortSummaryByType_GetData(ByVal p_modelState As ModelState, ByVal switchGuid As Guid, ByVal prefixLength As Byte) As DataTable
        Dim detail As New Schema.View.PortDetailBySwitchAndUsage
        Dim hlprDao As New DAOHelper
        Dim columnHouseNumber As String = detail.Fn(Schema.View.PortDetailBySwitchAndUsage.Fields.HouseNumber)
        ' Despite its name, this holds the SwitchGUID column, which is both selected and grouped
        ' on.
        Dim columnSWName As String = detail.Fn(Schema.View.PortDetailBySwitchAndUsage.Fields.SwitchGUID)
        Dim columnIsAvailable As String = detail.Fn(Schema.View.PortDetailBySwitchAndUsage.Fields.Available)

        Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(hlprDao)

        sqlBuilder.AddRawSQLText("SELECT ")
        sqlBuilder.AddRawSQLText(columnHouseNumber)
        sqlBuilder.AddCommaToSQLText()

        sqlBuilder.AddRawSQLText(columnSWName)
        sqlBuilder.AddCommaToSQLText()

        ' With prefixLength 4, a PortCID of "ABCD1234" falls into group "ABCD".
        DoListPortSummaryByType_GetData_PortPrefixField(sqlBuilder, detail, prefixLength, True)
        sqlBuilder.AddCommaToSQLText()

        sqlBuilder.AddRawSQLText("SUM(")
        sqlBuilder.AddRawSQLText(columnIsAvailable)
        sqlBuilder.AddRawSQLText(") AS ")
        sqlBuilder.AddRawSQLText(detail.FnTotalAvailable)
        sqlBuilder.AddCommaToSQLText()

        ' Converting both operands to DECIMAL keeps the division from truncating to an integer: 3
        ' available out of 4 rows gives 0.75 instead of 0.
        sqlBuilder.AddRawSQLText("CONVERT(DECIMAL(10),SUM(")
        sqlBuilder.AddRawSQLText(columnIsAvailable)
        sqlBuilder.AddRawSQLText(")) / CONVERT(DECIMAL(10),COUNT(*))")
        sqlBuilder.AddRawSQLText(" AS ")
        sqlBuilder.AddRawSQLText(detail.FnTotalAvailablePercent)

        sqlBuilder.AddRawSQLText(" FROM ")
        sqlBuilder.AddRawSQLText(detail.ViewName)
        sqlBuilder.AddWhereClause()
        sqlBuilder.AddSQLExpression(detail.Fn(Schema.View.PortDetailBySwitchAndUsage.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
        sqlBuilder.AddAndClause()
        sqlBuilder.AddSQLExpression(detail.Fn(Schema.View.PortDetailBySwitchAndUsage.Fields.Is_Spare), "=", False, DbType.Boolean)

        ' The optional filter values are read from the HashTable under the column names
        ' themselves, the prefix under FnPortPrefix and the house number under the HouseNumber
        ' column name.
        Dim portPrefix As String = StringManip.ObjectToCStr(p_modelState.HashTable(detail.FnPortPrefix))
        If portPrefix <> String.Empty Then
            sqlBuilder.AddAndClause()
            ' Appending "%" makes this a starts-with match, so "AB" selects ports whose PortCID
            ' begins with "AB".
            sqlBuilder.AddSQLExpression(detail.Fn(Schema.View.PortDetailBySwitchAndUsage.Fields.PortCID), " LIKE ", String.Concat(portPrefix, "%"), DbType.String)
        End If

        Dim houseNumber As String = StringManip.ObjectToCStr(p_modelState.HashTable(columnHouseNumber))
        If houseNumber <> String.Empty Then
            sqlBuilder.AddAndClause()
            sqlBuilder.AddSQLExpression(columnHouseNumber, "=", houseNumber, DbType.String)
        End If

        ' GROUP BY and ORDER BY repeat the LEFT expression rather than the alias, and it must be
        ' identical to the selected expression so that every non-aggregated column is grouped.
        sqlBuilder.AddRawSQLText(" GROUP BY ")
        sqlBuilder.AddRawSQLText(columnHouseNumber)
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(columnSWName)
        sqlBuilder.AddCommaToSQLText()
        DoListPortSummaryByType_GetData_PortPrefixField(sqlBuilder, detail, prefixLength, False)

        sqlBuilder.AddRawSQLText(" ORDER BY ")
        DoListPortSummaryByType_GetData_PortPrefixField(sqlBuilder, detail, prefixLength, False)

        Dim cmd As System.Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)

        Dim tbl As DataTable = hlprDao.FillDataTable(cmd, detail.ViewName, False, False)

        If tbl IsNot Nothing Then
            ' The SwitchGUID column is forced visible, and the ratio column is formatted as a
            ' percentage, so 0.75 is displayed as a percent.
            Common.Display.Properties.ColumnVisible(tbl.Columns(columnSWName)) = True
            Common.Display.Properties.ColumnDataFormat(tbl.Columns(detail.FnTotalAvailablePercent)) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.Percentage
        End If

        Return tbl
    End Function

    ''' <summary>
    ''' Writes LEFT(PortCID, n). The " AS " alias is added only for the SELECT list, because the
    ''' GROUP BY and ORDER BY clauses take the bare expression.
    ''' </summary>
    Private Sub DoListPortSummaryByType_GetData_PortPrefixField(ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal schDetail As Schema.View.PortDetailBySwitchAndUsage, ByVal prefixLength As Byte, ByVal includeAsClause As Boolean)
        sqlBuilder.AddRawSQLText("LEFT(")
        sqlBuilder.AddRawSQLText(schDetail.Fn(Schema.View.PortDetailBySwitchAndUsage.Fields.PortCID))
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(prefixLength.ToString)
        sqlBuilder.AddRawSQLText(")")
        If includeAsClause Then
            sqlBuilder.AddRawSQLText(" AS ")
            sqlBuilder.AddRawSQLText(schDetail.FnPortPrefix)
        End If
    End Sub

#End Region

#Region " Custom Actions "

    ''' <summary>
    ''' Sets "IsAssigned" to whether a port group with the given GUID exists under the switch or
    ''' site passed in "GUID". Hashtable.Add throws if "IsAssigned" is already present in the state.
    ''' </summary>
    Private Sub Do_IsNewGroup(ByVal p_modelState As ModelState)
        Dim siteguid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim groupguid As Guid = CType(p_modelState.HashTable("PortGroupGUID"), Guid)

        Dim hlprDao As New DAOHelper
        Dim ds As New DataSet
        ' The adapter opens and closes the unopened connection itself during Fill.
        Dim Dac As System.Data.Common.DbDataAdapter = hlprDao.GetAdapterWithCommandBuilder()
        Dim Con As System.Data.Common.DbConnection = hlprDao.DB.CreateConnection()
        Dim Cmds As New DAOHelper.DAOCommandBuilder(hlprDao)
        Dim schPg As New Schema.PortGroup
        Cmds.AddRawSQLText("SELECT * FROM " & schPg.TableName & " WHERE ")
        Cmds.AddSQLExpression(schPg.Fn(Schema.PortGroup.Fields.SwitchGUID), "=", siteguid, DbType.Guid)
        Cmds.AddRawSQLText(" AND ")
        Cmds.AddSQLExpression(schPg.Fn(Schema.PortGroup.Fields.GUID), "=", groupguid, DbType.Guid)
        Dac.SelectCommand = Cmds.BuildDbCommand(True)
        Dac.SelectCommand.Connection = Con
        Dac.Fill(ds)
        If ds.Tables(0).Rows.Count > 0 Then
            p_modelState.HashTable.Add("IsAssigned", True)
        Else
            p_modelState.HashTable.Add("IsAssigned", False)
        End If

    End Sub

    ''' <summary>
    ''' After the standard listing, adds a non-primary unique constraint on SwitchGUID plus
    ''' Port_Group_Name. Adding a row that repeats a name within one switch then raises a
    ''' ConstraintException, and adding the constraint itself fails if the loaded rows already
    ''' contain such a repeat.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        MyBase.DoList(p_modelState)

        Dim ds As DataSet = p_modelState.HashTable("DataSet")

        ds.Tables("PortGroup").Constraints.Add("UniqueNameConstraint", New DataColumn() {ds.Tables("PortGroup").Columns(Schema.PortGroup.Fields.SwitchGUID.ToString), ds.Tables("PortGroup").Columns(Schema.PortGroup.Fields.Port_Group_Name.ToString)}, False)

    End Sub

    ''' <summary>
    ''' Returns the switch's port groups with their member ports, ordered by PortCID, linked
    ''' parent-to-child by group GUID.
    ''' </summary>
    Private Sub Do_ListTree(ByVal p_modelState As ModelState)
        'list portgroups and order by name
        Dim ds As DataSet = GetPortGroup(p_modelState)
        Dim pguid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        ds.Tables(0).TableName = PORT_GROUP_TABLE
        Dim hlprDao As New DAOHelper
        Dim schPm As New Schema.PortDetail
        Dim schPg As New Schema.PortGroup
        Dim ongds As New DataSet
        Dim Dac As System.Data.Common.DbDataAdapter = hlprDao.GetAdapterWithCommandBuilder()
        Dim Con As System.Data.Common.DbConnection = hlprDao.DB.CreateConnection()
        Dim Cmds As New DAOHelper.DAOCommandBuilder(hlprDao)
        ' The subquery limits members to ports whose group belongs to the same switch, so every
        ' child row has a parent row when the relation and its constraints are added.
        Cmds.AddRawSQLText("SELECT * From " & schPm.TableName)
        Cmds.AddRawSQLText(" WHERE ")
        Cmds.AddRawSQLText(schPm.Fn(Schema.PortDetail.Fields.PortGroupGUID))
        Cmds.AddRawSQLText(" IN ( ")
        Cmds.AddRawSQLText("SELECT " & schPg.Fn(Schema.PortGroup.Fields.GUID) & " From " & schPg.TableName)
        Cmds.AddRawSQLText(" WHERE ")
        Cmds.AddSQLExpression(schPg.Fn(Schema.PortGroup.Fields.SwitchGUID), "=", pguid, DbType.Guid)
        Cmds.AddRawSQLText(" )")
        Cmds.AddRawSQLText(" Order By " & schPm.Fn(Schema.PortDetail.Fields.PortCID))
        Dac.SelectCommand = Cmds.BuildDbCommand(True)
        Dac.SelectCommand.Connection = Con
        Dac.Fill(ongds)
        ongds.Tables(0).TableName = PORT_GROUPMEM_TABLE
        If ongds.Tables.Count > 0 Then
            ' The table is copied because a DataTable can belong to only one DataSet at a time.
            ds.Tables.Add(ongds.Tables(PORT_GROUPMEM_TABLE).Copy)
            ds.Relations.Add(PORT_GROUPMEM_TABLE, ds.Tables(PORT_GROUP_TABLE).Columns(schPg.Fn(Schema.PortGroup.Fields.GUID)),
                             ds.Tables(PORT_GROUPMEM_TABLE).Columns(schPm.Fn(Schema.PortDetail.Fields.PortGroupGUID)))
        End If

        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Lists port groups matching a switch, a site and a card category. All three keys are
    ''' required, and a missing key throws before any query runs.
    ''' </summary>
    Private Sub Do_ListBySiteAndSwitch(ByVal modState As ModelState)
        If Not modState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("GUID is a required field")
        If Not modState.HashTable.Contains("Site_GUID") Then Throw New ArgumentNullException("SiteGuid is a required field")
        If Not modState.HashTable.Contains("Category") Then Throw New ArgumentNullException("Category is a required field")

        Dim switchGuid As Guid = CType(modState.HashTable("GUID"), Guid)
        Dim siteGuid As Guid = CType(modState.HashTable("Site_GUID"), Guid)
        ' The category value is narrowed to a byte and used as a CardType value.
        Dim category As Schema.PortDetail.CardType = CByte(modState.HashTable("Category"))

        Dim search As New Unique.Utilities.Search.Group(SearchOperator.[AND])
        search.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.PortGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid))
        search.AddItemToSearch(New Unique.Utilities.Search.Item(Schema.PortGroup.Fields.SiteGUID.ToString, "=", siteGuid, DbType.Guid))
        ' Card category filtering is built elsewhere against the view's Card_Type and
        ' Multi_Mode_Service_Type columns.
        search.AddGroupToSearch(PortAvailableBySwitchAndSite.CardTypeSearchByCategory(category, Schema.View.PortGroupBySiteAndSwitch.Fields.Card_Type.ToString, Schema.View.PortGroupBySiteAndSwitch.Fields.Multi_Mode_Service_Type.ToString))
        ' Called through MyBase, so the base implementation runs here and not the override in this
        ' class.
        Dim ds As DataSet = MyBase.DoList_WithSearch(modState, search, "PortGroup.ListBySiteAndSwitch")
        modState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Runs the base DoList, not the override above, so the returned group table has no unique-name
    ''' constraint. It uses a separate ModelState so that the caller's state is not filled by this
    ''' inner listing.
    ''' </summary>
    Private Function GetPortGroup(ByVal p_modelState As ModelState) As DataSet
        Dim groupguid As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim ModStateGrp As New ModelState("PortGroup.LIST")
        ModStateGrp.HashTable.Add("GUID", groupguid)
        MyBase.DoList(ModStateGrp)
        Return ModStateGrp.HashTable("DataSet")
    End Function

    ''' <summary>
    ''' Mirrors "GUID" into "SwitchGUID", overwriting or adding it, before the display data is
    ''' built, so the display builder can find the switch under that key. The rows returned depend
    ''' on the current user's privileges in m_UserPrivs.
    ''' </summary>
    Protected Overrides Function DoList_WithSearch(ByVal p_modelState As ModelState, ByVal searchGroup As Unique.Utilities.Search.Group, ByVal displayKeyList As String, _
        Optional ByVal sqlOrderByClause As String = Nothing, Optional ByVal customDropDownSearchGroup As Search.Group = Nothing) As DataSet
        If p_modelState.HashTable.Contains("SwitchGUID") Then
            p_modelState.HashTable("SwitchGUID") = p_modelState.HashTable("GUID")
        Else
            p_modelState.HashTable.Add("SwitchGUID", p_modelState.HashTable("GUID"))
        End If

        Dim hlprBuilder As New DisplayBuilderHelper()
        DoList_WithSearch = hlprBuilder.BuildDisplayDataByUserPrivileges(displayKeyList, m_UserPrivs, searchGroup, sqlOrderByClause, customDropDownSearchGroup, Nothing, p_modelState)
    End Function
#End Region

#Region " Shared Functions "

    Public Shared Function GetPortGroupGuid(ByVal switchGuid As Guid, ByVal groupName As String) As Guid
        Return Guid.Empty
    End Function

    ''' <summary>
    ''' Uses a new DAOHelper. The other overload lets a caller share an existing one.
    ''' </summary>
    Friend Shared Function ListPortGroupsBySwitch(ByVal switchGuid As Guid) As Hashtable
        Dim hlpr As New DAOHelper
        Return PortGroup.ListPortGroupsBySwitch(switchGuid, hlpr)
    End Function

    ''' <summary>
    ''' Returns a Hashtable that maps each group name to its GUID for the switch. Hashtable.Add
    ''' throws if two groups of the switch share a name.
    ''' </summary>
    Friend Shared Function ListPortGroupsBySwitch(ByVal switchGuid As Guid, ByVal daoHelper As DAOHelper) As Hashtable
        Dim strSQL As New DAOHelper.DAOCommandBuilder(daoHelper)
        strSQL.AddRawSQLText("SELECT " & Schema.PortGroup.Fields.GUID.ToString & "," & Schema.PortGroup.Fields.Port_Group_Name.ToString & " FROM ")
        strSQL.AddRawSQLText("PortGroup WHERE ")
        strSQL.AddSQLExpression(Schema.PortGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)

        ' The Using block disposes the reader after the map is built or if reading fails.
        Using rdr As IDataReader = daoHelper.DB.ExecuteReader(strSQL.BuildDbCommand(True))
            Dim tbl As New Hashtable
            While rdr.Read
                tbl.Add(rdr.Item(1), rdr.Item(0))
            End While
            Return tbl
        End Using
    End Function

#End Region

End Class
