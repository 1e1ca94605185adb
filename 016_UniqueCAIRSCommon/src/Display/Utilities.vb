' Shared helpers for the display layer: resolving a display key of the form "Root.Item" to its
' display class and item by reflection, reading table and relationship data from a key's filled
' schema, adjusting DataSet captions and column visibility, and turning free-typed search text
' into a Search.Group tree. The search path runs in order:
' ParseSearchTextFromUser_InitializeCaptionHash builds a caption lookup,
' ParseSearchTextFromUser_InitializeText splits the text into tokens, and ParseSearchTextFromUser
' sends "field:text" tokens one by one to ParseSearchTextFromUser_ParseItemText. Tokens without a
' field are gathered for a second, all-fields pass. ParseSearchTextFromUser_ProcessMultiItemType
' expands OR, AND and space-separated lists into nested groups.
Option Explicit On
Option Strict On
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Public Class Utilities
    ''' <summary>
    ''' Turns underscores in captions into spaces, e.g. column "First_Name" gets caption "First
    ''' Name"; tables whose name contains "DROPDOWN_" in any case are left untouched.
    ''' </summary>
    Public Shared Sub RemoveUnderscoresFromColumnNames(dsDisplay As DataSet)
        If ADOMod.IsDatasetWithTable(dsDisplay) = False Then Exit Sub
        For Each dtData As DataTable In dsDisplay.Tables
            If dtData.TableName.ToUpper.Contains("DROPDOWN_") = True Then Continue For
            For Each dColumn As DataColumn In dtData.Columns
                Dim sCaptionToUse As String
                sCaptionToUse = dColumn.Caption
                ' A column with an empty caption starts from its column name instead.
                If sCaptionToUse = String.Empty Then sCaptionToUse = dColumn.ColumnName
                dColumn.Caption = Replace(sCaptionToUse, "_", " ")
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns the text before the first dot, e.g. "Person.Detail" gives "Person". With no dot
    ''' InStr returns 0 and Left is asked for length -1, which throws, so callers must pass a dotted
    ''' key.
    ''' </summary>
    Private Shared Function GetRootDisplayClass(displayKey As String) As String
        Dim iPos As Integer = InStr(displayKey, ".")
        Dim sClassName As String = Left(displayKey, iPos - 1)
        Return sClassName
    End Function

    Private Shared Function GetDisplayInstanceName(displayKey As String) As String
        Dim sClassName As String = GetRootDisplayClass(displayKey)
        ' "+" is the runtime's separator for nested types, so this names a type nested in
        ' Display.Keys, e.g. "Unique.CAIRS.Common.Display.Keys+Person".
        Return "Unique.CAIRS.Common.Display.Keys+" & sClassName
    End Function

    Public Shared Function GetDisplayClass(displayKey As String) As IDisplayClass
        Dim sDisplayInstance As String = GetDisplayInstanceName(displayKey)
        ' Without an assembly name Type.GetType searches only the calling assembly and the core
        ' library, returning Nothing when the type is absent. Activator.CreateInstance then throws
        ' ArgumentNullException, rethrown below with the type name.
        Dim ty As Type = Type.GetType(sDisplayInstance)
        Dim oClass As Object
        Try
            oClass = Activator.CreateInstance(ty)
        Catch ex As ArgumentNullException
            Throw New ArgumentNullException("Could not find display library for " & sDisplayInstance, ex)
        End Try
        ' Throws InvalidCastException when the nested Keys type does not implement IDisplayClass.
        Return DirectCast(oClass, IDisplayClass)
    End Function

    ''' <summary>
    ''' Returns Nothing for a key without a dot, a Nothing key, an unknown root class or any failure
    ''' inside the class's own item lookup.
    ''' </summary>
    Public Shared Function TryGetDisplayItem(displayKey As String) As DisplayItemBase
        Try
            If displayKey.Contains(".") = False Then
                Return Nothing
            End If
            Dim oClass As IDisplayClass = GetDisplayClass(displayKey)
            Return oClass.GetDisplayItemClass(displayKey)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' Same dot rule as GetRootDisplayClass: a key without a dot throws from Left.
    ''' </summary>
    Public Shared Function GetRootDisplay(displayKey As String) As String
        Dim iPos As Integer = InStr(displayKey, ".")
        Return Left(displayKey, iPos - 1)
    End Function

    ''' <summary>
    ''' Builds a top-level AND group from the user's text. Example with a "Name" column: "Name:Smith
    ''' hello world" tokenizes to "Name:Smith", "hello", "world". "Smith" is parsed against field
    ''' Name, while "hello world " is collected and re-tokenized into "hello" and "world", each
    ''' parsed with an empty field name.
    ''' </summary>
    Public Shared Function ParseSearchTextFromUser(searchText As String, lstSearchColumns As Search.SearchColumnList) As Search.Group
        Dim thisItemFieldName As String
        Dim lastFieldName As String = String.Empty

        Dim searchColumnCaptions As Hashtable = ParseSearchTextFromUser_InitializeCaptionHash(searchText, lstSearchColumns)
        Dim searchItemList As List(Of String) = ParseSearchTextFromUser_InitializeText(searchText, lstSearchColumns, searchColumnCaptions)

        Dim returnSearch As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.AND)

        Dim searchAllFieldsTextBuilder As New Text.StringBuilder

        For Each item As String In searchItemList
            ' Reset per token so a field name never carries over to the next token.
            lastFieldName = String.Empty
            Dim pos As Integer = InStr(item, ":")
            If pos > 0 Then
                thisItemFieldName = Left(item, pos - 1)
                ' A prefix that is neither a column nor a caption keeps the whole token, colon
                ' included, as all-fields text.
                If ParseSearchTextFromUser_ColumnNameFound(thisItemFieldName, lstSearchColumns, searchColumnCaptions) = True Then
                    item = Mid(item, pos + 1)
                    lastFieldName = thisItemFieldName
                End If
            End If
            ' Field-less tokens are joined with a trailing space each, so the all-fields text
            ' always ends with a space.
            If lastFieldName = String.Empty Then
                searchAllFieldsTextBuilder.Append(item)
                searchAllFieldsTextBuilder.Append(" ")
            Else
                ParseSearchTextFromUser_ParseItemText(item, lastFieldName, returnSearch)
            End If
        Next

        If searchAllFieldsTextBuilder.Length > 0 Then
            lastFieldName = String.Empty
            Dim searchAllFieldsText = searchAllFieldsTextBuilder.ToString

            ' With " OR " or " AND " present the whole text is parsed once, so the operators stay
            ' together for ProcessMultiItemType to group.
            If searchAllFieldsText.IndexOf(" OR ", StringComparison.OrdinalIgnoreCase) > -1 Then
                ParseSearchTextFromUser_ParseItemText(searchAllFieldsText, lastFieldName, returnSearch)
            ElseIf searchAllFieldsText.IndexOf(" AND ", StringComparison.OrdinalIgnoreCase) > -1 Then
                ParseSearchTextFromUser_ParseItemText(searchAllFieldsText, lastFieldName, returnSearch)
            Else
                ' Otherwise the text is split again and each word becomes its own condition under
                ' the top-level AND group.
                searchItemList = ParseSearchTextFromUser_InitializeText(searchAllFieldsText, lstSearchColumns, searchColumnCaptions)
                For Each t In searchItemList
                    ParseSearchTextFromUser_ParseItemText(t, lastFieldName, returnSearch)
                Next
            End If
        End If

        Return returnSearch
    End Function

    ''' <summary>
    ''' Chooses conditions by the search type that SplitSearchTypeAndText reports; any type not
    ''' handled here throws. An empty lastFieldName is passed through as is, except for Between,
    ''' which then adds nothing.
    ''' </summary>
    Private Shared Sub ParseSearchTextFromUser_ParseItemText(item As String, lastFieldName As String, returnSearch As Search.Group)
        Dim parsedSearchItem As Search.SearchTypes.SearchTypeAndText = Search.SearchTypes.SplitSearchTypeAndText(item)

        ' Contains and Not Contains pass the type name itself as the operator, with AND joining
        ' split words.
        If parsedSearchItem.SearchType = "Contains" OrElse parsedSearchItem.SearchType = "Not Contains" Then
            ParseSearchTextFromUser_ProcessMultiItemType(parsedSearchItem, returnSearch, lastFieldName, parsedSearchItem.SearchType, Unique.Utilities.Search.SearchOperator.AND)
        ElseIf parsedSearchItem.SearchType = "Between" Then
            If lastFieldName = String.Empty Then Exit Sub
            ' Example "10 AND 20": IndexOf gives 2, Left(text, 2) is "10", Mid from 1-based
            ' position 7 is " 20", trimmed to "20". Those give >= 10 and <= 20. Only the first "
            ' AND " splits, and a text that starts with " AND " (iPos 0) adds nothing.
            Dim iPos As Integer = parsedSearchItem.Text.IndexOf(" AND ", StringComparison.OrdinalIgnoreCase)
            If iPos > 0 Then
                Dim firstText As String = Left(parsedSearchItem.Text, iPos).Trim()
                Dim secondText As String = Mid(parsedSearchItem.Text, iPos + Len(" AND ")).Trim()
                returnSearch.AddItemToSearch(New Search.Item(lastFieldName, ">=", CStr(firstText), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
                returnSearch.AddItemToSearch(New Search.Item(lastFieldName, "<=", CStr(secondText), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
            End If
        ElseIf parsedSearchItem.SearchType = "Is Empty" Then
            ' Empty means null or a single space, so the two tests are ORed in their own group.
            Dim switchGroup As New Search.Group(Unique.Utilities.Search.SearchOperator.OR)
            switchGroup.AddItemToSearch(New Search.Item(lastFieldName, " IS ", DBNull.Value, System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
            switchGroup.AddItemToSearch(New Search.Item(lastFieldName, "=", " ", System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
            returnSearch.AddGroupToSearch(switchGroup)
        ElseIf parsedSearchItem.SearchType = "Has Data" Then
            ' The reverse of Is Empty: not null and not a single space, both required.
            Dim switchGroup As New Search.Group(Unique.Utilities.Search.SearchOperator.AND)
            switchGroup.AddItemToSearch(New Search.Item(lastFieldName, " IS NOT ", DBNull.Value, System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
            switchGroup.AddItemToSearch(New Search.Item(lastFieldName, "<>", " ", System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
            returnSearch.AddGroupToSearch(switchGroup)
        ElseIf parsedSearchItem.SearchType = "Greater or Equal" Then
            returnSearch.AddItemToSearch(New Search.Item(lastFieldName, ">=", CStr(parsedSearchItem.Text), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
        ElseIf parsedSearchItem.SearchType = "Less or Equal" Then
            returnSearch.AddItemToSearch(New Search.Item(lastFieldName, "<=", CStr(parsedSearchItem.Text), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
        ElseIf parsedSearchItem.SearchType = "Equal To" Then
            ' Equal To joins alternatives with OR, while Not Equal below joins with AND, so "not a
            ' and not b" is meant.
            ParseSearchTextFromUser_ProcessMultiItemType(parsedSearchItem, returnSearch, lastFieldName, "=", Unique.Utilities.Search.SearchOperator.OR)
        ElseIf parsedSearchItem.SearchType = "Not Equal" Then
            ParseSearchTextFromUser_ProcessMultiItemType(parsedSearchItem, returnSearch, lastFieldName, "<>", Unique.Utilities.Search.SearchOperator.AND)
        ElseIf parsedSearchItem.SearchType = "Begins With" Then
            ' Begins With is added as one condition with the type name as operator and is never
            ' split.
            returnSearch.AddItemToSearch(New Search.Item(lastFieldName, parsedSearchItem.SearchType, CStr(parsedSearchItem.Text), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))

        Else
            Throw New System.Exception("Unrecogized search type.  Query Builder parsing error.")
        End If
    End Sub

    ''' <summary>
    ''' Tests run in this order: fully quoted text becomes one condition with the quotes stripped;
    ''' Equal To text is never split; then " OR ", then " AND ", then single spaces split the text.
    ''' Whatever is built is added to returnSearch as one subgroup.
    ''' </summary>
    Private Shared Sub ParseSearchTextFromUser_ProcessMultiItemType(thisQuery As Search.SearchTypes.SearchTypeAndText, returnSearch As Search.Group, lastFieldName As String, searchType As String, defaultSearchOperator As Search.SearchOperator)

        Dim newGroup As New Search.Group(defaultSearchOperator)

        If InvalidUseOfQuotes(thisQuery.Text) = True Then
            Throw New Exception("Invalid search text. A search using quotations must start with a quotation and end with a quotation to complete the search expression.")
        End If

        ' Example "\"new york\"" becomes one condition on "new york". The length test keeps a lone
        ' quote from being stripped to nothing.
        If thisQuery.Text.StartsWith(Chr(34)) AndAlso thisQuery.Text.EndsWith(Chr(34)) AndAlso thisQuery.Text.Length > 1 Then
            thisQuery.Text = thisQuery.Text.Substring(1, thisQuery.Text.Length - 2)
            newGroup.AddItemToSearch(New Search.Item(lastFieldName, searchType, CStr(thisQuery.Text), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
        ElseIf thisQuery.SearchType = "Equal To" Then
            newGroup.AddItemToSearch(New Search.Item(lastFieldName, searchType, CStr(thisQuery.Text), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
        ElseIf thisQuery.Text.IndexOf(" OR ", StringComparison.OrdinalIgnoreCase) > -1 Then
            If thisQuery.Text.IndexOf(" AND ", StringComparison.OrdinalIgnoreCase) > -1 Then

                ' Replace with CompareMethod.Text matches " or " in any case, and swapping it for
                ' a tab lets Split cut on a single character. Example "a AND b OR c" gives
                ' OR[AND[a, b], AND[c]].
                Dim firstItems As String() = Split(Replace(thisQuery.Text, " OR ", vbTab, 1, , CompareMethod.Text), vbTab)
                newGroup = New Search.Group(Search.SearchOperator.OR)
                For Each ORItem As String In firstItems
                    Dim firstXItems As String() = Split(Replace(ORItem, " AND ", vbTab, 1, , CompareMethod.Text), vbTab)
                    Dim ANDGroup As New Search.Group(Unique.Utilities.Search.SearchOperator.AND)
                    newGroup.AddGroupToSearch(ANDGroup)
                    For Each xItem As String In firstXItems
                        ANDGroup.AddItemToSearch(New Search.Item(lastFieldName, searchType, CStr(xItem), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
                    Next
                Next

            Else
                Dim firstItems As String() = Split(Replace(thisQuery.Text, " OR ", vbTab, 1, , CompareMethod.Text), vbTab)
                ' The subgroup operator is forced to OR here whatever defaultSearchOperator was,
                ' and to AND in the " AND " branch below.
                newGroup = New Search.Group(Search.SearchOperator.OR)
                For Each item In firstItems
                    newGroup.AddItemToSearch(New Search.Item(lastFieldName, searchType, CStr(item), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
                Next
            End If
        ElseIf thisQuery.Text.IndexOf(" AND ", StringComparison.OrdinalIgnoreCase) > -1 Then

            Dim firstItems As String() = Split(Replace(thisQuery.Text, " AND ", vbTab, 1, , CompareMethod.Text), vbTab)
            newGroup = New Search.Group(Search.SearchOperator.AND)
            For Each item In firstItems
                newGroup.AddItemToSearch(New Search.Item(lastFieldName, searchType, CStr(item), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
            Next
        ElseIf thisQuery.Text.Contains(Space(1)) Then
            ' Splits on single spaces only, so two spaces in a row produce an empty-string
            ' condition.
            Dim splitSearchText As String() = Split(thisQuery.Text, Space(1))
            For Each splitText In splitSearchText
                newGroup.AddItemToSearch(New Search.Item(lastFieldName, searchType, CStr(splitText), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
            Next
        Else
            newGroup.AddItemToSearch(New Search.Item(lastFieldName, searchType, CStr(thisQuery.Text), System.Data.DbType.String, "", Search.SimpleSqlFunctionType.None))
        End If

        returnSearch.AddGroupToSearch(newGroup)
    End Sub

    ''' <summary>
    ''' Maps each caption, lowercased and with spaces turned into underscores, to the original
    ''' caption, so "First Name" is found when the user types first_name:. Duplicate keys keep the
    ''' first caption, and a Nothing column list gives Nothing.
    ''' </summary>
    Private Shared Function ParseSearchTextFromUser_InitializeCaptionHash(searchText As String, lstSearchColumns As Search.SearchColumnList) As Hashtable
        If lstSearchColumns IsNot Nothing Then
            Dim hstCaptions As New Hashtable
            For Each searchColumn In lstSearchColumns
                If searchColumn.Caption <> String.Empty Then
                    Dim captionText As String = Replace(searchColumn.Caption, Space(1), "_").ToLower
                    If captionText <> String.Empty Then
                        If hstCaptions.Contains(captionText) = False Then hstCaptions.Add(captionText, searchColumn.Caption)
                    End If
                End If
            Next
            Return hstCaptions
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Only a text that is exactly one quote character counts as invalid; other unbalanced quotes
    ''' pass.
    ''' </summary>
    Private Shared Function InvalidUseOfQuotes(searchText As String) As Boolean

        If searchText.Length = 1 AndAlso searchText.Contains(Chr(34)) = True Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Scans character by character. indexToStartItem is the 0-based start of the current token,
    ''' which is why Mid gets +1. startOfItem records whether a non-space has been seen since that
    ''' start, so leading or repeated spaces only move the start. Quotes keep spaces inside a token,
    ''' and parentheses keep everything up to ")" as one token.
    ''' </summary>
    Private Shared Function ParseSearchTextFromUser_InitializeText(searchText As String, lstSearchColumns As Search.SearchColumnList, hstCaptions As Hashtable) As List(Of String)
        Dim searchTextChars() As Char = searchText.ToCharArray
        Dim returnList As New List(Of String)

        Dim columnName As String
        Dim thisItemFieldName As String = String.Empty
        Dim thisItemFieldNameAndText As String = String.Empty

        Dim startOfGroup As Boolean = False
        Dim startOfItem As Boolean = False
        Dim isWithinQuotes As Boolean = False

        Dim indexToStartItem As Integer = 0

        For i As Integer = 0 To searchTextChars.Length - 1 Step 1
            Select Case searchTextChars(i)
                Case " "c
                    If startOfItem = False Then
                        indexToStartItem = i + 1
                    ElseIf isWithinQuotes = False Then
                        ' Inside parentheses a space does not end the token.
                        If startOfGroup = True Then
                        Else
                            columnName = Mid(searchText, indexToStartItem + 1, i - indexToStartItem)
                            If thisItemFieldName <> String.Empty Then
                                columnName = thisItemFieldName & ":" & columnName
                                thisItemFieldName = String.Empty
                                returnList.Add(columnName)
                                indexToStartItem = i + 1
                                startOfItem = False
                            ElseIf ParseSearchTextFromUser_ColumnNameFound(columnName, lstSearchColumns, hstCaptions) = True Then
                                'We're here because a column name was FOUND but no ":" followed it, so it is kept as a plain item.
                                returnList.Add(columnName)
                                indexToStartItem = i + 1
                                startOfItem = False
                            Else
                                ' The token is emitted as is and a later ":" in the text is read
                                ' as ordinary text.
                                thisItemFieldName = String.Empty
                                'We didn't find the column name as a CAPTION or as a COLUMN NAME ... so just leave it as is.
                                returnList.Add(columnName)
                                indexToStartItem = i + 1
                                startOfItem = False
                            End If
                        End If
                    End If
                Case ":"c
                    If startOfGroup = True Then
                    Else
                        ' Only the first recognised prefix per token becomes the field; a colon
                        ' after an unknown name stays part of the text.
                        If thisItemFieldName = String.Empty Then
                            columnName = Mid(searchText, indexToStartItem + 1, i - indexToStartItem)
                            If ParseSearchTextFromUser_ColumnNameFound(columnName, lstSearchColumns, hstCaptions) = True Then
                                thisItemFieldName = columnName
                                indexToStartItem = i + 1
                                startOfItem = False
                            Else

                            End If
                        End If
                    End If
                Case Chr(34)
                    ' Quote characters toggle the state but remain in the token text for
                    ' ProcessMultiItemType to strip.
                    isWithinQuotes = Not isWithinQuotes
                    startOfItem = True
                ' Example "Name:(a OR b)": the colon sets field Name, "(" moves the start past
                ' itself, and ")" emits "Name:a OR b".
                Case "("c
                    If isWithinQuotes = False Then
                        If startOfGroup = False Then
                            startOfGroup = True
                            indexToStartItem = i + 1
                        End If
                    End If
                ' Outside quotes a ")" always ends the token, even with no matching "(".
                Case ")"c
                    If isWithinQuotes = False Then
                        startOfGroup = False
                        thisItemFieldNameAndText = String.Empty
                        If thisItemFieldName <> String.Empty Then thisItemFieldNameAndText = thisItemFieldName & ":"
                        thisItemFieldNameAndText = thisItemFieldNameAndText & Mid(searchText, indexToStartItem + 1, i - indexToStartItem)
                        returnList.Add(thisItemFieldNameAndText)
                        thisItemFieldName = String.Empty
                        indexToStartItem = i + 1
                        startOfItem = False
                    End If
                Case Else
                    startOfItem = True
            End Select
        Next

        ' Emits any text left after the last split point. Input ending in a space leaves
        ' indexToStartItem equal to the length, so nothing extra is added, and empty input returns
        ' an empty list.
        If indexToStartItem <> searchTextChars.Length Then
            thisItemFieldNameAndText = String.Empty
            If thisItemFieldName <> String.Empty Then thisItemFieldNameAndText = thisItemFieldName & ":"
            thisItemFieldNameAndText = thisItemFieldNameAndText & Mid(searchText, indexToStartItem + 1)
            returnList.Add(thisItemFieldNameAndText)
        End If

        Return returnList
    End Function

    Private Shared Function ParseSearchTextFromUser_ColumnNameFound(columnNameOrCaption As String, lstSearchColumns As Search.SearchColumnList, hstCaptions As Hashtable) As Boolean
        ' Matches either an entry of the column list or a lowercased caption key. Both arguments
        ' must be non-null here, and a Nothing column list also makes the caption hash Nothing.
        Return lstSearchColumns.Contains(columnNameOrCaption) OrElse hstCaptions.Contains(columnNameOrCaption.ToLower)
    End Function

    ''' <summary>
    ''' Guid columns are hidden and all others made visible. Read-only is set only on non-Guid
    ''' columns and only when isReadonly has a value; Nothing leaves read-only settings unchanged.
    ''' </summary>
    Public Shared Sub SetVisibleFieldsInDataTable_HideGuidType(dtData As DataTable, isReadonly As Boolean?)
        For Each colItem As DataColumn In dtData.Columns
            Dim isGuidType As Boolean = (colItem.DataType Is GetType(Guid))
            Properties.ColumnVisible(colItem, True) = Not isGuidType
            If isReadonly.HasValue = False Then Continue For
            If isGuidType = False Then
                Properties.ColumnReadOnly(colItem) = isReadonly.Value
            End If
        Next

    End Sub
    Public Class RelatedInfo
        Public RelatedGUIDName As String
        Public RelatedTableName As String
        Public RelatedFieldName As String
    End Class
    ''' <summary>
    ''' Fills the key's schema to find its source table or view; any failure returns an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetTableNameFromDisplayKey(displayKey As String) As String
        Try
            Dim oDefaults As New Defaults
            Dim oSchema = oDefaults.Fill(displayKey)
            Dim tableName As String = oSchema.SourceSchema.TableOrViewName
            Return tableName
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Takes only the first lookup field of the relationship. Any failure, such as an unknown
    ''' field, no relationship or no lookup fields, returns Nothing rather than a partly filled
    ''' RelatedInfo.
    ''' </summary>
    Public Shared Function GetRelatedInfoFromDisplayKeyAndFieldName(displayKey As String, FieldName As String) As RelatedInfo
        Dim RelatedInfo As New RelatedInfo
        Try
            Dim oDefaults As New Defaults
            Dim oSchema = oDefaults.Fill(displayKey)

            RelatedInfo.RelatedGUIDName = oSchema.SourceSchema.DataFields(FieldName).Relationship.RelatedGUID
            RelatedInfo.RelatedTableName = oSchema.SourceSchema.DataFields(FieldName).Relationship.RelatedTable
            RelatedInfo.RelatedFieldName = oSchema.SourceSchema.DataFields(FieldName).Relationship.LookupFields(0)


            Return RelatedInfo
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class
End Namespace
