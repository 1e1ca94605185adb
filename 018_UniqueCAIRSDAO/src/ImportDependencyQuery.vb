' Builds and runs the SQL that lists or counts the records an import action's dependency fields
' can refer to, with table, field, join and custom-query text taken from
' Common.ImportDependencyDefinition. Requests come in through the ModelState hash table. DoSelect
' reads the action type, the chosen dependency field and an optional filter hashtable, then builds
' the SELECT list and the filter text. It hands the FROM, WHERE and ORDER BY parts to
' ConstructJOIN_Default or ConstructJOIN_Complex, unless a custom query replaces the whole
' statement. The count action key goes to DoSelectCount, which gives a row count for each of the
' action's dependency fields, and both paths return their results to the hash table as DataSets.
#Region " Namespaces "
Imports Unique.Utilities
#End Region

''' <summary>
''' Handles the standard DAOBase select and one custom count action, working only from the
''' ModelState passed to each call.
''' </summary>
Public Class ImportDependencyQuery
  Inherits DAOBase

#Region "     Constructor "
  Public Sub New()
    MyBase.New(Settings)
  End Sub

  ''' <summary>
  ''' Only the action set and the name are configured here; no sort field, source schema or displays
  ''' are set.
  ''' </summary>
  Private Shared Function Settings() As DAOBase.DAOBaseHelper
    Dim objSettings As New DAOBase.DAOBaseHelper(New Common.Actions.ImportDependencyQuery, "ImportDependencyQuery")
    Return objSettings
  End Function
#End Region

