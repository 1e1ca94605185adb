' Maps user-facing search type names such as "Equal To" to operator prefixes in search text and
' back again, and turns a parsed search Item into query conditions for string, date, numeric and
' boolean columns. ReturnSearchText writes text in the form field:operator+value, and
' SplitSearchTypeAndText reads it back; both rely on GetOperatorBySearchType for the operator each
' type uses. The builder functions take an Item whose SearchOperator may hold either a display
' name or a raw comparison operator. GetDataColumnSearchString picks a builder by the column's
' data type and renders its items as a bracketed filter string. All members are shared and hold no
' state.
Imports Unique.Utilities.Extenders
Imports Unique.Utilities.StringManip
Imports Unique.Utilities.IO

Namespace Search
''' <summary>
''' String constants for search types.
''' Translations between search text and operators/conditions used in DB queries.
''' </summary>
Public Class SearchTypes
    ''' <summary>
    ''' Display names shown to users and compared against Item.SearchOperator. Only the ten names
    ''' listed in GetSearchTypeList take part in operator mapping, so any other name here gives an
    ''' empty operator.
    ''' </summary>
    Public Const MatchesPattern As String = "Matches Pattern"
    Public Const Contains As String = "Contains"
    Public Const EqualTo As String = "Equal To"
    Public Const GreaterThanOrEqual As String = "Greater or Equal"
    Public Const LessThanOrEqual As String = "Less or Equal"
    Public Const Between As String = "Between"
    Public Const BeginsWith As String = "Begins With"
    Public Const IsEmpty As String = "Is Empty"
    Public Const HasData As String = "Has Data"
    Public Const NotContains As String = "Not Contains"
    Public Const AltNotEqual As String = "!="
    Public Const NotEqual As String = "Not Equal"
    Public Const GreaterThan As String = "Greater Than"
    Public Const LessThan As String = "Less Than"
    Public Const EndsWith As String = "Ends With"
    Public Const MatchWithPrevField As String = "Match with Previous Field"

    ''' <summary>
    ''' The names here use underscores rather than the spaced display strings, so a value of this
    ''' enum does not compare equal to the constants above. DropDownSearchType passes this enum to
    ''' its base class.
    ''' </summary>
    Public Enum SearchType As Byte
        Contains
        Equal_To
        Greater_Than_Or_Equal
        Less_Than_Or_Equal
        Between
        Begins_With
        Is_Empty
        Has_Data
        Not_Contains
        Not_Equal
        Greater_Than
        Less_Than
        Ends_With
        Match_With_Prev_Field
        MatchesPattern
    End Enum

    ''' <summary>
    ''' Returns all allowed search types for the given datatype.
    ''' 
    ''' Note: all are added IF there is any search type allowed.
    ''' </summary>
    ''' <param name="dataType"></param>
    ''' <returns></returns>
    Public Shared Function ReturnAllowedSearchTypes(ByVal dataType As System.Type) As List(Of String)
        ' Booleans get only Equal To. String and Guid get the three text types and then the seven
        ' common ones, ten in all. Any other type gets the seven common ones. Type objects are
        ' unique per type, so ReferenceEquals is an exact type test.
        Dim theList As New List(Of String)
        If Object.ReferenceEquals(dataType, GetType(Boolean)) Then
            theList.Add(EqualTo)
            Return theList
        Else
            If Object.ReferenceEquals(dataType, GetType(String)) OrElse Object.ReferenceEquals(dataType, GetType(Guid)) Then
                theList.Add(Contains)
                theList.Add(BeginsWith)
                theList.Add(NotContains)
            End If
            theList.Add(EqualTo)
            theList.Add(GreaterThanOrEqual)
            theList.Add(LessThanOrEqual)
            theList.Add(Between)
            theList.Add(IsEmpty)
            theList.Add(HasData)
            theList.Add(NotEqual)
            Return theList
        End If
    End Function

    Public Shared Function DefaultSearchType(ByVal dataType As System.Type) As String
        ' Chooses the type a new search starts with: Contains for text and Guid, Between for
        ' DateTime, Equal To for everything else.
        If Object.ReferenceEquals(dataType, GetType(String)) OrElse Object.ReferenceEquals(dataType, GetType(Guid)) Then
            Return Contains
        ElseIf Object.ReferenceEquals(dataType, GetType(System.DateTime)) Then
            Return Between
        Else
            Return EqualTo
        End If
    End Function

    Public Shared Function ReturnSearchText(ByVal fieldNameForSearch As String, ByVal searchType As String, _
                                            ByVal newSearchText As String, ByVal betweenSearchText As String) As String
        ' Empty text yields no clause at all, except for Is Empty and Has Data, which need no
        ' value (see NeedsTextForSearchType).
        If newSearchText = String.Empty Then
            If searchType <> IsEmpty AndAlso searchType <> HasData Then
                Return String.Empty
            End If
        End If

        ' Gives "=", ">=", "<=", an empty string for Contains, or a placeholder such as
        ' "{Between}" for the types that a later step must expand.
        Dim searchOperator As String = GetOperatorBySearchType(searchType)

        If searchType = Search.SearchTypes.Between Then
            ' Between joins both bounds. For example, "5" and "10" give "{Between}5 AND 10".
            newSearchText = searchOperator & newSearchText & " AND " & betweenSearchText
        Else
            newSearchText = searchOperator & newSearchText
        End If
        ' Wraps any text with a space in parentheses so it reads as one term. "{Between}5 AND 10"
        ' on field Age becomes "Age:({Between}5 AND 10)", while Equal To with "Smith" stays
        ' "Name:=Smith".
        If newSearchText.Contains(Space(1)) Then
            newSearchText = "(" & newSearchText & ")"
        End If
        newSearchText = fieldNameForSearch & ":" & newSearchText
        Return newSearchText
    End Function

    ''' <summary>
    ''' Returns operator for given search type (i.e. Contains = No Operator)
    ''' For searching of types that need the full type be used for searching (such as date between)
    ''' which is then used in a function, the special strings {searchtype} is returned
    ''' This can be checked for, then replaced with the search type text!  This essentially
    ''' allows us to use any SQL function within a parameter search
    ''' </summary>
    ''' <param name="searchType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetOperatorBySearchType(ByVal searchType As String) As String
        ' Comparison types map to real operators. The placeholder types return their own name in
        ' braces, so the caller can detect the brace form and replace it with its own condition.
        ' Contains and any unlisted name fall through to an empty string.
        Select Case searchType
            Case Contains
                Return String.Empty
            Case EqualTo
                Return "="
            Case GreaterThanOrEqual
                Return ">="
            Case LessThanOrEqual
                Return "<="
            Case Between
                Return ("{" & searchType & "}")
            Case BeginsWith
                Return ("{" & searchType & "}")
            Case IsEmpty
                Return ("{" & searchType & "}")
            Case HasData
                Return ("{" & searchType & "}")
            Case NotContains
                Return ("{" & searchType & "}")
            Case NotEqual
                Return ("{" & searchType & "}")
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' The order of this list matters. GetSearchTypeByOperator returns the first match, and
    ''' SplitSearchTypeAndText tests prefixes in this order.
    ''' </summary>
    Private Shared Function GetSearchTypeList() As List(Of String)
        Dim theList As New List(Of String)
        theList.Add(Contains)
        theList.Add(BeginsWith)
        theList.Add(EqualTo)
        theList.Add(GreaterThanOrEqual)
        theList.Add(LessThanOrEqual)
        theList.Add(Between)
        theList.Add(IsEmpty)
        theList.Add(HasData)
        theList.Add(NotContains)
        theList.Add(NotEqual)
        Return theList
    End Function

    ''' <summary>
    ''' Built in the same order as GetSearchTypeList. Contains contributes an empty operator, which
    ''' callers must skip.
    ''' </summary>
    Private Shared Function GetOperatorList() As List(Of String)
        Dim listSearchType As List(Of String) = GetSearchTypeList()
        Dim listOperator As New List(Of String)
        For Each searchType As String In listSearchType
            listOperator.Add(GetOperatorBySearchType(searchType))
        Next
        Return listOperator
    End Function

    ''' <summary>
    ''' Reverses GetOperatorBySearchType by trying each listed type. An empty operator matches
    ''' Contains, because it comes first. An unknown operator returns an empty string.
    ''' </summary>
    Public Shared Function GetSearchTypeByOperator(ByVal thisOperator As String) As String
        Dim listSearchType As List(Of String) = GetSearchTypeList()
        For Each searchType As String In listSearchType
            If thisOperator = GetOperatorBySearchType(searchType) Then
                Return searchType
            End If
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' Returns the search type (i.e. contains) and the actual search text (i.e. testing)
    ''' based on the given search text
    ''' </summary>
    ''' <param name="searchText">
    ''' Option 1 - no search specified (i.e. testing) will be contains
    ''' Option 2 - search specified (i.e. =12345)
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SplitSearchTypeAndText(ByVal searchText As String) As SearchTypeAndText
        ' searchText must not be Nothing, because StartsWith is called on it directly.
        Dim searchTypeAndText As New SearchTypeAndText

        Dim allOperators As List(Of String) = SearchTypes.GetOperatorList
        For Each thisOperator As String In allOperators
            ' The empty Contains operator would match every string, so it is skipped and Contains
            ' is used only as the fallback after the loop.
            If thisOperator <> String.Empty Then
                ' Prefixes are tested in list order. For ">=5", "{Begins With}" and "=" do not
                ' match, ">=" does, and the result is Greater or Equal with text "5".
                If searchText.StartsWith(thisOperator) Then
                    searchTypeAndText.SearchType = GetSearchTypeByOperator(thisOperator)
                    ' Is Empty and Has Data carry no value, so anything after their placeholder is
                    ' dropped.
                    If GetSearchTypeByOperator(thisOperator) = IsEmpty Then
                        searchTypeAndText.Text = String.Empty
                    ElseIf GetSearchTypeByOperator(thisOperator) = HasData Then
                        searchTypeAndText.Text = String.Empty
                    Else
                        ' Mid is 1-based, so this takes everything after the operator. For
                        ' example, "=12345" gives "12345".
                        searchTypeAndText.Text = Mid(searchText, Len(thisOperator) + 1).Trim
                    End If
                    Return searchTypeAndText
                End If
            End If
        Next

        ' No known prefix means the whole trimmed text is a Contains search.
        searchTypeAndText.SearchType = SearchTypes.Contains
        searchTypeAndText.Text = searchText.Trim
        Return searchTypeAndText

    End Function

    ''' <summary>
    ''' A dropdown whose entries come from the SearchType enum through the base class.
    ''' </summary>
    Public Class DropDownSearchType
        Inherits DBField.DropdownManagerClass
        Public Sub New()
            MyBase.New(GetType(SearchTypes.SearchType))
        End Sub
    End Class

    ''' <summary>
    ''' Result holder for SplitSearchTypeAndText. SearchType holds a display name, not an operator.
    ''' </summary>
    Public Class SearchTypeAndText
        Public SearchType As String
        Public Text As String
    End Class

    ''' <summary>
    ''' Only Has Data and Is Empty can run without a value. Every other name, including unknown
    ''' ones, returns True.
    ''' </summary>
    Public Shared Function NeedsTextForSearchType(ByVal whichType As String) As Boolean
        Select Case whichType
            Case SearchTypes.HasData, SearchTypes.IsEmpty
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Builds search item for data based on FieldName
    ''' </summary>
    ''' <param name="fieldName"></param>
    ''' <param name="searchData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function BuildStringSearchItem(ByVal fieldName As String, ByVal searchData As Item) As Group
        ' Doubles single quotes so that the value can sit inside a quoted literal. For example,
        ' O'Neil becomes O''Neil.
        Dim readySearchText As String = Replace(searchData.ParameterValue.ToString, "'", "''")
        ' An OR group lets Not Contains add a second alternative. Every other branch adds exactly
        ' one item.
        Dim returnSearchGroup As New Group(SearchOperator.OR)
        Select Case searchData.SearchOperator
            Case Search.SearchTypes.BeginsWith
                ' Begins With and Contains become LIKE patterns. For example, "abc" gives "abc%"
                ' and "%abc%".
                returnSearchGroup.AddItemToSearch(New Item(fieldName, " LIKE ", readySearchText & "%", DbType.String, "", SimpleSqlFunctionType.None))
            Case Search.SearchTypes.Contains
                returnSearchGroup.AddItemToSearch(New Item(fieldName, " LIKE ", "%" & readySearchText & "%", DbType.String, "", SimpleSqlFunctionType.None))
            Case Search.SearchTypes.NotContains
                returnSearchGroup.AddItemToSearch(New Item(fieldName, " NOT LIKE ", "%" & readySearchText & "%", DbType.String, "", SimpleSqlFunctionType.None))
                ' Not Contains also adds an item built by Item.NewIsNullSearch, joined to the NOT
                ' LIKE item by the group's OR.
                returnSearchGroup.AddItemToSearch(Item.NewIsNullSearch(fieldName, True))
            Case Else
                ' Any other SearchOperator, such as "=" or ">=", is passed through unchanged with
                ' the value as a string.
                returnSearchGroup.AddItemToSearch(New Item(fieldName, searchData.SearchOperator, readySearchText, DbType.String, "", SimpleSqlFunctionType.None))
        End Select
        Return returnSearchGroup
    End Function

    Public Shared Function BuildDateSearchItem(ByVal fieldName As String, ByVal searchData As Item) As Group
        Dim ourDate As String = searchData.ParameterValue.ToString
        ' The value must parse as a date. Purely numeric text is refused even where IsDate would
        ' accept it.
        If IsDate(ourDate) = False Then
            Return Nothing
        ElseIf IsNumeric(ourDate) Then
            Return Nothing
        End If
        Dim testDate As Date = CDate(ourDate)
        ' Dates outside the range that runs from the start of 1753 to the end of 9999 are refused,
        ' except those with year 1. A time-only string converts to a Date in year 1.
        If testDate < New Date(1753, 1, 1) OrElse testDate > New Date(9999, 12, 31) Then
            If testDate.Year <> 1 Then
                Return Nothing
            End If
        End If
        ' Conditions are ANDed by default. The "<>" branch replaces this group with an OR group.
        Dim theSearchGroup As New Group(SearchOperator.AND)

        Select Case searchData.SearchOperator
            ' For a real date, equality means the whole day. A value at 15:30 on day D gives ">= D
            ' 00:00" AND "< D+1 00:00". Contains and Begins With are handled the same way.
            Case "=", Search.SearchTypes.Contains, Search.SearchTypes.BeginsWith
                If testDate.Year = 1 Then
                    ' Values with year 1 are moved forward 1899 years, into year 1900, and then
                    ' compared exactly rather than as a day range.
                    theSearchGroup.AddItemToSearch(New Item(fieldName, "=", DateAdd(DateInterval.Year, 1899, testDate), DbType.DateTime, "", SimpleSqlFunctionType.None))
                Else
                    theSearchGroup.AddItemToSearch(New Item(fieldName, ">=", testDate.Date, DbType.DateTime, "", SimpleSqlFunctionType.None))
                    theSearchGroup.AddItemToSearch(New Item(fieldName, "<", DateAdd(DateInterval.Day, 1, testDate.Date), DbType.DateTime, "", SimpleSqlFunctionType.None))
                End If
            Case "<="
                If testDate.Year = 1 Then
                    theSearchGroup.AddItemToSearch(New Item(fieldName, "<=", DateAdd(DateInterval.Year, 1899, testDate), DbType.DateTime, "", SimpleSqlFunctionType.None))
                Else
                    ' "<=" on a real date includes the whole day by using "< start of the next
                    ' day".
                    theSearchGroup.AddItemToSearch(New Item(fieldName, "<", DateAdd(DateInterval.Day, 1, testDate.Date), DbType.DateTime, "", SimpleSqlFunctionType.None))
                End If
            Case "<>"
                If testDate.Year = 1 Then
                    theSearchGroup.AddItemToSearch(New Item(fieldName, "<>", DateAdd(DateInterval.Year, 1899, testDate), DbType.DateTime, "", SimpleSqlFunctionType.None))
                Else
                    ' Not equal to a day means before it or on any later day, so the two
                    ' conditions must be ORed.
                    theSearchGroup = New Group(SearchOperator.OR)
                    theSearchGroup.AddItemToSearch(New Item(fieldName, "<", testDate.Date, DbType.DateTime, "", SimpleSqlFunctionType.None))
                    theSearchGroup.AddItemToSearch(New Item(fieldName, ">=", DateAdd(DateInterval.Day, 1, testDate.Date), DbType.DateTime, "", SimpleSqlFunctionType.None))
                End If
            Case Else
                If testDate.Year = 1 Then
                    theSearchGroup.AddItemToSearch(New Item(fieldName, searchData.SearchOperator, DateAdd(DateInterval.Year, 1899, testDate), DbType.DateTime, "", SimpleSqlFunctionType.None))
                Else
                    ' Other operators, such as ">=" or "<", compare against the full parsed value,
                    ' time included.
                    theSearchGroup.AddItemToSearch(New Item(fieldName, searchData.SearchOperator, testDate, DbType.DateTime, "", SimpleSqlFunctionType.None))
                End If
        End Select
        Return theSearchGroup
    End Function

    Public Shared Function BuildNumericSearchItem(ByVal fieldName As String, ByVal searchData As Item) As Item
        Dim useText As String = searchData.ParameterValue.ToString
        Dim useOperator As String = String.Empty
        ' A plain number takes the item's operator only if that operator contains =, > or <.
        ' Otherwise it defaults to "=". For example, Contains with "12" becomes = 12.
        If IsNumeric(useText) Then
            If searchData.SearchOperator.Contains("=") OrElse searchData.SearchOperator.Contains(">") OrElse searchData.SearchOperator.Contains("<") Then
                useOperator = searchData.SearchOperator
            Else
                useOperator = "="
            End If
        Else
            ' Otherwise the first character may be a single-character operator. "<5" gives
            ' operator "<" and value 5. ">=5" leaves "=5", which is not numeric, so the result is
            ' Nothing.
            If IsNumeric(Mid(useText, 2)) Then
                useOperator = useText.Substring(0, 1)
                If useOperator = ">" OrElse useOperator = "<" OrElse useOperator = "=" Then
                    useText = Mid(useText, 2)
                Else
                    useOperator = String.Empty
                End If
            End If
        End If
        If useOperator = String.Empty Then
            Return Nothing
        Else
            ' Val reads the leading number as a Double, which is why the item uses DbType.Double.
            Return New Item(fieldName, useOperator, Val(useText), DbType.Double, "", SimpleSqlFunctionType.None)
        End If
    End Function

    Public Shared Function BuildBooleanSearchItem(ByVal fieldName As String, ByVal searchText As String) As Item
        Dim useBoolean As Boolean
        Try
            ' YES and NO are accepted in any case. Numeric text such as "1" is refused, and other
            ' text must convert through CBool, for example "True". Any conversion failure returns
            ' Nothing.
            If String.Equals(searchText, "YES", StringComparison.OrdinalIgnoreCase) Then
                useBoolean = True
            ElseIf String.Equals(searchText, "NO", StringComparison.OrdinalIgnoreCase) Then
                useBoolean = False
            Else
                If IsNumeric(searchText) Then
                    Return Nothing
                End If
                useBoolean = CBool(searchText)
            End If
        Catch ex As Exception
            Return Nothing
        End Try
        Return New Item(fieldName, "=", useBoolean, DbType.Boolean, "", SimpleSqlFunctionType.None)
    End Function

    ''' <summary>
    ''' Returns search string for data column.  For use in fetching data from SQL server data in SQL selects
    ''' </summary>
    ''' <param name="searchCol"></param>
    ''' <param name="searchData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDataColumnSearchString(ByVal searchCol As SearchColumn, ByVal searchData As Item) As String
        ' Builds a filter in bracket form, such as [Name] LIKE '*abc*', with dates written between
        ' # signs. An empty string means no condition applies to this column.
        Dim returnText As New System.Text.StringBuilder
        Dim searchText As String
        searchText = searchData.ParameterValue.ToString
        ' A null test writes the operator directly before NULL, so the operator text must carry
        ' its own trailing space.
        If searchData.SearchOperator.Contains("IS") AndAlso _
           searchData.ParameterValue Is DBNull.Value Then
            returnText.Append("[")
            returnText.Append(searchCol.ColumnName)
            returnText.Append("] ")
            returnText.Append(searchData.SearchOperator)
            returnText.Append("NULL")
        ElseIf Object.ReferenceEquals(searchCol.DataType, GetType(String)) Then
            ' String columns reuse BuildStringSearchItem and join its items with OR. For example,
            ' Not Contains "abc" gives the NOT LIKE term, then OR and the null term.
            Dim searchGroup As Group = BuildStringSearchItem(searchCol.ColumnName, searchData)
            Dim addOR As Boolean = False
            For Each searchItem As Item In searchGroup.Items
                If addOR = True Then returnText.Append(" OR ")
                returnText.Append("[")
                returnText.Append(searchItem.FieldName)
                returnText.Append("] ")
                returnText.Append(searchItem.SearchOperator)

                If Object.ReferenceEquals(searchItem.ParameterValue, DBNull.Value) Then
                    returnText.Append(" NULL ")
                Else
                    returnText.Append(" '")
                    ' The builder's % wildcards are rewritten as * for this filter syntax.
                    returnText.Append(Replace(ObjectToString(searchItem.ParameterValue), "%", "*"))
                    returnText.Append("'")
                End If
                addOR = True
            Next
        ElseIf Object.ReferenceEquals(searchCol.DataType, GetType(Guid)) Then
            'do nothing -- search doesn't apply here!
        ElseIf Object.ReferenceEquals(searchCol.DataType, GetType(Boolean)) Then
            ' Boolean columns support only "=" and "<>", and the value must parse with
            ' Boolean.TryParse. YES and NO are not handled here.
            If searchData.SearchOperator = "=" OrElse searchData.SearchOperator = "<>" Then
                Dim theValue As Boolean
                If Boolean.TryParse(searchData.ParameterValue.ToString, theValue) Then
                    ' With "=" or "<>", BuildStringSearchItem produces a single item. Its operator
                    ' is followed directly by the parsed value, for example [Active] =True.
                    Dim searchGroup As Group = BuildStringSearchItem(searchCol.ColumnName, searchData)
                    Dim addOR As Boolean = False
                    For Each searchItem As Item In searchGroup.Items
                        If addOR = True Then returnText.Append(" OR ")
                        returnText.Append("[")
                        returnText.Append(searchItem.FieldName)
                        returnText.Append("] ")
                        returnText.Append(searchItem.SearchOperator)

                        If Object.ReferenceEquals(searchItem.ParameterValue, DBNull.Value) Then
                            returnText.Append(" NULL ")
                        Else
                            returnText.Append(theValue.ToString)
                        End If
                        addOR = True
                    Next
                End If
            End If
        ElseIf Object.ReferenceEquals(searchCol.DataType, GetType(DateTime)) Then
            ' A value that BuildDateSearchItem refuses returns Nothing, and no text is produced.
            Dim searchGroup As Group = BuildDateSearchItem(searchCol.ColumnName, searchData)
            If searchGroup IsNot Nothing Then
                Dim addOR As Boolean = False
                For Each searchItem As Item In searchGroup.Items
                    ' The conditions are joined with OR only for "<>", matching the OR group that
                    ' BuildDateSearchItem builds in that case.
                    If addOR = True Then returnText.Append(If(searchData.SearchOperator = "<>", " OR ", " AND "))

                    returnText.Append("[")
                    returnText.Append(searchCol.ColumnName)
                    returnText.Append("] ")
                    returnText.Append(searchItem.SearchOperator)
                    returnText.Append(" #")
                    ' The invariant culture keeps month-first order and the ":" separators,
                    ' whatever the current locale.
                    returnText.Append(CDate(searchItem.ParameterValue).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
                    returnText.Append("#")
                    addOR = True
                Next
            End If
        ElseIf Object.ReferenceEquals(searchCol.DataType, GetType(Byte)) Then
            Dim numericResult As Byte
            ' The raw text must parse as a Byte, so "<5" or "300" produce nothing here. The
            ' original text is appended after the operator.
            If Byte.TryParse(searchText, numericResult) Then
                Dim searchItemOfData As Item = BuildNumericSearchItem(searchCol.ColumnName, searchData)
                If searchItemOfData IsNot Nothing Then
                    returnText.Append("[")
                    returnText.Append(searchCol.ColumnName)
                    returnText.Append("] ")
                    returnText.Append(searchItemOfData.SearchOperator)
                    returnText.Append(" ")
                    returnText.Append(searchText)
                End If
            End If
        Else
            ' All other types are treated as numeric. For example, "<5" gives "[Qty] < 5", with
            ' the value written in invariant format.
            Dim searchItemOfData As Item = BuildNumericSearchItem(searchCol.ColumnName, searchData)
            If searchItemOfData IsNot Nothing Then
                returnText.Append("[")
                returnText.Append(searchCol.ColumnName)
                returnText.Append("] ")
                returnText.Append(searchItemOfData.SearchOperator)
                returnText.Append(" ")
                returnText.Append(Convert.ToString(searchItemOfData.ParameterValue, Globalization.CultureInfo.InvariantCulture))
            End If
        End If
        Return returnText.ToString
    End Function

    Public Shared Function GetDataColumnSearchString(ByVal dCol As DataColumn, ByVal searchData As Item) As String
        ' Wraps a DataColumn's name, caption and data type in a SearchColumn and uses the overload
        ' above.
        Return GetDataColumnSearchString(New SearchColumn(dCol.ColumnName, False, dCol.Caption, dCol.DataType, False), searchData)
    End Function
End Class
End Namespace
