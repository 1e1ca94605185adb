' Answers port-availability requests for a switch and site: it lists unreserved ports with
' free-text search, checks one port by name or GUID, and picks the next free port in a port group.
' The constructor passes base settings from Settings, and ManageCustomActionKey routes its named
' action keys to private handlers and sends every other key to the base class. Each handler reads
' its inputs from the model state's hash table, builds a search group or a raw command, and puts
' the result under "DataSet". The name check also adds "ReturnMessage". Handlers that list through
' the base first set m_settings.Displays.List, and that choice stays on the instance for later
' calls.
Imports Unique.Utilities.Search
Imports Unique.UtilityBase
Imports Unique.UtilityBase.Model
Imports Unique.Utilities
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.PortDetail
Imports Unique.CAIRS.Common.Helpers.DAOCore.Base
Imports Unique.CAIRS.Common.Helpers.DAOCore.Base.Display
Imports Unique.CAIRS.Common
Imports Unique.CUtil


Imports ViewSchema = Unique.CAIRS.Common.Schema.View

Public Class PortAvailableBySwitchAndSite
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' The base configuration follows the assigned-port class but sorts on Port_Name. The custom
    ''' handlers below overwrite Displays.List at run time, so the List value set here only holds
    ''' until one of them runs.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim modState As New DAOBase.DAOBaseHelper("Port Available", DAOBase.DAOBaseHelper.Options.None)
        modState.PrimarySortField = ViewSchema.PortAvailableBySwitchAndSite.Fields.Port_Name.ToString
        modState.SourceSchema = New ViewSchema.PortAvailableBySwitchAndSite
        modState.ParentGuidFieldName = ViewSchema.PortAvailableBySwitchAndSite.Fields.CrossConnectGUID.ToString

        modState.Actions.SelectKey = "PortAvailableBySwitchAndSite.SELECT"
        modState.Actions.InsertKey = "PortAvailableBySwitchAndSite.INSERT"
        modState.Actions.DeleteKey = "PortAvailableBySwitchAndSite.DELETE"
        modState.Actions.UpdateKey = "PortAvailableBySwitchAndSite.UPDATE"
        modState.Actions.ListKey = "PortAvailableBySwitchAndSite.LIST"
        modState.Actions.InsertBeginKey = "PortAvailableBySwitchAndSite.INSERT.BEGIN"

        modState.Displays.InsertUpdate = "PortAvailableBySwitchAndSite.InsertUpdate"
        modState.Displays.List = "PortAvailableBySwitchAndSite.List"

        Return modState
    End Function


    ''' <summary>
    ''' The full action key must match exactly, so any key not spelled out here reaches the base
    ''' implementation, including the standard SELECT and LIST keys.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "PortAvailableBySwitchAndSite.LIST.ListAvailPortsBySiteAndSwitch"
                Me.Do_ListBySiteAndSwitch(p_modelState)

            Case "PortAvailableBySwitchAndSite.LIST.NextAvailable"
                Me.Do_NextAvailable(p_modelState)

            Case "PortAvailableBySwitchAndSite.SELECT.CheckIfPortAvailable"
                Me.Do_CheckPortAvailable(p_modelState)
            Case "PortAvailableBySwitchAndSite.SELECT.CheckIfPortAvailableByGuid"
                Me.Do_CheckPortAvailableByGuid(p_modelState)
            Case "PortAvailableBySwitchAndSite.LIST.SearchTemplate"
                Me.DoListSearchTemplate(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The search template comes from the base insert-begin handling, so it is built the same way
    ''' as a new record.
    ''' </summary>
    Private Sub DoListSearchTemplate(p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)
    End Sub

    ''' <summary>
    ''' Checks one port by GUID under the same switch, site and unreserved filters as the name
    ''' check. It compares Card_Type to Category exactly, without the proxy widening used when
    ''' listing. An empty table in the result means the port fails at least one of those conditions.
    ''' No message is added and no second lookup is made.
    ''' </summary>
    Private Sub Do_CheckPortAvailableByGuid(ByVal p_modelState As ModelState)
        If Not p_modelState.HashTable.Contains("GUID") Then Throw New ArgumentNullException("PortSearchKey is a required field")
        If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New ArgumentNullException("GUID is a required field")
        If Not p_modelState.HashTable.Contains("Site_GUID") Then Throw New ArgumentNullException("SiteGUID is a required field")
        If Not p_modelState.HashTable.Contains("Category") Then Throw New ArgumentNullException("Category is a required field")

        Dim portGUID As Guid = CType(p_modelState.HashTable("GUID"), Guid)
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim siteGUID As Guid = CType(p_modelState.HashTable("Site_GUID"), Guid)
        Dim category As Integer = CInt(p_modelState.HashTable("Category"))

        Dim sg As New Search.Group(SearchOperator.And)
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid))
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SiteGUID.ToString, "=", siteGUID, DbType.Guid))
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Reserved.ToString, "=", False, DbType.Boolean))
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Card_Type.ToString, "=", category, DbType.Int32))

        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.GUID.ToString, "=", portGUID, DbType.Guid))

        ' Set before listing so the base uses the tree display; the value remains on m_settings
        ' after this call returns.
        m_settings.Displays.List = "PortAvailableBySwitchAndSite.List.Tree"

        Dim ds As DataSet = MyBase.DoList_WithSearch(p_modelState, sg)

        p_modelState.HashTable.Add("DataSet", ds)
        End Sub


    ''' <summary>
    ''' Checks a port by exact Port_Name and explains why it is unavailable. The first list returns
    ''' matching unreserved ports. Only when that list is empty does a second list with the same
    ''' criteria run under the assigned-port display. The GUID of that list's first row then finds
    ''' the set that holds the port. A name that exists nowhere leaves both tables empty and adds
    ''' the not-exists message. A name found in the first list is returned with no message at all.
    ''' </summary>
    Private Sub Do_CheckPortAvailable(ByVal p_modelState As ModelState)
        If Not p_modelState.HashTable.Contains("PortSearchKey") Then Throw New ArgumentNullException("PortSearchKey is a required field")
        If Not p_modelState.HashTable.Contains("SwitchGUID") Then Throw New ArgumentNullException("GUID is a required field")
        If Not p_modelState.HashTable.Contains("Site_GUID") Then Throw New ArgumentNullException("SiteGUID is a required field")
        If Not p_modelState.HashTable.Contains("Category") Then Throw New ArgumentNullException("Category is a required field")
        ' CheckAllPorts must be present even though it only matters when the first list comes back
        ' empty.
        If Not p_modelState.HashTable.Contains("CheckAllPorts") Then Throw New ArgumentNullException("CheckAllPorts is a required field")

        Dim portSearch As String = p_modelState.HashTable.Item("PortSearchKey").ToString
        Dim switchGUID As Guid = CType(p_modelState.HashTable("SwitchGUID"), Guid)
        Dim siteGUID As Guid = CType(p_modelState.HashTable("Site_GUID"), Guid)
        Dim category As Integer = CInt(p_modelState.HashTable("Category"))
        Dim CheckAllPorts As Boolean = CType(p_modelState.HashTable("CheckAllPorts"), Boolean)

        Dim sg As New Search.Group(SearchOperator.And)
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid))
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SiteGUID.ToString, "=", siteGUID, DbType.Guid))
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Reserved.ToString, "=", False, DbType.Boolean))
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Card_Type.ToString, "=", category, DbType.Int32))
        sg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Port_Name.ToString, "=", portSearch, DbType.String))

        m_settings.Displays.List = "PortAvailableBySwitchAndSite.List.Tree"

        Dim availDS As DataSet = MyBase.DoList_WithSearch(p_modelState, sg)
        Dim assignDS As DataSet = Nothing

        ' assignDS stays Nothing when the port was found, and that is what skips all of the
        ' message logic below.
        If availDS.Tables(0).Rows.Count = 0 Then
            Dim sgSwitch As New Search.Group(SearchOperator.And)
            sgSwitch.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid))
            sgSwitch.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SiteGUID.ToString, "=", siteGUID, DbType.Guid))
            sgSwitch.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Reserved.ToString, "=", False, DbType.Boolean))
            sgSwitch.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Card_Type.ToString, "=", category, DbType.Int32))
            sgSwitch.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Port_Name.ToString, "=", portSearch, DbType.String))

            m_settings.Displays.List = "PortAssignedBySwitchAndSite.List"

            assignDS = MyBase.DoList_WithSearch(p_modelState, sgSwitch)
            ' Renamed to the same table name Do_NextAvailable returns, so callers can read either
            ' result by one name.
            assignDS.Tables(0).TableName = "PortAvailBySwitchAndSite_Unrsrv"

        End If

        If assignDS IsNot Nothing Then
            If CheckAllPorts = True Then
                ' With CheckAllPorts set, the caller gets the second list, renamed table included,
                ' in place of the empty first one. Otherwise the empty first result is returned
                ' alongside the message.
                availDS = assignDS
            End If
            If assignDS.Tables(0).Rows.Count = 0 Then
                p_modelState.HashTable.Add("ReturnMessage", "The specified port does not exists for the selected switch")
            Else
                Using daoHelper As New DAOHelper
                    Dim portAvailableBySwitchAndSite_Unrsrv_PortDetail As New ViewSchema.PrimaryNumberOnSet
                    Dim set_Main As New Common.Schema.SetMain

                    Dim dBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
                    ' Finds the long label of the set whose PortGUID points at the assigned
                    ' port, to name it in the message.
                    dBuilder.AddRawSQLText(String.Format("select {0} from {1} join {2} on {3} = {4} where ",
                                                         portAvailableBySwitchAndSite_Unrsrv_PortDetail.Fn(ViewSchema.PrimaryNumberOnSet.Fields.LongLabel, True),
                                                         portAvailableBySwitchAndSite_Unrsrv_PortDetail.ViewName,
                                                         set_Main.TableName,
                                                         portAvailableBySwitchAndSite_Unrsrv_PortDetail.Fn(ViewSchema.PrimaryNumberOnSet.Fields.GUID, True),
                                                         set_Main.Fn(Common.Schema.SetMain.Fields.GUID, True)))
                    ' Only the first assigned row is looked up, so further matching rows do not
                    ' change the message. This condition is appended straight after the raw "where
                    ' " text.
                    dBuilder.AddSQLExpression(set_Main.Fn(Common.Schema.SetMain.Fields.PortGUID, False), "=", assignDS.Tables(0).Rows(0).Item("GUID"), DbType.Guid)

                    Using dbCmd As DbCommand = dBuilder.BuildDbCommand(True)

                        ' ExecuteScalar yields the first column of the first row, the long label.
                        ' If no set points at the port, the value is empty, and String.Format
                        ' renders it as an empty name.
                        Dim ImageFaces As Object = daoHelper.DB.ExecuteScalar(dbCmd)
                        p_modelState.HashTable.Add("ReturnMessage", String.Format("The specified port is in use by {0}", ImageFaces))

                    End Using
                End Using
            End If
        End If

        ' The availability DataSet is stored on every path, even when its table is empty.
        p_modelState.HashTable.Add("DataSet", availDS)
    End Sub


    ''' <summary>
    ''' Lists unreserved ports for a switch and site, taking the switch from "GUID" rather than
    ''' "SwitchGUID". The list is filtered by card category, an optional port group and the user's
    ''' search text, and runs through the base list with the tree display. It then adds a second
    ''' table, "DedicatedPlant", holding only those listed ports that no cross-connect names as its
    ''' DedicatedPortGUID.
    ''' </summary>
    Private Sub Do_ListBySiteAndSwitch(ByVal modState As ModelState)
        Dim parmActionKey As String = modState.ActionKey
        Dim parmSwitchGUID As Guid = CType(modState.HashTable("GUID"), Guid)
        Dim parmSiteGUID As Guid = CType(modState.HashTable("Site_GUID"), Guid)
        ' CByte throws OverflowException for a Category outside 0 to 255, before the value is
        ' taken as a CardType.
        Dim parmCategory As CardType = CByte(modState.HashTable("Category"))
        Dim includeDedicatedPlant As Boolean = True
        If modState.HashTable.Contains("IncludeDedicatedPlant") Then
            includeDedicatedPlant = CType(modState.HashTable("IncludeDedicatedPlant"), Boolean)
        End If

        ' Without PortGroupGUID this stays Guid.Empty, which is how the port-group filter below
        ' gets skipped.
        Dim locationGUID As Guid
        If modState.HashTable.Contains("PortGroupGUID") Then
            locationGUID = CType(modState.HashTable.Item("PortGroupGUID"), Guid)
        End If

        Dim swSg As New Search.Group(SearchOperator.And)
        swSg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SwitchGUID.ToString, "=", parmSwitchGUID, DbType.Guid))
        swSg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.SiteGUID.ToString, "=", parmSiteGUID, DbType.Guid))
        swSg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.Reserved.ToString, "=", False, DbType.Boolean))

        Dim fnCardType As String = ViewSchema.PortAvailableBySwitchAndSite.Fields.Card_Type.ToString
        Dim fnMultiModeOption As String = ViewSchema.PortAvailableBySwitchAndSite.Fields.Multi_Mode_Service_Type.ToString

        ' The category group is ANDed with the switch, site and reserved filters, but its own
        ' items are ORed, so proxy cards can also qualify; see CardTypeSearchByCategory.
        swSg.AddGroupToSearch(CardTypeSearchByCategory(parmCategory, fnCardType, fnMultiModeOption))

        '++ Goal is here to retrieve the location guid if possible

        If locationGUID <> Guid.Empty Then
            swSg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.PortGroupGUID.ToString, "=", locationGUID, DbType.Guid))
        End If

        '-- get the search text from the model state... if there is no search text then return no data
        Dim searchText As String = StringManip.ObjectToString(modState.HashTable("SearchText"))
        ' A search text of "=" adds no text filter, so every port passing the filters above is
        ' listed.
        If searchText = "=" Then
            'just ignore the weird condition
        Else
            ' This branch builds a fresh group, dropping the switch, site, reserved, category and
            ' port-group filters added above.
            If searchText = "0=1" OrElse searchText = String.Empty Then
                'pass a conditional that always returns no items
                swSg = New Search.Group(SearchOperator.And)
                swSg.AddItemToSearch(New Item(ViewSchema.PortAvailableBySwitchAndSite.Fields.GUID.ToString, "=", Guid.Empty, DbType.Guid))
            Else
                ' An empty table shaped like the view gives the parser the columns to match the
                ' user's text against. The parsed group is then ANDed onto the existing filters.
                Dim tempDS As DataSet = Schema.Utility.GetDatasetFromSchema(New ViewSchema.PortAvailableBySwitchAndSite, False, False)
                Dim dt As DataTable = tempDS.Tables(0)
                Dim cmdBuilder As New SearchManagerHelper.SearchColumnList(dt)
                Dim userTextParser As New UserSearchTextParser
                Dim sg = userTextParser.BuildCustomSearchGroup(searchText, dt, tempDS)
                swSg.AddGroupToSearch(sg)
            End If
        End If
        m_settings.Displays.List = "PortAvailableBySwitchAndSite.List.Tree"
        ' portDS.Tables(0) holds the matching ports, and the loop below reads from it.
        Dim portDS As DataSet = MyBase.DoList_WithSearch(modState, swSg)


        ' The table lists the DedicatedPortGUID of every cross-connect that has one. The view is
        ' sorted on that column because DataView.Find searches the sort key.
        Dim ddt = GetDedicatedPlantPorts(locationGUID)
        Dim dv As New DataView(ddt, "", CrossConnect.Fields.DedicatedPortGUID.ToString, DataViewRowState.CurrentRows)

        ' Clone copies the columns only, so DedicatedPlant starts empty with the same schema as
        ' the list table.
        Dim dPT As DataTable = portDS.Tables(0).Clone

        ' Suppose the list returns ports A, B and C, and some cross-connect has B as its
        ' DedicatedPortGUID. DedicatedPlant then gets A and C, while the first table keeps all
        ' three.
        For Each dr As DataRow In portDS.Tables(0).Rows
            Dim portGuid As Object = dr(Common.Schema.PortDetail.Fields.GUID.ToString)
            Dim pos As Integer = dv.Find(portGuid)
            If pos > -1 Then 'a record was found
                Continue For
            End If
            dPT.ImportRow(dr)
        Next

        dPT.TableName = "DedicatedPlant"
        ' The returned DataSet therefore holds the list table first and DedicatedPlant second.
        portDS.Tables.Add(dPT)

        modState.HashTable.Add("DataSet", portDS)

    End Sub

    ''' <summary>
    ''' Returns one column. Rows with a null DedicatedPortGUID are excluded, and repeated values are
    ''' kept.
    ''' </summary>
    Private Function GetDedicatedPlantPorts(ByVal pgGuid As Guid) As DataTable
        ' The query covers every cross-connect row, and the result is the first table of the
        ' executed DataSet.
        Dim daoHelper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT " & CrossConnect.Fields.DedicatedPortGUID.ToString)
        builder.AddRawSQLText(" FROM CrossConnect")
        builder.AddWhereClause()
        builder.AddSQLNullExpression(CrossConnect.Fields.DedicatedPortGUID.ToString, "is not")

        Dim cmd As DbCommand = builder.BuildDbCommand(True)
        Dim ds As DataSet = daoHelper.DB.ExecuteDataSet(cmd)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Builds an OR group in which a Card_Type equal to the category always matches. For
    ''' FiftyUmMultimodeChannel and ProxyCopperPorts, a Proxy card whose Multi_Mode_Service_Type is
    ''' Not_Applicable or the matching type also matches. For ProxyCopperPorts this reads as
    ''' Card_Type = ProxyCopperPorts OR (Card_Type = Proxy AND (type = Not_Applicable OR type =
    ''' Copper)). Every other category gets only the exact match. It is Friend, so other classes in
    ''' the assembly can reuse it.
    ''' </summary>
    Friend Shared Function CardTypeSearchByCategory(ByVal category As CardType, ByVal fnCardType As String, ByVal fnMultiModeOption As String) As Search.Group
        Dim sg As New Search.Group(SearchOperator.Or)
        sg.AddItemToSearch(New Search.Item(fnCardType, "=", category, DbType.Int32))
        Select Case category
            Case CardType.FiftyUmMultimodeChannel
                sg.AddGroupToSearch(CardTypeSearchByCategory_AddSubSearch(category, CAIRS.Common.Schema.PortDetail.MultiModeServiceType.FiftyUM, fnCardType, fnMultiModeOption))
            Case CardType.ProxyCopperPorts
                sg.AddGroupToSearch(CardTypeSearchByCategory_AddSubSearch(category, CAIRS.Common.Schema.PortDetail.MultiModeServiceType.Copper, fnCardType, fnMultiModeOption))
        End Select
        Return sg
    End Function

    Private Shared Function CardTypeSearchByCategory_AddSubSearch(ByVal category As CardType, ByVal thisServiceType As MultiModeServiceType, ByVal fnCardType As String, ByVal fnMultiModeOption As String) As Search.Group
        Dim sg As New Search.Group(SearchOperator.And)
        ' The Proxy card test is ANDed with the OR of the two service types built next.
        sg.AddItemToSearch(New Search.Item(fnCardType, "=", CardType.Proxy, DbType.Int32))

        Dim subGroup As New Search.Group(SearchOperator.Or)
        ' Service types are compared as Byte values here, while the card type above is compared as
        ' Int32.
        subGroup.AddItemToSearch(New Search.Item(fnMultiModeOption, "=", MultiModeServiceType.Not_Applicable, DbType.Byte))
        subGroup.AddItemToSearch(New Search.Item(fnMultiModeOption, "=", thisServiceType, DbType.Byte))
        sg.AddGroupToSearch(subGroup)

        Return sg
    End Function

    Private Shared Function GetSearchTextSearchGroup(ByVal searchText As String) As Search.Group
        Dim groupOperator As SearchOperator
        Dim splitOn As String
        If searchText.Contains(" OR ") Then
            groupOperator = SearchOperator.Or
            splitOn = " OR "
        Else
            groupOperator = SearchOperator.And
            splitOn = " AND "

        End If
        Dim mainSg As New Unique.Utilities.Search.Group(groupOperator)
        Dim searchBreaks() As String = Regex.Split(searchText, splitOn, RegexOptions.IgnoreCase)
        For Each sb As String In searchBreaks
            If sb.Contains(ViewSchema.PortAvailableBySwitchAndSite.Fields.SwitchGUID.ToString) Then
                'don't allow this
            ElseIf sb.Contains(ViewSchema.PortAvailableBySwitchAndSite.Fields.SiteGUID.ToString) Then
                'don't allow
            ElseIf sb.Contains(ViewSchema.PortAvailableBySwitchAndSite.Fields.Reserved.ToString) Then
                'don't allow
            ElseIf sb.Contains(ViewSchema.PortAvailableBySwitchAndSite.Fields.Card_Type.ToString) Then
                'don't allow
            ElseIf sb.Contains(ViewSchema.PortAvailableBySwitchAndSite.Fields.PortGroupGUID.ToString) Then
                'don't allow
            ElseIf Regex.IsMatch(sb, " LIKE ") Then
                Dim parts() As String = Regex.Split(sb, " LIKE ")
                Dim itm As New Item(parts(0).Replace("[", "").Replace("]", "").Trim(), " LIKE ", parts(1).Replace("*", "%").Replace("'", "").Trim, DbType.String)
                mainSg.AddItemToSearch(itm)
            Else
                Throw New InvalidExpressionException("Unable to parse the specified search string")
            End If

        Next

        Return mainSg

    End Function

    ''' <summary>
    ''' Returns the first unreserved port by Port_Name for the switch, site, port group and card
    ''' type. It queries the unreserved view directly instead of the base list, so
    ''' m_settings.Displays.List is left unchanged. Unlike the check handlers, it reads its keys
    ''' without first testing that they are present.
    ''' </summary>
    Private Sub Do_NextAvailable(ByVal modState As ModelState)
        Dim switchGUID As Guid = CType(modState.HashTable("GUID"), Guid)
        Dim siteGUID As Guid = CType(modState.HashTable("Site_GUID"), Guid)
        Dim category As Integer = CType(modState.HashTable("Category"), Integer)
        Dim portGroupGUID As Guid = CType(modState.HashTable.Item("PortGroupGUID"), Guid)

        Dim daoHelper As New DAOHelper
        Dim nextAvailCmd As DbCommand = GetNextAvailableCmd(daoHelper, siteGUID, switchGUID, portGroupGUID, category)
        Dim ds As DataSet = daoHelper.DB.ExecuteDataSet(nextAvailCmd)
        ' The table is named after the view, so callers find it the same way as the name check's
        ' second list.
        ds.Tables(0).TableName = "PortAvailBySwitchAndSite_Unrsrv"
        modState.HashTable.Add("DataSet", ds)

    End Sub

    ''' <summary>
    ''' Builds one SQL statement by alternating raw text with AddSQLExpression conditions, so each "
    ''' AND " must stay between two expressions.
    ''' </summary>
    Private Function GetNextAvailableCmd(ByVal daoHelper As DAOHelper, ByVal siteGuid As Guid, ByVal switchGuid As Guid, ByVal groupGuid As Guid, ByVal category As Integer) As DbCommand
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("SELECT TOP(1) * FROM PortAvailBySwitchAndSite_Unrsrv WHERE ")
        builder.AddSQLExpression(ViewSchema.PortAvailBySwitchAndSite_Unrsrv.Fields.SiteGUID.ToString, "=", siteGuid, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(ViewSchema.PortAvailBySwitchAndSite_Unrsrv.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(ViewSchema.PortAvailBySwitchAndSite_Unrsrv.Fields.PortGroupGUID.ToString, "=", groupGuid, DbType.Guid)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(ViewSchema.PortAvailBySwitchAndSite_Unrsrv.Fields.Reserved.ToString, "=", False, DbType.Boolean)
        builder.AddRawSQLText(" AND ")
        ' The Integer category is passed here with DbType.Byte, while the list searches send
        ' Card_Type as Int32.
        builder.AddSQLExpression(ViewSchema.PortAvailBySwitchAndSite_Unrsrv.Fields.Card_Type.ToString, "=", category, DbType.Byte)
        builder.AddRawSQLText(" AND ")
        builder.AddSQLExpression(ViewSchema.PortAvailBySwitchAndSite_Unrsrv.Fields.Multi_Mode_Service_Type.ToString, "=", False, DbType.Boolean)
        ' TOP(1) with this ORDER BY picks the lowest Port_Name. Port_Name is compared as a string
        ' elsewhere, so if the column is text, "10" sorts before "2".
        builder.AddRawSQLText(" ORDER BY " & ViewSchema.PortAvailBySwitchAndSite_Unrsrv.Fields.Port_Name.ToString)

        Return builder.BuildDbCommand(True)
    End Function

End Class