#Region "     Events      "

  Private Const DISABLE_CONSTRAINT_RECORD_LIMIT As Integer = 100000

  ''' <summary>
  ''' Any other action key falls through the Select Case and does nothing here.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "ImportDependencyQuery.SELECT.Count"
        DoSelectCount(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Requires ImportExternalData.ActionType and ImportExternalData.DependencyQueryField.
  ''' ImportExternalData.DependencyFilter is optional and maps column names or aliases to required
  ''' values, where DBNull means IS NULL.
  ''' </summary>
  Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
    If p_modelState.HashTable("ImportExternalData.ActionType") Is Nothing Then
      Throw New Exception("Import action not present")
    End If
    If p_modelState.HashTable("ImportExternalData.DependencyQueryField") Is Nothing Then
      Throw New Exception("Import query field not present")
    End If
    ' An action with no dependency fields returns without writing to the hash table, so no DataSet
    ' is produced for it.
    If Common.ImportDependencyDefinition.GetActionDependencyFields(p_modelState.HashTable("ImportExternalData.ActionType").ToString) Is Nothing Then Return
    Dim strDepField As String = p_modelState.HashTable("ImportExternalData.DependencyQueryField").ToString
    Dim isValidDepField As Boolean = False
    For Each strField As String In Common.ImportDependencyDefinition.GetActionDependencyFields(p_modelState.HashTable("ImportExternalData.ActionType").ToString)
      If strField = strDepField Then
        isValidDepField = True
        Exit For
      End If
    Next
    ' The query field must be one of the action's own dependency fields, and the match is exact
    ' and case-sensitive.
    If Not isValidDepField Then
      Throw New Exception("Query field (" & p_modelState.HashTable("ImportExternalData.DependencyQueryField").ToString & ") not allowed for Import action " & p_modelState.HashTable("ImportExternalData.ActionType").ToString)
    End If

    'DATABASE CONNECTION: Utilize the Common Connection
    Dim objHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cn As Data.Common.DbConnection = objHelper.DB.CreateConnection()

    ' A missing filter gives Nothing, while a value that is not a Hashtable makes the CType throw.
    Dim depFilter As Collections.Hashtable = CType(p_modelState.HashTable("ImportExternalData.DependencyFilter"), Collections.Hashtable)
    Dim hstFieldNameReplacements As Collections.Hashtable = Common.ImportDependencyDefinition.GetQuery_CustomFields(p_modelState.HashTable("ImportExternalData.ActionType").ToString, strDepField)
    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(objHelper)
    sqlBuilder.AddRawSQLText("SELECT DISTINCT ")
    ' ActionKeyFieldFound stays True only until the first field ending in .GUID gets the alias
    ' GUID. Every filter fragment starts with " AND ", so the join builders can either chain it
    ' onto existing conditions or cut off its first five characters.
    Dim ActionKeyFieldFound As Boolean = True, orderByList As String = "", filterValues As String = ""
    For Each strField As String In Common.ImportDependencyDefinition.GetQuery_Fields(strDepField)
      sqlBuilder.AddRawSQLText(strField)
      ' GUID columns never enter ORDER BY. Example: fields A.Name, A.GUID give orderByList
      ' "A.Name,", and the join builder trims the trailing comma later.
      If Not strField.EndsWith("GUID") Then
        ' For BuildingGUID, a field containing ~~~ is selected as written but sorted by the plain
        ' Building_Name column.
        If strDepField = "BuildingGUID" AndAlso strField.Contains("~~~") Then
          orderByList &= Common.Schema.Building.Fields.Building_Name.ToString
        Else
          orderByList &= strField
        End If
      End If

      ' A configured replacement name takes precedence over the automatic GUID alias and does not
      ' use it up, so a later .GUID field can still receive it.
      If hstFieldNameReplacements.ContainsKey(strField) Then
        sqlBuilder.AddRawSQLText(" AS " & hstFieldNameReplacements(strField).ToString)
      ElseIf ActionKeyFieldFound AndAlso strField.EndsWith(".GUID") Then
        sqlBuilder.AddRawSQLText(" AS GUID") : ActionKeyFieldFound = False
      End If
      ' The comma is skipped by comparing the text with the last configured field, not by position
      ' in the list.
      If strField <> Common.ImportDependencyDefinition.GetQuery_Fields(strDepField)(Common.ImportDependencyDefinition.GetQuery_Fields(strDepField).Length - 1) Then
        sqlBuilder.AddCommaToSQLText()
        If Not strField.EndsWith("GUID") Then orderByList &= ","
      End If

      If Not depFilter Is Nothing Then
        ' Ordinary fields filter by exact match, looked up in the filter under the alias when one
        ' is configured. Single quotes are doubled before the value is embedded.
        If strField <> Common.ImportDependencyDefinition.GetTranslatedColumnName(strDepField) Then
          If hstFieldNameReplacements.ContainsKey(strField) Then
            If depFilter.Contains(hstFieldNameReplacements(strField).ToString) Then
              If depFilter(hstFieldNameReplacements(strField).ToString) Is DBNull.Value Then
                filterValues &= " AND " & strField & " IS NULL"
              Else
                filterValues &= " AND " & strField & "='" & depFilter(hstFieldNameReplacements(strField).ToString).ToString.Replace("'", "''") & "'"
              End If
            End If
          Else
            If depFilter.Contains(strField) Then
              If depFilter(strField) Is DBNull.Value Then
                filterValues &= " AND " & strField & " IS NULL"
              Else
                filterValues &= " AND " & strField & "='" & depFilter(strField).ToString.Replace("'", "''") & "'"
              End If
            End If
          End If
        Else
          ' The field being queried gets a prefix match instead: the trimmed value followed by %,
          ' plus a LEN cap from ClipLimitOrStringLength, so longer stored values are excluded.
          Dim Rstr As String = Common.ImportUtilities.LookupFieldRemoveTrailingCharacters(depFilter(strField).ToString)
          Rstr = Rstr.Replace("'", "''")
          filterValues &= " AND " & strField & " LIKE '" & Rstr & "%' AND LEN(CAST(" & strField & " AS VARCHAR(MAX))) <= " & Common.ImportUtilities.ClipLimitOrStringLength(depFilter(strField).ToString)
        End If
      End If
    Next

    'Check for a user-defined query
    Dim customQuery As String = Common.ImportDependencyDefinition.GetCustomQuery(p_modelState.HashTable("ImportExternalData.ActionType").ToString, strDepField, filterValues, True)

    ' GetCustomQuery receives the built filter text so a custom query can embed it. When a custom
    ' query is returned, the SELECT list built above is discarded along with its builder.
    If customQuery Is Nothing Then  'Standard Query Construction
      sqlBuilder.AddRawSQLText(" FROM ")
      ' A complex join list, when one is defined for the field, takes precedence over the plain
      ' table list and join pairs.
      Dim alComplexJoin As Collections.ArrayList = Common.ImportDependencyDefinition.GetQuery_JoinPairs_Complex(strDepField)
      If alComplexJoin Is Nothing Then
        'Default Query Construction
        ConstructJOIN_Default(strDepField, sqlBuilder, orderByList, depFilter, filterValues)
      Else
        'Complex Join construction
        ConstructJOIN_Complex(alComplexJoin, sqlBuilder, orderByList, depFilter, filterValues)
      End If
    Else  'Custom User-Defined Query is available - Use it
      sqlBuilder = New DAOHelper.DAOCommandBuilder(objHelper)
      sqlBuilder.AddRawSQLText(customQuery)  'Contains the fullquery from SELECT onwards
    End If

    ' The SQL text is saved before execution, so it is in the hash table even if the fill below
    ' throws.
    p_modelState.HashTable("ImportExternalData.DependencyQuery") = sqlBuilder.GetSqlQuery
    Dim cmd As Data.Common.DbCommand = sqlBuilder.BuildDbCommand(True)
    cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
    ' The table is named after the dependency field, and its DataSet is stored before the key is
    ' set. The hash table holds that same DataSet object, so the constraint change in the Catch
    ' still reaches the caller.
    Dim dtDependency As DataTable = objHelper.FillDataTable(cmd, strDepField, False, False)
    Dim objDS As New DataSet : objDS.Tables.Add(dtDependency)
    p_modelState.HashTable("ImportExternalData.DataSet") = objDS
    Try
      'Assign the Primary key
      Dim managedCols As New ArrayList
      ' All non-Guid columns together form the primary key. Setting it throws when those values
      ' repeat or contain nulls, and the Catch then keeps the rows but turns off constraint
      ' enforcement.
      For Each col As DataColumn In dtDependency.Columns
        If col.DataType IsNot GetType(System.Guid) Then
          managedCols.Add(col)
        End If
      Next
      dtDependency.PrimaryKey = CType(managedCols.ToArray(GetType(DataColumn)), DataColumn())
    Catch ex As Exception
      objDS.EnforceConstraints = False
    End Try

  End Sub

  ''' <summary>
  ''' Builds one row per dependency field of the action, holding the field name, a record count and
  ''' whether the full result could be serialized. The table is stored under the DataSet key.
  ''' </summary>
  Private Sub DoSelectCount(ByVal p_modelState As ModelState)
    If p_modelState.HashTable("ImportExternalData.ActionType") Is Nothing Then Throw New Exception("Import Action not present")
    If Common.ImportDependencyDefinition.GetActionDependencyFields(p_modelState.HashTable("ImportExternalData.ActionType").ToString) Is Nothing Then Return

    Dim objHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cn As Data.Common.DbConnection = objHelper.DB.CreateConnection()
    Dim dt As New DataTable("Table1")
    dt.Columns.Add(Common.StateItems.ImportExternalData.DependencyCountTable.Field.ToString, GetType(String))
    dt.Columns.Add(Common.StateItems.ImportExternalData.DependencyCountTable.Count.ToString, GetType(Integer))
    dt.Columns.Add(Common.StateItems.ImportExternalData.DependencyCountTable.Serializable.ToString, GetType(Boolean))
    For Each strField As String In Common.ImportDependencyDefinition.GetActionDependencyFields(p_modelState.HashTable("ImportExternalData.ActionType").ToString)
      Dim hstFieldNameReplacements As Collections.Hashtable = Common.ImportDependencyDefinition.GetQuery_CustomFields(p_modelState.HashTable("ImportExternalData.ActionType").ToString, strField)
      ' strSelectFields holds the full DISTINCT query and strSelectCount the COUNT(*) fallback,
      ' and both share the FROM text in strSelectJoins.
      Dim strSelectCount As String = "SELECT COUNT(*) FROM ", strSelectFields As String = "SELECT DISTINCT ", strSelectJoins As String = ""
      Dim customQuery As String = Common.ImportDependencyDefinition.GetCustomQuery(p_modelState.HashTable("ImportExternalData.ActionType").ToString, strField, "", True)
      If Not customQuery Is Nothing Then
        strSelectFields = customQuery
        ' With a custom query, strSelectJoins stays empty, and the count wraps the False variant
        ' of the custom query as a derived table.
        strSelectCount = "SELECT COUNT(*) FROM (" & Common.ImportDependencyDefinition.GetCustomQuery(p_modelState.HashTable("ImportExternalData.ActionType").ToString, strField, "", False) & ") AS TempTable1"
      Else
        Dim strQueryFields As String() = Common.ImportDependencyDefinition.GetQuery_Fields(strField)
        For Each strJoinField As String In strQueryFields
          ' A comma goes before every field whose text differs from the first field.
          If strJoinField <> strQueryFields(0) Then strSelectFields &= ","
          strSelectFields &= strJoinField
        Next
        strSelectFields &= " FROM "
        Dim alComplexJoin As Collections.ArrayList = Common.ImportDependencyDefinition.GetQuery_JoinPairs_Complex(strField)
        If alComplexJoin Is Nothing Then
          For Each strTable As String In Common.ImportDependencyDefinition.GetQuery_Tables(strField)
            strSelectJoins &= strTable
            If strTable <> Common.ImportDependencyDefinition.GetQuery_Tables(strField)(Common.ImportDependencyDefinition.GetQuery_Tables(strField).Length - 1) Then
              strSelectJoins &= ","
            End If
          Next
          ' Each join pair of column names becomes "a = b", and the pairs are combined with AND.
          ' No filter values are applied when counting.
          Dim alPairs As Collections.ArrayList = Common.ImportDependencyDefinition.GetQuery_JoinPairs(strField)
          If Not alPairs Is Nothing AndAlso alPairs.Count > 0 Then
            strSelectJoins &= " WHERE "
            For i As Integer = 0 To alPairs.Count - 1
              strSelectJoins &= CType(alPairs(i), String())(0)
              strSelectJoins &= " = "
              strSelectJoins &= CType(alPairs(i), String())(1)
              If i <> alPairs.Count - 1 Then
                strSelectJoins &= " AND "
              End If
            Next
          End If
        Else
          ' Element 0 is the first table. Each later element is a String() holding the join type
          ' with underscores for spaces, the table and the two ON columns, followed by triples of
          ' keyword, left and right. Example: {LEFT_JOIN, B, A.BGUID, B.GUID, AND, B.X, A.X} has
          ' length 7, so j runs only at 4 and gives " LEFT JOIN B ON A.BGUID=B.GUID AND B.X=A.X".
          strSelectJoins &= alComplexJoin(0).ToString
          For i As Integer = 1 To alComplexJoin.Count - 1
            Dim alComplextJoinMembers As String() = CType(alComplexJoin(i), String())
            strSelectJoins &= " " & alComplextJoinMembers(0).Replace("_", " ") & " " & alComplextJoinMembers(1) & " ON " & alComplextJoinMembers(2) & "=" & alComplextJoinMembers(3)
            For j As Integer = 4 To alComplextJoinMembers.Length - 3 Step 3
              strSelectJoins &= " " & alComplextJoinMembers(j) & " " & alComplextJoinMembers(j + 1) & "=" & alComplextJoinMembers(j + 2)
            Next
          Next
        End If
      End If

      Dim dtCount As DataTable = Nothing
      ' The full DISTINCT query runs first and its rows are counted. Writing them to XML with
      ' schema tests whether the result can be serialized.
      Try
        Dim sqlCount As New DAOHelper.DAOCommandBuilder(objHelper)
        sqlCount.AddRawSQLText(strSelectFields & strSelectJoins)
        Dim cmd As Data.Common.DbCommand = sqlCount.BuildDbCommand(True)
        cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
        dtCount = objHelper.FillDataTable(cmd, "TempTable1", False, False)
        Dim ms As New IO.MemoryStream()
        dtCount.WriteXml(ms, XmlWriteMode.WriteSchema)
        If ms.ToArray IsNot Nothing Then
          dt.Rows.Add(New Object() {strField, dtCount.Rows.Count, True})
        End If
      Catch ex As Exception
        ' If the query itself failed, the COUNT(*) text runs instead and its single scalar is
        ' used; that count covers joined rows without DISTINCT, so it can be higher. If only
        ' serialization failed, the fetched row count is kept. In both cases Serializable is
        ' False.
        If dtCount Is Nothing Then
          Dim sqlCount As New DAOHelper.DAOCommandBuilder(objHelper)
          sqlCount.AddRawSQLText(strSelectCount & strSelectJoins)
          Dim cmd As Data.Common.DbCommand = sqlCount.BuildDbCommand(True)
          cmd.CommandTimeout = DisplayBuilder.CommandTimeoutExtended
          dt.Rows.Add(New Object() {strField, objHelper.FillDataTable(cmd, "Table1", False, False).Rows(0)(0), False})
        Else
          dt.Rows.Add(New Object() {strField, dtCount.Rows.Count, False})
        End If
      End Try
    Next

    ' The view sorts by count descending, and ToTable copies the rows in that order, so the fields
    ' with the most records come first.
    Dim objView As New DataView(dt, "", Common.StateItems.ImportExternalData.DependencyCountTable.Count.ToString & " DESC", DataViewRowState.CurrentRows)
    Dim objDS As New DataSet : objDS.Tables.Add(objView.ToTable)
    p_modelState.HashTable("DataSet") = objDS
  End Sub

  ''' <summary>
  ''' Appends the FROM tables as a comma list, the join pairs as WHERE conditions, then the filters
  ''' and the ORDER BY. orderByList and filterValues are passed ByVal, so trimming them here does
  ''' not change DoSelect's copies.
  ''' </summary>
  Private Sub ConstructJOIN_Default(ByVal actionField As String, ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal orderByList As String, ByVal hstDepFilter As Collections.Hashtable, ByVal filterValues As String)
    For Each strTable As String In Common.ImportDependencyDefinition.GetQuery_Tables(actionField)
      sqlBuilder.AddRawSQLText(strTable)
      If strTable <> Common.ImportDependencyDefinition.GetQuery_Tables(actionField)(Common.ImportDependencyDefinition.GetQuery_Tables(actionField).Length - 1) Then
        sqlBuilder.AddCommaToSQLText()
      End If
    Next
    Dim Pairs As Collections.ArrayList = Common.ImportDependencyDefinition.GetQuery_JoinPairs(actionField)
    If Not Pairs Is Nothing AndAlso Pairs.Count > 0 Then
      sqlBuilder.AddRawSQLText(" WHERE ")
      For i As Integer = 0 To Pairs.Count - 1
        sqlBuilder.AddRawSQLText(CType(Pairs(i), String())(0))
        sqlBuilder.AddRawSQLText(" = ")
        sqlBuilder.AddRawSQLText(CType(Pairs(i), String())(1))
        If i <> Pairs.Count - 1 Then
          sqlBuilder.AddRawSQLText(" AND ")
        End If
      Next
    End If
    ' Removes every trailing comma left when the last selected fields end in GUID. Example:
    ' "A.Name,B.Code," becomes "A.Name,B.Code".
    While orderByList.EndsWith(",")
      orderByList = orderByList.Substring(0, orderByList.Length - 1)
    End While
    ' For Building5 with both a ConnectionName and a Site filter, the WHERE text starts with two
    ' IN subqueries, the other filters between them. They restrict Connection1 by connection group
    ' name and Building5 by the terminal's site.
    If actionField = Common.Schema.ConnectionMultiple.Fields.Building5.ToString AndAlso Not (hstDepFilter Is Nothing) AndAlso hstDepFilter.Contains(Common.Schema.ConnectionGroup.Fields.ConnectionName.ToString) AndAlso hstDepFilter.Contains(Common.Schema.Site.Fields.Site.ToString) Then
      filterValues = " WHERE " & Common.Schema.ConnectionMultiple.Fields.Connection1.ToString & " IN (SELECT " & New Common.Schema.ConnectionPath().Fn(Common.Schema.ConnectionPath.Fields.Connection1, True) & _
        " FROM ConnectionGroup,ConnectionPath WHERE " & New Common.Schema.ConnectionGroup().Fn(Common.Schema.ConnectionGroup.Fields.GUID, True) & "=" & New Common.Schema.ConnectionPath().Fn(Common.Schema.ConnectionPath.Fields.ConnectionGroupGUID, True) & _
        " AND " & Common.Schema.ConnectionGroup.Fields.ConnectionName.ToString & "='" & hstDepFilter(Common.Schema.ConnectionGroup.Fields.ConnectionName.ToString).ToString.Replace("'", "''") & "')" & filterValues
      filterValues &= " AND " & Common.Schema.ConnectionMultiple.Fields.Building5.ToString & " IN (SELECT " & New Common.Schema.Terminal().Fn(Common.Schema.Terminal.Fields.GUID, True) & _
        " FROM Terminal,Building,Site WHERE " & New Common.Schema.Terminal().Fn(Common.Schema.Terminal.Fields.BuildingGUID, True) & "=" & New Common.Schema.Building().Fn(Common.Schema.Building.Fields.GUID, True) & _
        " AND " & New Common.Schema.Building().Fn(Common.Schema.Building.Fields.SiteGUID, True) & "=" & New Common.Schema.Site().Fn(Common.Schema.Site.Fields.GUID, True) & _
        " AND " & Common.Schema.Site.Fields.Site.ToString & "='" & hstDepFilter(Common.Schema.Site.Fields.Site.ToString).ToString.Replace("'", "''") & "')"
    Else
      ' When the pair list is Nothing, no WHERE has been written yet, so the leading " AND " is
      ' cut off and WHERE is added. Otherwise the filter fragments chain onto the join conditions.
      If Pairs Is Nothing AndAlso Not filterValues Is Nothing AndAlso filterValues.Trim.Length > 0 Then
        filterValues = filterValues.Substring(" AND ".Length)
        sqlBuilder.AddRawSQLText(" WHERE ")
      End If
    End If
    sqlBuilder.AddRawSQLText(filterValues)
    If orderByList <> "" Then
      sqlBuilder.AddRawSQLText(" ORDER BY " & orderByList)
    End If
  End Sub

  ''' <summary>
  ''' Writes the FROM text from the complex join list, then the filters as a new WHERE clause, then
  ''' the ORDER BY.
  ''' </summary>
  Private Sub ConstructJOIN_Complex(ByVal alComplexJoinList As Collections.ArrayList, ByVal sqlBuilder As DAOHelper.DAOCommandBuilder, ByVal orderByList As String, ByVal hstDepFilter As Collections.Hashtable, ByVal filterValues As String)
    'alComplexJoinList(0) == FirstTable in Join, then compose the remaining tables as join onto, separated by JOIN and 'at' keywords (if more fields required for Key)
    sqlBuilder.AddRawSQLText(alComplexJoinList(0).ToString)
    For i As Integer = 1 To alComplexJoinList.Count - 1
      ' Each join element must be a String() with at least four entries; anything else stops the
      ' build with an exception.
      If alComplexJoinList(i).GetType IsNot GetType(String()) OrElse CType(alComplexJoinList(i), String()).Length < 4 Then Throw New Exception("Problem in Complex Join definition (ImportDependencyDefinition.vb), must contain atleast 4 entries")
      Dim JoinMembers As String() = CType(alComplexJoinList(i), String())
      sqlBuilder.AddRawSQLText(" " & JoinMembers(0).Replace("_", " ") & " ")
      sqlBuilder.AddRawSQLText(JoinMembers(1) & " ON ")
      sqlBuilder.AddRawSQLText(JoinMembers(2) & "=" & JoinMembers(3))
      ' Extra conditions are read in whole triples. With six entries the upper bound is 3, so the
      ' loop does not run and only the ON pair is written.
      For j As Integer = 4 To JoinMembers.Length - 3 Step 3
        sqlBuilder.AddRawSQLText(" " & JoinMembers(j) & " ")
        sqlBuilder.AddRawSQLText(JoinMembers(j + 1) & "=" & JoinMembers(j + 2))
      Next
    Next
    While orderByList.EndsWith(",")
      orderByList = orderByList.Substring(0, orderByList.Length - 1)
    End While
    ' Complex joins keep their conditions in ON clauses, so the filters always begin the WHERE
    ' clause and lose their leading " AND ".
    If Not filterValues Is Nothing AndAlso filterValues.Trim.Length > 0 Then
      filterValues = filterValues.Substring(" AND ".Length)
      sqlBuilder.AddRawSQLText(" WHERE ")
    End If
    sqlBuilder.AddRawSQLText(filterValues)
    If orderByList <> "" Then
      sqlBuilder.AddRawSQLText(" ORDER BY " & orderByList)
    End If
  End Sub
#End Region

End Class
