' Runs the list and summary-list actions of a DAOBase handler. DoListBase chooses between the
' schema's basic display and the configured list display. The DoList overloads then build one
' search group from several model-state entries: the search-controller group, a parent-GUID item,
' the group-by values and an ambiguous-parent group. DoList_WithSearch or DoList_WithoutParent
' hands that group to DisplayBuilderHelper. Each path leaves its DataSet under "DataSet" in the
' model state and then calls ManageSavedSearches. The model state's hash table is the only shared
' state; for example, "OrderByClause" is written by the first order-by lookup and wins on every
' later one.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.Utilities
Imports Unique.Framework
Imports Unique.Framework.Security

Partial Public Class DAOBase

    ''' <summary>
    ''' Reads "BasicDisplay_IsRequested" with a False default, so a missing or unreadable entry
    ''' takes the normal list path. The basic path passes True so that the parent-GUID column comes
    ''' from the display item rather than from the settings, and it runs the AfterBasicDisplayLoaded
    ''' hook only after the list is built.
    ''' </summary>
    Protected Sub DoListBase(p_modelState As ModelState)

        If ConvHelper.TryBoolean(p_modelState.HashTable("BasicDisplay_IsRequested"), False) = True Then
            Dim basicDisplay As Display.Interfaces.DisplayItemBase = GetBasicDisplay(p_modelState)
            DoList(p_modelState, basicDisplay, True)
            AfterBasicDisplayLoaded(p_modelState)
        Else
            DoList(p_modelState)

        End If

    End Sub

    ''' <summary>
    ''' Empty hook that subclasses override; it is called only after a basic-display list, never
    ''' after a normal list.
    ''' </summary>
    Protected Overridable Sub AfterBasicDisplayLoaded(p_modelState As ModelState)

    End Sub

    ''' <summary>
    ''' Resolves the key in this order: the model state's "BasicDisplay_Key", then the settings'
    ''' SourceSchema, then the source schema of the InsertUpdate display's defaults. If none of
    ''' these gives a key, it throws ApplicationException.
    ''' </summary>
    Protected Overridable Function GetBasicDisplay(p_modelState As ModelState) As Display.Interfaces.DisplayItemBase
        Dim basicKey As String = StringManip.ObjectToString(p_modelState.HashTable("BasicDisplay_Key"))
        If String.IsNullOrEmpty(basicKey) Then
            If m_settings.SourceSchema IsNot Nothing Then
                basicKey = Display.Keys.DisplayBasicMenuView.GetDisplayKey(m_settings.SourceSchema)
            ElseIf Not String.IsNullOrEmpty(m_settings?.Displays?.InsertUpdate) Then
                Dim dobject As New Display.Defaults()
                Dim dfts As Display.Defaults.DisplaySchemaData = dobject.Fill(m_settings.Displays.InsertUpdate)
                basicKey = Display.Keys.DisplayBasicMenuView.GetDisplayKey(dfts.SourceSchema)
            End If
            ' Runs only when the model state gave no key, so a key supplied under
            ' "BasicDisplay_Key" goes to GetDisplayItemClass without this check.
            If String.IsNullOrEmpty(basicKey) Then Throw New ApplicationException("Unable to determine the base schema reference for basic display.")
        End If

        Dim def As New Unique.CAIRS.Common.Display.Keys.DisplayBasicMenuView
        Dim basicDisplay As Display.Interfaces.DisplayItemBase = def.GetDisplayItemClass(basicKey)

        Return basicDisplay
    End Function

    ''' <summary>
    ''' A configured ListClass supplies both the display key and its own order-by clause. A plain
    ''' List key instead uses the order-by built from the sort-field settings. In both cases the
    ''' parent-GUID column comes from the settings, unlike the basic-display path.
    ''' </summary>
    Protected Overridable Sub DoList(p_modelState As ModelState)

        Dim displayListClass As Display.Interfaces.DisplayItemBase = Me.m_settings.Displays.ListClass
        ' A handler that names no list display lists through the basic display of its schema.
        If displayListClass Is Nothing AndAlso String.IsNullOrEmpty(Me.m_settings.Displays.List) Then displayListClass = GetBasicDisplay(p_modelState)
        If displayListClass Is Nothing Then
            DoList(p_modelState, Me.m_settings.Displays.List, Me.m_settings.ParentGuidFieldName, DoList_OrderByClause())
        Else
            DoList(p_modelState, displayListClass.DisplayKey, Me.m_settings.ParentGuidFieldName, displayListClass.OrderByClause)
        End If


    End Sub
    ''' <summary>
    ''' ConvHelper returns a nullable Boolean here. In VB, comparing Nothing with True yields
    ''' Nothing, which If treats as False, so a missing "Summary_IsRequested" lists normally.
    ''' </summary>
    Protected Sub DoList(p_modelState As ModelState, displayListClass As Display.Interfaces.DisplayItemBase, Optional useParentGUIDFieldFromListClass As Boolean = False)
        Dim blnSummaryRequested As Boolean? = ConvHelper.TryBoolean(p_modelState.HashTable("Summary_IsRequested"))
        If blnSummaryRequested = True Then
            DoSummaryFromListAction(p_modelState, displayListClass)
        Else
            Dim fieldNameParentGuid As String = If(useParentGUIDFieldFromListClass, displayListClass.ParentGUIDFieldName, m_settings.ParentGuidFieldName)
            DoList(p_modelState, displayListClass.DisplayKey, fieldNameParentGuid, displayListClass.OrderByClause)
        End If
    End Sub

    ''' <summary>
    ''' A display with a parent-GUID column narrows the summary to the record under "GUID". The item
    ''' is added to the group returned for the "SearchController_SearchGroup" key, which is the key
    ''' DoSummaryList reads its user search from.
    ''' </summary>
    Private Sub DoSummaryFromListAction(p_modelState As ModelState, displayListClass As Display.Interfaces.DisplayItemBase)
        If String.IsNullOrEmpty(displayListClass.ParentGUIDFieldName) = False Then
            Dim parentGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            Dim srchGrp As Unique.Utilities.Search.Group = Me.GetNewRootSearchFromModel(p_modelState)
            srchGrp.AddItemToSearch(New Unique.Utilities.Search.Item(displayListClass.ParentGUIDFieldName, "=", parentGuid, DbType.Guid))
        End If
        DoSummaryList(p_modelState, displayListClass.DisplayKey)
    End Sub
    Protected Function GetNewRootSearchFromModel(p_modelState As ModelState) As Unique.Utilities.Search.Group
        Return Search.Helper.GetNewRootSearchFromModel(p_modelState, "SearchController_SearchGroup")
    End Function
    ''' <summary>
    ''' The string compare treats Nothing the same as an empty parent field, so both take the
    ''' no-parent branch. With a parent field, the parent item, the client search group and the
    ''' group-by group are combined into one new group. Either branch stores the DataSet and the
    ''' display key, and then manages saved searches.
    ''' </summary>
    Friend Overridable Sub DoList(p_modelState As ModelState, displayKeyList As String, Optional parentGuidFieldName As String = Nothing, Optional sqlOrderByClause As String = Nothing)
        Dim codeSearchGroup As Unique.Utilities.Search.Group = Me.DoList_GetClientCodeSearchGroup(p_modelState)

        Dim ds As DataSet
        If parentGuidFieldName = String.Empty Then

            Dim actionGuidExists As Boolean = p_modelState.HashTable.Contains("GUID")
            Dim actionGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
            ' A "GUID" entry that is present but holds Guid.Empty forces the no-parent path even
            ' when a search group exists. DoList_WithoutParent then returns the search-page schema
            ' instead of data.
            If codeSearchGroup Is Nothing OrElse (actionGuidExists AndAlso actionGuid = Guid.Empty) Then
                ds = DoList_WithoutParent(p_modelState, displayKeyList, sqlOrderByClause)
            Else
                ' The client group is added as a subgroup of a new group, so the caller's group
                ' object is not extended with the group-by items.
                Dim aggrSearch As New Unique.Utilities.Search.Group
                aggrSearch.AddGroupToSearch(codeSearchGroup)

                ' The ambiguous-parent group travels in the custom-dropdown slot of
                ' DoList_WithSearch; it is not merged into the row filter.
                Dim ambiguousSearch As Unique.Utilities.Search.Group = DoAction_GetAmbiguousSearchIfFound(p_modelState)

                Dim grpBySearch As Unique.Utilities.Search.Group = DoList_GetGroupBySearch(p_modelState)
                If grpBySearch IsNot Nothing Then
                    aggrSearch.AddGroupToSearch(grpBySearch)
                End If

                ds = DoList_WithSearch(p_modelState, aggrSearch, displayKeyList, sqlOrderByClause, ambiguousSearch)
            End If
        Else
            Dim aggrSearch As New Unique.Utilities.Search.Group
            Dim searchItem As Unique.Utilities.Search.Item = Me.DoList_GetParentGuidSearchItem(p_modelState, parentGuidFieldName)
            If searchItem IsNot Nothing Then aggrSearch.AddItemToSearch(searchItem)
            If codeSearchGroup IsNot Nothing Then aggrSearch.AddGroupToSearch(codeSearchGroup)

            Dim grpBySearch As Unique.Utilities.Search.Group = DoList_GetGroupBySearch(p_modelState)
            If grpBySearch IsNot Nothing Then
                aggrSearch.AddGroupToSearch(grpBySearch)
            End If

            Dim ambiguousSearch As Unique.Utilities.Search.Group = DoAction_GetAmbiguousSearchIfFound(p_modelState)

            ds = DoList_WithSearch(p_modelState, aggrSearch, displayKeyList, sqlOrderByClause, ambiguousSearch)

        End If

        p_modelState.HashTable("DataSet") = ds
        ' GetAlternateDisplayKeyFromModelState reads this entry back, so a later save checks its
        ' display against the one that was listed.
        p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = displayKeyList
        Me.ManageSavedSearches(p_modelState)

    End Sub

    ''' <summary>
    ''' The value under "GUID" is converted through GuidHelper, so any stored form the helper
    ''' accepts can become the parent filter value.
    ''' </summary>
    Friend Overridable Function DoList_GetParentGuidSearchItem(p_modelState As ModelState, parentGuidFieldName As String) As Unique.Utilities.Search.Item
        Dim parentGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Return New Unique.Utilities.Search.Item(parentGuidFieldName, "=", parentGuid, DbType.Guid)
    End Function
    Friend Overridable Function DoList_GetParentGuidSearchItem(p_modelState As ModelState) As Unique.Utilities.Search.Item
        Return Me.DoList_GetParentGuidSearchItem(p_modelState, Me.m_settings.ParentGuidFieldName)
    End Function

    ''' <summary>
    ''' Without a custom dropdown group, the search group is parked under
    ''' "SearchController_SearchGroup". The string-key DoList then reads it back through
    ''' DoList_GetClientCodeSearchGroup, and the Nothing parent field sends it down the no-parent
    ''' branch.
    ''' </summary>
    Friend Overridable Sub DoList(p_modelState As ModelState, searchGroup As Unique.Utilities.Search.Group, Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing)
        If customDropDownSearchGroup IsNot Nothing Then
            Me.DoList(p_modelState, searchGroup, Me.m_settings.Displays.List, DoList_OrderByClause(), customDropDownSearchGroup)
        Else
            p_modelState.HashTable("SearchController_SearchGroup") = searchGroup
            Me.DoList(p_modelState, Me.m_settings.Displays.List, Nothing, DoList_OrderByClause())
        End If
    End Sub

    ''' <summary>
    ''' The client group from the model state is added into the caller's searchGroup, so the
    ''' caller's object gains a subgroup. When both groups are Nothing, Nothing is passed on to the
    ''' display builder.
    ''' </summary>
    Friend Overridable Sub DoList(p_modelState As ModelState, searchGroup As Unique.Utilities.Search.Group, displayKeyList As String, sqlOrderByClause As String, Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing)

        Dim codeSearchGroup As Unique.Utilities.Search.Group = Me.DoList_GetClientCodeSearchGroup(p_modelState)

        If searchGroup Is Nothing Then
            'if a search group was not supplied, make it only the client code search group
            searchGroup = codeSearchGroup
        ElseIf codeSearchGroup IsNot Nothing Then
            'if there is a code search group proovided by the DAOCore make it a subgroup
            'of the default or passed in group
            searchGroup.AddGroupToSearch(codeSearchGroup)
        End If

        Dim ds As DataSet = Me.DoList_WithSearch(p_modelState, searchGroup, displayKeyList, sqlOrderByClause, customDropDownSearchGroup)
        p_modelState.HashTable("DataSet") = ds
        p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave") = displayKeyList
        ManageSavedSearches(p_modelState)

    End Sub

    ''' <summary>
    ''' A "GUID" entry holding Guid.Empty returns only the display schema, which is used to build
    ''' the search page. The DirectCast requires that entry to be a real Guid; a string there
    ''' throws. Without a "GUID" entry, a group-by search is applied if one exists; otherwise all
    ''' rows the user's privileges allow are loaded.
    ''' </summary>
    Protected Overridable Function DoList_WithoutParent(p_modelState As ModelState, displayKeyList As String, Optional sqlOrderByClause As String = Nothing) As DataSet
        Dim displayHelper As New DisplayBuilderHelper(p_modelState, Me.m_transaction, Me.m_connection, m_settings)

        ' Any "OrderByClause" already in the model state replaces the passed clause before either
        ' build.
        sqlOrderByClause = Me.DoList_OrderByClause(p_modelState, sqlOrderByClause)

        If p_modelState.HashTable.Contains("GUID") Then
            Dim recordGuid As Guid = DirectCast(p_modelState.HashTable("GUID"), Guid)
            If recordGuid = Guid.Empty Then
                'If the guid is empty then build the search page
                Return displayHelper.BuildDisplaySchemaByUserPrivileges(p_modelState, displayKeyList, m_UserPrivs, Nothing)
            End If
        End If

        Dim grpBySearch As Unique.Utilities.Search.Group = Me.DoList_GetGroupBySearch(p_modelState)

        If grpBySearch IsNot Nothing Then
            Dim ambiguousSearch As Unique.Utilities.Search.Group = Me.DoAction_GetAmbiguousSearchIfFound(p_modelState)

            Return Me.DoList_WithSearch(p_modelState, grpBySearch, displayKeyList, sqlOrderByClause, ambiguousSearch)
        Else
            'If no guid is set, then do the normal logic.
            Return displayHelper.BuildDisplayDataByUserPrivileges(displayKeyList, Me.m_UserPrivs, sqlOrderByClause, Nothing, p_modelState)
        End If


    End Function

    ''' <summary>
    ''' "Summary_GroupByField" holds one field name or a comma-separated list. Each field's value is
    ''' taken from the entry of the same name. For multi-field lists there is a fallback: a List(Of
    ''' Object) stored under the whole list string, read by position. Example: "Site,Type" with no
    ''' "Site" entry but "Site,Type" = {A, B} gives Site = A and Type = B.
    ''' </summary>
    Protected Function DoList_GetGroupBySearch(p_modelState As ModelState) As Unique.Utilities.Search.Group
        If p_modelState.HashTable.Contains("Summary_GroupByField") = False Then Return Nothing

        Dim strGroupByFields As String = p_modelState.HashTable("Summary_GroupByField").ToString
        ' One-element array for the single-field case; Split replaces it when there is a comma.
        ' Split does not trim, so a space after a comma becomes part of the next key.
        Dim groupByFields(0) As String
        If strGroupByFields.Contains(",") Then
            groupByFields = split(strGroupByFields, ",")
        Else
            groupByFields(0) = strGroupByFields
        End If

        Dim srchGrp = New Unique.Utilities.Search.Group

        ' The counter starts at -1 and is raised first, so it equals the field's position in the
        ' list when indexing the fallback list.
        Dim grpSrchCount As Integer = -1
        For Each groupByField As String In groupByFields
            grpSrchCount += 1
            Dim val As Object = p_modelState.HashTable(groupByField)
            Dim dataType As DbType
            If val Is Nothing Then
                If groupByFields.Length > 1 Then
                    val = p_modelState.HashTable(strGroupByFields)
                    If TypeOf val Is List(Of Object) Then
                        Dim lstValue As List(Of Object) = DirectCast(val, List(Of Object))
                        If lstValue.Count > grpSrchCount Then
                            val = lstValue(grpSrchCount)
                        Else
                            val = Nothing
                        End If
                    Else
                        val = Nothing
                    End If
                End If
            End If

            Dim blnDynamicDatatype As Boolean = ConvHelper.TryBoolean(p_modelState.HashTable("Summary_DynamicallyDetermineDataType"), False)
            ' An explicit "GroupByFieldDataType" applies to every field and wins over dynamic
            ' detection. Without either setting, every value is searched as a string.
            If p_modelState.HashTable.Contains("GroupByFieldDataType") Then
                dataType = CType(p_modelState.HashTable("GroupByFieldDataType"), DbType)
            ElseIf blnDynamicDatatype Then
                If val Is Nothing Then
                    Continue For
                ElseIf val Is DBNull.Value Then
                    dataType = DbType.String
                ElseIf TypeOf val Is DateTime Then
                    dataType = DbType.Date
                ElseIf TypeOf val Is Byte Then
                    dataType = DbType.Byte
                ElseIf TypeOf val Is Integer Then
                    dataType = DbType.Int32
                ElseIf TypeOf val Is Int16 Then
                    dataType = DbType.Int16
                Else
                    dataType = DbType.String
                End If
            Else
                dataType = DbType.String 'hypothesis
            End If

            If val Is Nothing Then Continue For

            ' A DBNull value becomes an " IS " item with a DBNull value, which selects the group
            ' whose column is null.
            If val Is DBNull.Value Then
                srchGrp.AddItemToSearch(New Unique.Utilities.Search.Item(groupByField, " IS ", val, dataType))
            ElseIf dataType = DbType.String Then
                ' String-typed items get the value's text, so an integer 5 under the default
                ' String type is searched as "5".
                srchGrp.AddItemToSearch(New Unique.Utilities.Search.Item(groupByField, "=", val.ToString, dataType))
            Else
                srchGrp.AddItemToSearch(New Unique.Utilities.Search.Item(groupByField, "=", val, dataType))
            End If
        Next

        ' When every value was missing, Nothing is returned so that callers skip adding an empty
        ' group.
        If srchGrp.HasItems = False Then Return Nothing

        Return srchGrp
    End Function

    ''' <summary>
    ''' Shortcut that uses the settings' List key and the sort-field order-by clause.
    ''' </summary>
    Protected Overridable Function DoList_WithSearch(p_modelState As ModelState, searchGroup As Unique.Utilities.Search.Group, Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing) As DataSet
        Return Me.DoList_WithSearch(p_modelState, searchGroup, Me.m_settings.Displays.List, DoList_OrderByClause(), customDropDownSearchGroup)
    End Function

    Protected Overridable Function DoList_WithSearch(p_modelState As ModelState, searchGroup As Unique.Utilities.Search.Group, displayKeyList As String, Optional sqlOrderByClause As String = Nothing,
Optional customDropDownSearchGroup As Unique.Utilities.Search.Group = Nothing) As DataSet

        Dim displayHelper As New DisplayBuilderHelper(p_modelState, Me.m_transaction, Me.m_connection, m_settings)

        sqlOrderByClause = Me.DoList_OrderByClause(p_modelState, sqlOrderByClause)

        Return displayHelper.BuildDisplayDataByUserPrivileges(displayKeyList, Me.m_UserPrivs, searchGroup, sqlOrderByClause,
                                                              customDropDownSearchGroup, Nothing, p_modelState)
    End Function

    ''' <summary>
    ''' The first order-by lookup stores its clause in the model state, and every later lookup
    ''' returns that stored clause instead of its own argument. Example: a call with " ORDER BY
    ''' Name" on a fresh model state stores it; a later call with " ORDER BY Code" still gets "
    ''' ORDER BY Name".
    ''' </summary>
    Friend Function DoList_OrderByClause(p_modelstate As ModelState, existingOrderByClause As String) As String

        If p_modelstate.HashTable.Contains("OrderByClause") Then
            existingOrderByClause = StringManip.ObjectToString(p_modelstate.HashTable("OrderByClause"))
        Else
            p_modelstate.HashTable("OrderByClause") = existingOrderByClause
        End If

        Return existingOrderByClause

    End Function

    ''' <summary>
    ''' Example: PrimarySortField "Site_Code" with SecondarySortField "Name" gives " ORDER BY
    ''' Site_Code,Name". A Nothing or empty primary field returns an empty string, because VB treats
    ''' Nothing as equal to String.Empty here.
    ''' </summary>
    Protected Overridable Function DoList_OrderByClause() As String

        If Me.m_settings.PrimarySortField <> String.Empty Then
            Dim strSort As String = Me.m_settings.PrimarySortField
            If Me.m_settings.SecondarySortField <> String.Empty Then
                strSort = strSort & "," & Me.m_settings.SecondarySortField
            End If
            Return " ORDER BY " & strSort
        Else
            Return String.Empty
        End If

    End Function

    ''' <summary>
    ''' Returns the group stored by the search controller or by the searchGroup DoList overload, or
    ''' Nothing when the key is absent.
    ''' </summary>
    Protected Overridable Function DoList_GetClientCodeSearchGroup(p_modelState As ModelState) As Unique.Utilities.Search.Group
        If p_modelState.HashTable.Contains("SearchController_SearchGroup") = False Then Return Nothing

        Return DirectCast(p_modelState.HashTable("SearchController_SearchGroup"), Unique.Utilities.Search.Group)
    End Function

    ''' <summary>
    ''' Uses the ListClass key when one is configured, otherwise the List key, matching the choice
    ''' made by DoList.
    ''' </summary>
    Protected Overridable Sub DoSummaryList(p_modelState As ModelState)
        Dim displayKey As String
        If Me.m_settings.Displays.ListClass IsNot Nothing Then
            displayKey = Me.m_settings.Displays.ListClass.DisplayKey
        Else
            displayKey = Me.m_settings.Displays.List
        End If
        DoSummaryList(p_modelState, displayKey)
    End Sub

    ''' <summary>
    ''' Each of the three parts is an overridable method, so a subclass can change the grouping, the
    ''' select list or the order without rewriting the query call.
    ''' </summary>
    Protected Overridable Sub DoSummaryList(p_modelState As ModelState, displayKey As String)
        Dim groupByFields As String = DoSummaryList_GroupByFields(p_modelState, displayKey)
        Dim selectFiledOverride As String = DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey)
        Dim orderBySql As String = DoSummaryList_OrderByClause(p_modelState, groupByFields, displayKey)
        DoSummaryList(p_modelState, displayKey, groupByFields, selectFiledOverride, orderBySql)
    End Sub

    Protected Overridable Sub DoSummaryList(p_modelState As ModelState, displayKey As String, groupByFields As String, selectFieldOverride As String, orderBySql As String)
        ' Removing "LoadOnDemand_Request" makes the display builder return the whole summary
        ' rather than one on-demand page.
        If p_modelState.HashTable.Contains("LoadOnDemand_Request") Then
            p_modelState.HashTable.Remove("LoadOnDemand_Request")
        End If

        ' The user's group is wrapped as a subgroup of a new group so that the builder gets its
        ' own root group.
        Dim searchGroup As New Unique.Utilities.Search.Group

        If p_modelState.HashTable.Contains("SearchController_SearchGroup") Then
            Dim srchGrpUserInput As Unique.Utilities.Search.Group = DirectCast(p_modelState.HashTable("SearchController_SearchGroup"), Unique.Utilities.Search.Group)
            searchGroup.AddGroupToSearch(srchGrpUserInput)
        End If

        ' Built without the handler's connection or transaction, so the summary query does not run
        ' inside a transaction opened on this instance.
        Dim displayHelper As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, m_settings)
        Dim dsSummary = displayHelper.BuildDisplayDataByUserPrivileges(displayKey, m_UserPrivs, searchGroup, orderBySql, Nothing, Nothing, p_modelState,
                                                                      selectFieldOverride, groupByFields)

        ' A plain count (no group-by) under search-on-demand with no search text returns the table
        ' structure with no rows, so nothing is shown until the user searches.
        If groupByFields = String.Empty Then
            If ConvHelper.TryBoolean(p_modelState.HashTable("SearchController_UseSearchOnDemand"), False) = True AndAlso
                StringManip.ObjectToString(p_modelState.HashTable("SearchController_SearchText")) = String.Empty Then

                dsSummary.Tables(0).Clear()

            End If
        End If
        Display.Utilities.RemoveUnderscoresFromColumnNames(dsSummary)

        p_modelState.HashTable("DataSet") = dsSummary
        Me.ManageSavedSearches(p_modelState)
    End Sub

    ''' <summary>
    ''' Does nothing when the parent value is empty. Otherwise any existing user group is wrapped,
    ''' so the parent item sits beside that group rather than inside it, and the result replaces
    ''' "SearchController_SearchGroup".
    ''' </summary>
    Protected Overridable Sub DoSummaryList_AddParentSearch(p_modelState As ModelState, displayKey As String, parentSearchField As String, Optional searchModelKey As String = "GUID")
        'code to build search path code for staged listview to filter information related only to a specific series of records.
        Dim guidParent As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(searchModelKey))
        Dim searchGroup As Unique.Utilities.Search.Group

        If guidParent = Guid.Empty Then Exit Sub

        If p_modelState.HashTable.Contains("SearchController_SearchGroup") Then
            searchGroup = DirectCast(p_modelState.HashTable("SearchController_SearchGroup"), Unique.Utilities.Search.Group)
            Dim parentWrapperSearch As New Unique.Utilities.Search.Group
            parentWrapperSearch.AddGroupToSearch(searchGroup)
            searchGroup = parentWrapperSearch
        Else
            searchGroup = New Unique.Utilities.Search.Group
        End If

        searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(parentSearchField, "=", guidParent, DbType.Guid))
        p_modelState.HashTable("SearchController_SearchGroup") = searchGroup
    End Sub

    ''' <summary>
    ''' An explicit "Summary_GroupByField" wins over the overridable default, which is empty in the
    ''' base class and gives a plain total count.
    ''' </summary>
    Protected Overridable Function DoSummaryList_GroupByFields(p_modelState As ModelState, displayKey As String) As String
        If p_modelState.HashTable.Contains("Summary_GroupByField") Then
            Return Trim(p_modelState.HashTable("Summary_GroupByField").ToString)
        End If

        Return DoSummaryList_DefaultGroupByField(p_modelState, displayKey)
    End Function
    Protected Overridable Function DoSummaryList_DefaultGroupByField(p_modelState As ModelState, displayKey As String) As String
        Return String.Empty
    End Function
    ''' <summary>
    ''' Builds the select list for the summary. Example: group-by "Site" plus
    ''' "Summary_SelectAddToAggregate" = "Type" gives "Site,Type,COUNT(*) AS " followed by the
    ''' Total_Records field name. The added fields change only this local copy, so they are not part
    ''' of the group-by string that DoSummaryList passes to the builder.
    ''' </summary>
    Protected Overridable Function DoSummaryList_SelectClauseOverrideFields(p_modelState As ModelState, groupByFields As String, displayKey As String) As String

        Dim selectList As String = "COUNT(*) AS " & Schema.GeneralSummary.Fields.Total_Records.ToString

        If p_modelState.HashTable.Contains("Summary_SelectAddToAggregate") Then
            Dim strAddToAggregate As String = p_modelState.HashTable("Summary_SelectAddToAggregate").ToString
            If strAddToAggregate <> String.Empty Then
                If groupByFields = String.Empty Then
                    groupByFields = strAddToAggregate
                Else
                    groupByFields = groupByFields & "," & strAddToAggregate
                End If
            End If
        End If

        If groupByFields <> String.Empty Then
            selectList = groupByFields & "," & selectList
        End If

        Return selectList
    End Function
    ''' <summary>
    ''' Uses only the model state's "OrderByClause"; when it is absent, the summary is requested
    ''' with an empty order clause.
    ''' </summary>
    Protected Overridable Function DoSummaryList_OrderByClause(p_modelState As ModelState, groupByFields As String, displayKey As String) As String
        Dim orderBySql As String = String.Empty
        If p_modelState.HashTable.Contains("OrderByClause") Then
            orderBySql = CStr(p_modelState.HashTable("OrderByClause"))
        End If

        Return orderBySql
    End Function

    ''' <summary>
    ''' A display key saved under "LoadOnDemand_DisplayKeyForSave" replaces the original key. It is
    ''' accepted only if it has the same root display as the original or is listed in
    ''' LstAllowedEditDisplay; otherwise the method throws. An empty original key accepts the saved
    ''' key unchecked. Example: original "Site.Edit" with saved "Site.List" passes when both share
    ''' the root "Site".
    ''' </summary>
    Protected Function GetAlternateDisplayKeyFromModelState(p_modelState As ModelState, originalDisplayKey As String) As String
        If p_modelState.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
            Dim alternateDisplayKey As String = p_modelState.HashTable("LoadOnDemand_DisplayKeyForSave").ToString

            If originalDisplayKey <> String.Empty Then
                'if displaykey supplied by model is not in the same class, and not
                'in the allowed display key list, throw an exception
                Dim allowedDisplay As Boolean = (Display.Utilities.GetRootDisplay(alternateDisplayKey) = Display.Utilities.GetRootDisplay(originalDisplayKey))

                If allowedDisplay = False Then
                    For Each allowedKey As String In m_settings.Displays.LstAllowedEditDisplay
                        If allowedKey = alternateDisplayKey Then
                            allowedDisplay = True
                            Exit For
                        End If
                    Next
                End If

                If allowedDisplay = False Then
                    Throw New Exception("The standard display key, " & originalDisplayKey & ", is in a different class than the alternate display key, " & alternateDisplayKey & ", and does not match any other allowed display key.  The requested operation is not allowed.")
                End If
            End If

            originalDisplayKey = alternateDisplayKey
        End If

        Return originalDisplayKey
    End Function

End Class
