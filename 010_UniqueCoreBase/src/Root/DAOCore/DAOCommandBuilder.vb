' Builds one SQL statement as text in a StringBuilder, together with an ordered list and a
' name-keyed Hashtable of parameter items, and turns them into a DbCommand through the provider's
' DB object. Callers append keywords, expressions, select lists, joins and nested search groups in
' the order the SQL must read. Joins go through a DAOSqlHelper that writes into the same builder.
' Each parameter method asks GetUnusedParameterName for a free name and then registers the item in
' both collections. The list order is the order parameters are attached to the command. Reset and
' CreateRawSQLText replace all of this state, and BuildDbCommand resets by default after building.
Option Explicit On
Option Strict On
Imports System.Text
Imports Unique.Utilities.DBField
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports System.Data.Common
Namespace Root.DAOCore
''' <summary>
''' Implements ICommandBuilder for a single statement. The constructor used decides whether there is
''' a connection manager, which controls command linking and which execution manager runs the query.
''' </summary>
Friend Class DAOCommandBuilder
    Implements ICommandBuilder

    ''' <summary>
    ''' Set only by the connection constructor and Nothing otherwise. When set, built commands are
    ''' linked to it and ExecutionManager comes from it.
    ''' </summary>
    Private m_cnx As BaseConnectionManager
    ''' <summary>
    ''' Supplies the DB object that creates the command and adds its parameters. It is the same
    ''' object as m_cnx or as the DAO manager, depending on the constructor.
    ''' </summary>
    Private m_dbProvider As IDBProvider
    Private m_daoManager As IDAOManager
    ''' <summary>
    ''' Parameter items in the order they were registered. The index of an item here is the position
    ''' returned to callers, and BuildDbCommandInternal adds parameters to the command in this
    ''' order.
    ''' </summary>
    Private m_clnParameters As List(Of Unique.Utilities.Search.Item)
    ''' <summary>
    ''' Same items keyed by parameter name, using the ColInsensitiveComp comparer. It is used to
    ''' find duplicates, and Hashtable.Add throws on a key that is already present.
    ''' </summary>
    Private m_hstParameters As Hashtable
    Private m_sqlBuilder As StringBuilder
    ''' <summary>
    ''' Wraps m_sqlBuilder itself, so it must be recreated every time the builder is replaced, or
    ''' join text would go into a discarded builder.
    ''' </summary>
    Private m_sqlHelper As DAOSqlHelper

#Region "Public Functions"
    ''' <summary>
    ''' Raw text with parameter markers still in place.
    ''' </summary>
    Public ReadOnly Property GetSqlQuery As String Implements ICommandBuilder.GetSqlQuery
        Get
            Return m_sqlBuilder.ToString
        End Get
    End Property
    Public ReadOnly Property GetSqlWithParameters As String Implements ICommandBuilder.GetSqlWithParameters
        Get
            ' Builds a throwaway command without resetting and without linking to the connection,
            ' so this builder's state is left as it was. The command is disposed after its text is
            ' read.
            Using cmd = BuildDbCommandInternal(False, False)
                Return DAODataCommand.BaseCommand.GetLastSqlQuery(cmd)
            End Using
        End Get
    End Property
    ''' <summary>
    ''' Produces a readable copy of the query with values pasted in place of the markers. It is
    ''' meant for display and is never executed.
    ''' </summary>
    Public ReadOnly Property GetSqlForView As String Implements ICommandBuilder.GetSqlForView
        Get
            Dim sql = m_sqlBuilder.ToString

            ' Longest names go first so that, for example, "@Id_1" is replaced before "@Id".
            ' Otherwise "@Id" would match the front of "@Id_1" and leave a stray "_1" behind.
            For Each searchItem In m_clnParameters.Select(Function(item) item).OrderByDescending(Function(item) item.ParameterName.Length)
                Dim paramName = "@" & searchItem.ParameterName
                ' String values are wrapped in single quotes after embedded quotes are doubled. A
                ' Nothing value becomes two quotes with nothing between them.
                If searchItem.ParameterDataType = DbType.String Then
                    sql = sql.Replace(paramName, "'" & EscapeSqlString(searchItem.ParameterValue?.ToString) & "'")
                ElseIf searchItem.ParameterDataType = DbType.Guid Then
                    ' Guid values are quoted as their ToString text, with no escaping.
                    sql = sql.Replace(paramName, "'" & searchItem.ParameterValue?.ToString & "'")
                ElseIf searchItem.ParameterDataType = DbType.Date OrElse searchItem.ParameterDataType = DbType.DateTime Then
                    ' Dates are quoted using DateTime.ToString, so the text follows the current
                    ' culture's format.
                    sql = sql.Replace(paramName, "'" & searchItem.ParameterValue?.ToString & "'")
                Else
                    ' Numbers and other types are pasted unquoted. If the value is Nothing,
                    ' String.Replace gets a null replacement and removes the marker entirely. Only
                    ' "@name" markers are searched for, so "?" markers are left as they are.
                    sql = sql.Replace(paramName, searchItem.ParameterValue?.ToString)
                End If
            Next

            Return sql
        End Get
    End Property
    ''' <summary>
    ''' Doubles each single quote, so it's becomes it''s. Nothing passes through as Nothing.
    ''' </summary>
    Private Function EscapeSqlString(rawString As String) As String
        Return rawString?.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Returns the live builder, so edits made through it change the query. Reset and
    ''' CreateRawSQLText swap in a new builder, which leaves a reference taken earlier stale.
    ''' </summary>
    Public Function GetStringBuilder() As System.Text.StringBuilder Implements ICommandBuilder.GetStringBuilder
        Return m_sqlBuilder
    End Function
    ''' <summary>
    ''' The connection manager acts as the DB provider as well, and the DAO manager is taken from
    ''' it.
    ''' </summary>
    Friend Sub New(ByVal p_cnx As BaseConnectionManager)
        m_cnx = p_cnx
        m_dbProvider = p_cnx
        m_daoManager = p_cnx.DAO
        Reset()
    End Sub
    ''' <summary>
    ''' No connection here, so commands are never linked and execution goes through the DAO
    ''' manager's execution manager.
    ''' </summary>
    Friend Sub New(ByVal p_daoHelper As BaseDAOManager)
        m_dbProvider = p_daoHelper
        m_daoManager = p_daoHelper
        m_cnx = Nothing
        Reset()
    End Sub
    ''' <summary>
    ''' Discards all text and parameters, starting a fresh builder with room for 2048 characters and
    ''' a new helper bound to it.
    ''' </summary>
    Public Sub Reset() Implements ICommandBuilder.Reset
        m_clnParameters = New List(Of Unique.Utilities.Search.Item)
        m_hstParameters = New Hashtable(New Unique.Utilities.ColInsensitiveComp)
        m_sqlBuilder = New StringBuilder(2048)
        m_sqlHelper = New DAOSqlHelper(m_sqlBuilder)
    End Sub
    ''' <summary>
    ''' Appends text exactly as given, with no escaping and no spacing added.
    ''' </summary>
    Public Sub AddRawSQLText(ByVal sqlText As String) Implements ICommandBuilderBase.AddRawSQLText, ICommandBuilder.Add
        m_sqlBuilder.Append(sqlText)
    End Sub
    Public Sub AddLineFeed() Implements ICommandBuilderBase.AddLineFeed
        m_sqlBuilder.Append(vbCrLf)
    End Sub
    Public Sub AddCommaToSQLText() Implements ICommandBuilderBase.AddCommaToSQLText
        m_sqlBuilder.Append(",")
    End Sub
    ''' <summary>
    ''' Flips the direction of every field in an existing ORDER BY clause. For example, "ORDER BY
    ''' Name, Date DESC" splits into " Name" and " Date DESC". These become " Name DESC" and "
    ''' Date", and the method appends " ORDER BY Name DESC, Date".
    ''' </summary>
    Public Sub AddReverseOrderByClause(ByVal standardOrderByClause As String)
        Dim i As Integer
        Dim descPosition As Integer
        Dim field As String
        Dim s As String

        s = standardOrderByClause
        Dim elements = ReturnOrderByFields(s, True)

        For i = LBound(elements) To UBound(elements)
            field = elements(i)
            ' InStr with CompareMethod.Text matches case-insensitively and returns a 1-based
            ' position, so Left(field, pos - 1) keeps everything before " DESC".
            descPosition = InStr(field, " DESC", CompareMethod.Text)
            If descPosition > 0 Then
                field = Left(field, descPosition - 1)
            Else
                field &= " DESC"
            End If

            elements(i) = field
        Next
        Dim orderByClause = Join(elements, ",")
        AddRawSQLText(Space(1))
        AddRawSQLText("ORDER BY")
        AddRawSQLText(Space(1))
        AddRawSQLText(orderByClause)
    End Sub
    ''' <summary>
    ''' Returns the pieces after the first "ORDER BY", split on commas. When DESC is to be excluded,
    ''' each piece has " DESC" and everything after it removed and is trimmed. When DESC is kept,
    ''' the pieces come back untrimmed, leading spaces included.
    ''' </summary>
    Public Function ReturnOrderByFields(ByVal standardOrderByClause As String, ByVal includeDescendingKeywordInResults As Boolean) As String()
        Dim orderByPosition As Integer
        Dim orderByFields As String
        Dim field As String
        Dim FieldArray() As String
        Dim i As Integer
        Dim descPosition As Integer
        Dim s As String

        s = standardOrderByClause
        orderByPosition = InStr(s, "ORDER BY", CompareMethod.Text)
        ' Mid is 1-based, so the keyword's position plus its length points at the first character
        ' after "ORDER BY".
        orderByFields = Mid(s, orderByPosition + Len("ORDER BY"))

        FieldArray = Split(orderByFields, ",")
        If includeDescendingKeywordInResults = False Then
            For i = LBound(FieldArray) To UBound(FieldArray)
                field = FieldArray(i)
                descPosition = InStr(field, " DESC", CompareMethod.Text)
                If descPosition > 0 Then
                    field = Left(field, descPosition - 1)
                End If
                field = Trim(field)

                FieldArray(i) = field
            Next
        End If
        Return FieldArray
    End Function
    ''' <summary>
    ''' Keys are the upper-cased field text and values are the text as written. Hashtable.Add throws
    ''' if two fields differ only in case, such as "ORDER BY a, A".
    ''' </summary>
    Public Function ReturnOrderByFieldsAsHashtable(ByVal standardOrderByClause As String, ByVal includeDescendingKeywordInResults As Boolean) As Hashtable
        Dim fieldArray() As String
        Dim hst As Hashtable
        Dim sortField As String

        fieldArray = ReturnOrderByFields(standardOrderByClause, includeDescendingKeywordInResults)
        hst = New Hashtable
        For Each sortField In fieldArray
            hst.Add(UCase(sortField), sortField)
        Next
        Return hst
    End Function
    ''' <summary>
    ''' Inserts at a character index, prepending by default. Registered parameters are not touched.
    ''' </summary>
    Public Sub InsertRawSqlText(ByVal sqlText As String, Optional ByVal index As Integer = 0)
        m_sqlBuilder.Insert(index, sqlText)
    End Sub
    Public Sub AddSqlTopStatement(ByVal recordCount As Integer) Implements ICommandBuilderBase.AddSqlTopStatement
        AddRawSQLText(ReturnSqlTopStatement(recordCount))
    End Sub
    ''' <summary>
    ''' Padded with a space on each side, so 10 gives " TOP (10) ".
    ''' </summary>
    Public Function ReturnSqlTopStatement(ByVal recordCount As Integer) As String Implements ICommandBuilderBase.ReturnSqlTopStatement
        Return " TOP (" & recordCount & ") "
    End Function
    ''' <summary>
    ''' Starts over from the given text with no parameters. The helper is recreated so that later
    ''' joins write into the new builder.
    ''' </summary>
    Public Sub CreateRawSQLText(ByVal sqlText As String) Implements ICommandBuilder.CreateRawSQLText
        m_sqlBuilder = New StringBuilder(sqlText)
        m_clnParameters = New List(Of Unique.Utilities.Search.Item)
        m_hstParameters = New Hashtable(New Unique.Utilities.ColInsensitiveComp)
        m_sqlHelper = New DAOSqlHelper(m_sqlBuilder)
    End Sub
    ''' <summary>
    ''' Derives the parameter name from the field name by turning ".", ",", "(" and ")" into
    ''' underscores. For example, "t.Amount" becomes "t_Amount" and "SUM(x)" becomes "SUM_x_".
    ''' Renaming is always enabled, so repeated fields get suffixes.
    ''' </summary>
    Public Function AddSQLExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterValue As Object, _
            ByVal parameterDataType As System.Data.DbType) As Integer? Implements ICommandBuilderBase.AddSQLExpression
        Dim newParameterName As String
        newParameterName = fieldName
        If newParameterName.Contains(".") Then
            newParameterName = Replace(newParameterName, ".", "_")
        End If
        If newParameterName.Contains(",") Then
            newParameterName = Replace(newParameterName, ",", "_")
        End If
        If newParameterName.Contains("(") Then
            newParameterName = Replace(newParameterName, "(", "_")
        End If
        If newParameterName.Contains(")") Then
            newParameterName = Replace(newParameterName, ")", "_")
        End If
        Return AddSQLExpression(fieldName, operator_, parameterValue, parameterDataType, newParameterName, True)
    End Function
    ''' <summary>
    ''' Appends "field op marker" and registers one parameter, returning its list position. With
    ''' renaming disabled, a name already in use throws DataException instead of gaining a suffix.
    ''' </summary>
    Public Function AddSQLExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterValue As Object, _
            ByVal parameterDataType As System.Data.DbType, ByVal parameterName As String, _
            Optional ByVal renameParameterIfDuplicate As Boolean = True) As Integer? Implements ICommandBuilder.AddSQLExpression
        If renameParameterIfDuplicate Then
            parameterName = GetUnusedParameterName(parameterName)
        Else
            If m_hstParameters.Contains(parameterName) Then
                Throw New DataException("The parameter name, " & parameterName & ", has already been added to the query.")
            End If
        End If
        ' A DBNull value with exactly " IS " or " IS NOT " produces "field IS NULL" with no
        ' parameter, and Nothing is returned. DBNull with any other operator is still bound as a
        ' parameter.
        If parameterValue Is DBNull.Value AndAlso (operator_ = " IS " OrElse operator_ = " IS NOT ") Then
            AddRawSQLText(fieldName)
            AddRawSQLText(operator_)
            AddRawSQLText("NULL")
            Return Nothing
        Else
            Dim item As New Unique.Utilities.Search.Item(parameterName, operator_, parameterValue, parameterDataType, "", SimpleSqlFunctionType.None)
            ' The item is stored under the final, possibly suffixed name, so the marker written
            ' next matches the registered parameter.
            Dim paramPosition As Integer = AddParameterToCollection(parameterName, item)
            AddRawSQLText(SQLExpression(fieldName, operator_, parameterName))
            Return paramPosition
        End If

    End Function
    Public Function AddSQLExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterValue As Object) As Integer? Implements ICommandBuilderBase.AddSQLExpression
        ' The DbType comes from the value's runtime type, and Nothing maps to DbType.Object.
        ' Nothing is not DBNull, so it never takes the IS NULL shortcut.
        Return AddSQLExpression(fieldName, operator_, parameterValue, If(parameterValue Is Nothing, DbType.Object, DBTypeConverter.ConvertToDbType(parameterValue.GetType())))
    End Function
    ''' <summary>
    ''' Dispatches on the search item. A value that is a BOCommandBuilder is inlined as a subquery.
    ''' A compare-to field makes a field-to-field comparison. A missing field name gives a bare
    ''' parameter. Anything else becomes a parameterised expression, optionally wrapped in a
    ''' function.
    ''' </summary>
    Public Function AddSQLExpression(searchItem As Search.Item) As Integer? Implements ICommandBuilderBase.AddSQLExpression
        If searchItem.ParameterValue?.GetType Is GetType(BOCommandBuilder) Then
            AddSearchItemWithSubCommand(searchItem)
        ElseIf searchItem.CompareToFieldTableName <> String.Empty OrElse searchItem.CompareToFieldNameInView <> String.Empty Then
            'this is changing the SQLExpression to refer to a field instead of a parameter.
            If searchItem.AlsoCheckNullForCompareFieldSearch Then
                AddRawSQLText("(")
            End If
            ' No parameter is made in this branch and the result is Nothing. With the null check
            ' on, "=" gives "(T.[F] = C.[G] OR (T.[F] IS NULL AND C.[G] IS NULL))".
            AddRawSQLText(ResolveTableAndFieldName(searchItem.TableName, searchItem.FieldName))
            AddRawSQLText($" {searchItem.SearchOperator} ")
            AddRawSQLText(ResolveTableAndFieldName(searchItem.CompareToFieldTableName, searchItem.CompareToFieldNameInView))
            If searchItem.AlsoCheckNullForCompareFieldSearch Then
                'this is for Fields and NULL
                'tablename.Itemfield is null OR itemField IS null
                AddOrClause()
                AddRawSQLText("(")
                AddRawSQLText(ResolveTableAndFieldName(searchItem.TableName, searchItem.FieldName))
                AddRawSQLText($" IS NULL ")
                AddAndClause()
                AddRawSQLText(ResolveTableAndFieldName(searchItem.CompareToFieldTableName, searchItem.CompareToFieldNameInView))
                AddRawSQLText($" IS NULL ")
                AddRawSQLText(")")
                AddRawSQLText(")")
            End If
        ElseIf String.IsNullOrEmpty(searchItem.FieldName) Then
            ' A bare parameter marker with no field and no operator, written as-is. Its name is
            ' not renamed first, so a name already in use makes Hashtable.Add throw.
            Return AddSQLParameter(searchItem.ParameterName, searchItem.ParameterValue, searchItem.ParameterDataType)
        Else
            If searchItem.SimpleSqlFunction = SimpleSqlFunctionType.None Then
                ' The resolved field name then goes through the overload that always renames
                ' duplicate parameter names.
                Return AddSQLExpression(ResolveTableAndFieldName(searchItem.TableName, searchItem.FieldName), searchItem.SearchOperator, searchItem.ParameterValue, searchItem.ParameterDataType, searchItem.ParameterName, True)
            Else
                ' Same as the plain case, but the field is wrapped in the item's function.
                Return AddSQLExpression(ResolveTableAndFieldName(searchItem.TableName, searchItem.FieldName), searchItem.SearchOperator, searchItem.ParameterValue, searchItem.ParameterDataType, searchItem.ParameterName, searchItem.SimpleSqlFunction, True)
            End If
        End If
    End Function

    ''' <summary>
    ''' Examples: ("Orders","Total") gives "Orders.[Total]", ("","Orders.Total") comes back
    ''' unchanged, ("","My Field") gives "[My Field]" and ("","SUM(x)") comes back unchanged. Any
    ''' field containing "(" together with a table name throws.
    ''' </summary>
    Private Function ResolveTableAndFieldName(tableName As String, fieldName As String) As String
        If Not fieldName.Contains("(") Then
            If tableName <> String.Empty Then
                Return tableName & ".[" & fieldName & "]"  'in case fieldName has a space
            Else
                If fieldName.Contains(".") Then
                    Return fieldName
                Else
                    Return "[" & fieldName & "]" 'in case fieldName has a space
                End If
            End If
        Else
            If tableName <> String.Empty Then
                Throw New InvalidOperationException("Error trying to apply sql function")
            Else
                Return fieldName
            End If
        End If
    End Function
    ''' <summary>
    ''' Inlines a BOCommandBuilder's element list into this statement as "field op (...)". The
    ''' sub-builder's parameters are registered here, so they travel with this command. The operator
    ''' is appended as given, so it needs its own surrounding spaces, as in " IN ".
    ''' </summary>
    Private Sub AddSearchItemWithSubCommand(searchItem As Search.Item)
        Dim subCommand = DirectCast(searchItem.ParameterValue, BOCommandBuilder)
        ' Called before LstElement is read.
        subCommand.FinalizeCurrentText()
        AddRawSQLText(ResolveTableAndFieldName(searchItem.TableName, searchItem.FieldName))  'in case fieldName has a space
        AddRawSQLText(searchItem.SearchOperator)
        AddRawSQLText("(")
        For Each element In subCommand.LstElement
            If TypeOf element Is SQLTextElement Then
                AddRawSQLText(element.ToString)
            ElseIf TypeOf element Is SQLParameterElement Then
                Dim param = DirectCast(element, SQLParameterElement)
                ' The name is changed on the sub-builder's element itself before registering.
                ' AddSQLParameter does not rename, and it would throw on a name this statement
                ' already uses.
                param.Name = GetUnusedParameterName(param.Name)
                AddSQLParameter(param.Name, param.Value, param.DataType)
            ElseIf TypeOf element Is SQLExpressionElement Then
                Dim exp = DirectCast(element, SQLExpressionElement)
                ' Goes through the name-deriving overload, which renames duplicates.
                AddSQLExpression(exp.FieldName, exp.Operator, exp.Parameter.Value, exp.Parameter.DataType)
            ElseIf TypeOf element Is SQLSearchItemElement Then
                Dim item = DirectCast(element, SQLSearchItemElement)
                AddSQLExpression(item.Item)
            ElseIf TypeOf element Is SQLSearchGroupElement Then
                Dim grp = DirectCast(element, SQLSearchGroupElement)
                AddSearchGroup(grp.Group)
            Else
                ' Any element type not handled above stops the build with an exception.
                Throw New Exceptions.WelbeNexException($"Unable to resolve element type, {element.GetType.FullName}, in subcommand.")
            End If
        Next
        AddRawSQLText(")")
    End Sub
    Public Function AddSQLExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterValue As Object, _
            ByVal parameterDataType As System.Data.DbType, ByVal parameterName As String, _
            ByVal SqlSimpleFunction As SimpleSqlFunctionType, _
            Optional ByVal renameParameterIfDuplicate As Boolean = True) As Integer? Implements ICommandBuilder.AddSQLExpression
        If renameParameterIfDuplicate Then
            parameterName = GetUnusedParameterName(parameterName)
        Else
            If m_hstParameters.Contains(parameterName) Then
                Throw New DataException("The parameter name, " & parameterName & ", has already been added to the query.")
            End If
        End If
        If parameterValue Is DBNull.Value AndAlso (operator_ = " IS " OrElse operator_ = " IS NOT ") Then
            AddRawSQLText(fieldName)
            AddRawSQLText(operator_)
            AddRawSQLText("NULL")
            Return Nothing
        Else
            Dim item As New Unique.Utilities.Search.Item(parameterName, operator_, parameterValue, parameterDataType, "", SimpleSqlFunctionType.None)
            Dim paramPosition As Integer = AddParameterToCollection(parameterName, item)
            AddRawSQLText(SQLExpression(fieldName, operator_, parameterName, SqlSimpleFunction))
            Return paramPosition
        End If

    End Function
    ''' <summary>
    ''' Writes "field", a space, the operator, then " NULL". Passing " IS " gives "field  IS  NULL",
    ''' and the extra spaces do no harm.
    ''' </summary>
    Public Sub AddSQLNullExpression(ByVal fieldName As String, ByVal operator_ As String) Implements ICommandBuilderBase.AddSQLNullExpression
        AddRawSQLText(fieldName)
        AddRawSQLText(" ")
        AddRawSQLText(operator_)
        AddRawSQLText(" NULL")
    End Sub
    ''' <summary>
    ''' Writes the marker and registers the parameter under exactly the given name, with no
    ''' renaming. An existing name therefore throws from Hashtable.Add. Returns the new list
    ''' position.
    ''' </summary>
    Public Function AddSQLParameter(ByVal parameterName As String, ByVal parameterValue As Object, ByVal parameterDataType As System.Data.DbType) As Integer Implements ICommandBuilderBase.AddSQLParameter
        AddRawSQLText(SQLParameterName(parameterName))

        Dim item As New Unique.Utilities.Search.Item(parameterName, String.Empty, parameterValue, parameterDataType, "", SimpleSqlFunctionType.None)
        Return AddParameterToCollection(parameterName, item)
    End Function
    ''' <summary>
    ''' The Hashtable add comes first, so a duplicate name throws before the list changes and the
    ''' two collections stay in step. The first parameter gets position 0.
    ''' </summary>
    Private Function AddParameterToCollection(ByVal parameterName As String, ByVal item As Unique.Utilities.Search.Item) As Integer
        m_hstParameters.Add(parameterName, item)
        m_clnParameters.Add(item)

        'return the position
        Return m_clnParameters.Count - 1
    End Function
    ''' <summary>
    ''' Writes "(f IS NULL OR f op marker)". The IS NULL half registers no parameter, so the
    ''' position returned belongs to the value parameter.
    ''' </summary>
    Public Function AddSQLValueOrNullExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterValue As Object, _
            ByVal parameterDataType As System.Data.DbType) As Integer? Implements ICommandBuilderBase.AddSQLValueOrNullExpression
        Dim parameterName As Integer?
        AddRawSQLText("(")
        AddSQLExpression(fieldName, " IS ", DBNull.Value, parameterDataType)
        AddOrClause()
        parameterName = AddSQLExpression(fieldName, operator_, parameterValue, parameterDataType)
        AddRawSQLText(")")
        Return parameterName
    End Function
    ''' <summary>
    ''' Writes WHERE and the group only when the group has child groups or items. The Boolean result
    ''' tells the caller whether anything was written.
    ''' </summary>
    Public Function AddWhereClauseFromSearchGroup(ByVal searchGroup As Group, Optional ByVal p_addWhereClause As Boolean = True) As Boolean Implements ICommandBuilderBase.AddWhereClauseFromSearchGroup
        'note: checks to make sure searchGroup has something to add.  otherwise don't add the 'where'

        If searchGroup.Groups.Any OrElse searchGroup.Items.Any Then
            If p_addWhereClause Then
                AddWhereClause()
            End If
            AddSearchGroup(searchGroup)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Always writes the keyword, even for an empty group.
    ''' </summary>
    Public Sub AddSearchClauseFromSearchGroup(ByVal searchGroup As Group, ByVal searchKeywordPrefix As Keyword) Implements ICommandBuilderBase.AddSearchClauseFromSearchGroup
        AddSearchClauseKeyword(searchKeywordPrefix)
        AddSearchGroup(searchGroup)
    End Sub
    Public Sub AddSearchClauseKeyword(ByVal whichKeyword As Keyword) Implements ICommandBuilderBase.AddSearchClauseKeyword
        Select Case whichKeyword
            ' None still writes a single space, keeping the group apart from the preceding text.
            Case Keyword.None
                AddRawSQLText(Space(1))
            Case Keyword.Where
                AddWhereClause()
            Case Keyword.And_
                AddAndClause()
            Case Keyword.Or_
                AddOrClause()
            Case Keyword.Having
                AddHavingClause()
            Case Else
                Throw New ApplicationException("Unknown search keyword value: " & whichKeyword.ToString)
        End Select
    End Sub
    Public Sub AddNoLock() Implements ICommandBuilderBase.AddNoLock
        AddRawSQLText(" WITH (NOLOCK) ")
    End Sub
    Public Sub AddWhereClause() Implements ICommandBuilderBase.AddWhereClause
        AddRawSQLText(" WHERE ")
    End Sub
    Public Sub AddAndClause() Implements ICommandBuilderBase.AddAndClause
        AddRawSQLText(" AND ")
    End Sub
    Public Sub AddOrClause() Implements ICommandBuilderBase.AddOrClause
        AddRawSQLText(" OR ")
    End Sub
    Public Sub AddFromClause() Implements ICommandBuilderBase.AddFromClause
        AddRawSQLText(" FROM ")
    End Sub
    ''' <summary>
    ''' Append is called with no values, so no placeholder replacement happens and the name goes in
    ''' verbatim.
    ''' </summary>
    Public Sub AddFromClause(tableOrViewName As String) Implements ICommandBuilderBase.AddFromClause
        AddFromClause()
        Append(tableOrViewName)
    End Sub
    Public Sub AddOrderByClause() Implements ICommandBuilderBase.AddOrderByClause
        AddRawSQLText(" ORDER BY ")
    End Sub
    Public Sub AddSelectClause() Implements ICommandBuilderBase.AddSelectClause
        AddRawSQLText("SELECT ")
    End Sub
    ''' <summary>
    ''' Produces "SELECT  T.* FROM T" for table T.
    ''' </summary>
    Public Sub AddSelectAllFromTable(tableOrViewName As String) Implements ICommandBuilderBase.AddSelectAllFromTable
        AddSelectClause()
        AddRawSQLText(" ")
        AddRawSQLText(tableOrViewName)
        AddRawSQLText(".* ")
        AddFromClause()
        AddRawSQLText(tableOrViewName)
    End Sub
    Public Sub AddGroupByClause() Implements ICommandBuilderBase.AddGroupByClause
        AddRawSQLText(" GROUP BY ")
    End Sub
    Public Sub AddHavingClause() Implements ICommandBuilderBase.AddHavingClause
        AddRawSQLText(" HAVING ")
    End Sub
    Public Sub AddCrossApplyClause() Implements ICommandBuilderBase.AddCrossApplyClause
        AddRawSQLText(" CROSS APPLY ")
    End Sub
    Public Sub AddOuterApplyClause() Implements ICommandBuilderBase.AddOuterApplyClause
        AddRawSQLText(" OUTER APPLY ")
    End Sub
    Public Sub AddSetClause() Implements ICommandBuilderBase.AddSetClause
        AddRawSQLText(" SET ")
    End Sub
    ''' <summary>
    ''' Defaults to 1 and produces the same text as ReturnSqlTopStatement.
    ''' </summary>
    Public Sub AddTopClause(Optional count As Integer = 1) Implements ICommandBuilderBase.AddTopClause
        AddRawSQLText(" TOP (")
        AddRawSQLText(count.ToString)
        AddRawSQLText(") ")
    End Sub
    Public Sub AddUpdateClause() Implements ICommandBuilderBase.AddUpdateClause
        AddRawSQLText("UPDATE ")
    End Sub
    Public Sub AddPivotClause() Implements ICommandBuilderBase.AddPivotClause
        AddRawSQLText(" PIVOT ")
    End Sub
    ''' <summary>
    ''' Unlike the WHERE version, this writes HAVING even when the group is empty.
    ''' </summary>
    Public Sub AddHavingClauseFromSearchGroup(ByVal searchGroup As Group, Optional ByVal p_addHavingClause As Boolean = True) Implements ICommandBuilderBase.AddHavingClauseFromSearchGroup
        If p_addHavingClause Then
            AddHavingClause()
        End If
        AddSearchGroup(searchGroup)
    End Sub
    ''' <summary>
    ''' Writes a search group recursively. Parentheses, with a NOT prefix for a NotSearchGroup, are
    ''' added only when HasItems is true.
    ''' </summary>
    Private Sub AddSearchGroup(searchGroup As Group) Implements ICommandBuilderBase.AddSearchGroup
        Dim hasParentheses As Boolean = searchGroup.HasItems
        If hasParentheses Then
            If TypeOf searchGroup Is NotSearchGroup Then
                AddRawSQLText(" NOT ")
            End If
            AddRawSQLText("(")
        End If

        ' startPosition marks the builder length after the last separator. A separator is written
        ' only if text has grown since then, so child groups that write nothing never leave a
        ' dangling AND or OR.
        Dim startPosition = m_sqlBuilder.Length
        For Each child As Group In searchGroup.Groups
            If child Is Nothing Then
                Continue For
            End If
            If child.HasItems = False Then
                Continue For
            End If

            ' Example: an AND group with children (a=1) and (b=2) and item c=3 gives "((a = @a)
            ' AND (b = @b) AND c = @c)". The first child gets no separator, and each later piece
            ' gets one.
            If m_sqlBuilder.Length > startPosition Then
                AddRawSQLText(searchGroup.SearchOperator(True))
                startPosition = m_sqlBuilder.Length
            End If

            AddSearchGroup(child)
        Next


        If searchGroup.Items.Count > 0 Then
            If m_sqlBuilder.Length > startPosition Then
                AddRawSQLText(searchGroup.SearchOperator(True))
            End If
            ' The mark is reset here so that the first item gets no extra separator. Each item
            ' after it gets the group's operator in front.
            startPosition = m_sqlBuilder.Length

            For Each searchItem In searchGroup.Items
                If m_sqlBuilder.Length > startPosition Then
                    AddRawSQLText(searchGroup.SearchOperator(True))
                End If

                AddSQLExpression(searchItem)
            Next
        End If

        If hasParentheses Then
            AddRawSQLText(")")
        End If
    End Sub

    ''' <summary>
    ''' Calls DAOSettings.TestPreventDBConnection before building. The command is linked to the
    ''' connection when there is one. By default the builder is reset afterwards, so pass False to
    ''' keep the query and parameters for another build.
    ''' </summary>
    Public Function BuildDbCommand(Optional ByVal resetAfterBuild As Boolean = True) As System.Data.Common.DbCommand Implements ICommandBuilder.BuildDbCommand
        DAOSettings.TestPreventDBConnection()
        Return BuildDbCommandInternal(resetAfterBuild, True)
    End Function
    Private Function BuildDbCommandInternal(ByVal resetAfterBuild As Boolean, ByVal linkCommand As Boolean) As System.Data.Common.DbCommand
        Dim dbCommand As System.Data.Common.DbCommand

        ' The command text is the builder's current text, and the timeout comes from DAOSettings.
        dbCommand = m_dbProvider.DB.GetSqlStringCommand(m_sqlBuilder.ToString)
        dbCommand.CommandTimeout = DAOSettings.CommandTimeout
        If m_cnx IsNot Nothing AndAlso linkCommand = True Then
            m_cnx.LinkToCommand(dbCommand)
        End If

        ' Parameters are added in list order. With "?" markers, binding is by position, so this
        ' order must match the order of the markers in the text.
        For Each parameter As Unique.Utilities.Search.Item In m_clnParameters
            m_dbProvider.DB.AddInParameter(dbCommand, parameter.ParameterName, parameter.ParameterDataType, parameter.ParameterValue)
        Next
        ' Reset runs only after every parameter has been added, because it replaces the list being
        ' iterated.
        If resetAfterBuild Then Reset()
        Return dbCommand
    End Function
    Public Overrides Function ToString() As String
        Return m_sqlBuilder.ToString
    End Function
    Private Function SQLExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterName As String) As String
        Return String.Format("{0} {1} {2}", fieldName, operator_, SQLParameterName(parameterName))
    End Function
    Private Function SQLExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterName As String, ByVal sqlSimpleFunction As SimpleSqlFunctionType) As String
        Return sqlSimpleFunction.ToString & "(" & fieldName & ")" & operator_ & SQLParameterName(parameterName)
    End Function
    ''' <summary>
    ''' Turns spaces and periods into underscores, so "Order Total" becomes "Order_Total". Only
    ''' parameter select fields use it.
    ''' </summary>
    Private Function FixParameterName(ByVal originalName As String) As String
        'remove spaces and periods
        Dim newName As String
        newName = originalName
        newName = Replace(newName, " ", "_")
        newName = Replace(newName, ".", "_")
        Return newName
    End Function
    Private Function SQLParameterName(ByVal parameterName As String) As String
        Dim dbtype As EnumDBType
        Dim s As String
        s = ""

        dbtype = m_daoManager.GetDBType

        Select Case dbtype
            Case EnumDBType.MSAccess
                s = "?"
            Case EnumDBType.ODBC
                s = "?"
            Case EnumDBType.SQLServer
                s = "@" & parameterName
            Case EnumDBType.dbSQLite
                s = "@" & parameterName
            Case Else
                Throw New Utilities.UniqueException("The following database type is not supported:  " & dbtype.ToString)
        End Select

        Return s
    End Function
    Private Function SQLExpression(ByVal fieldName As String, ByVal operator_ As String) As String
        Return SQLExpression(fieldName, operator_, fieldName)
    End Function
    Public Function AddSQLSetExpression(ByVal fieldName As String, ByVal operator_ As String, ByVal parameterValue As Object, _
            ByVal parameterDataType As System.Data.DbType) As Integer? Implements ICommandBuilderBase.AddSQLSetExpression
        ' Produces, for example, " SET Status  =  @Status", with the parameter named after the
        ' field.
        AddRawSQLText(" SET ")
        Return AddSQLExpression(fieldName, operator_, parameterValue, parameterDataType)
    End Function
    ''' <summary>
    ''' Writes " ORDER BY" and the fields with commas between them. A Nothing or empty list writes
    ''' nothing, not even the keyword. For example, [Name, Date desc, Name desc] gives " ORDER BY
    ''' Name,Date DESC", because the repeated Name is skipped and its first direction wins.
    ''' </summary>
    Public Sub AddOrderByFromSortList(ByVal lstOrderBy As List(Of DAODataCommand.SortItem)) Implements ICommandBuilderBase.AddOrderByFromSortList
        Dim doComma As Boolean
        Dim fieldsAlreadyAdded As New Dictionary(Of String, DAODataCommand.SortItem)

        If lstOrderBy Is Nothing = True OrElse lstOrderBy.Count = 0 Then Return

        AddOrderByClause()

        For Each field In lstOrderBy
            'Intentionally don't worry about CASE SENSITIVITY
            If fieldsAlreadyAdded.ContainsKey(field.FieldName) Then
                'avoid adding duplicate order-by
            Else
                fieldsAlreadyAdded.Add(field.FieldName, field)

                If doComma Then
                    AddCommaToSQLText()
                End If
                AddRawSQLText(field.FieldName)
                If field.Direction = DAODataCommand.SortItem.SortDirection.Descending Then
                    AddRawSQLText(" DESC")
                End If
                doComma = True
            End If
        Next
    End Sub
    ''' <summary>
    ''' When alreadyAddedItems is true, no SELECT keyword is written, the empty-list check is
    ''' skipped, and a comma is put before the first new field to continue an existing list.
    ''' </summary>
    Public Sub AddSelectClauseWithFieldList(ByVal lstSelect As List(Of DAODataCommand.ISelectField), Optional ByVal alreadyAddedItems As Boolean = False) Implements ICommandBuilderBase.AddSelectClauseWithFieldList
        If alreadyAddedItems = False Then
            If lstSelect.Count = 0 Then
                'need at least one field
                Throw New ArgumentException("Failed to add select clause.  No fields specified.")
            End If
            AddSelectClause()
        End If
        AddFieldsForSelectClause(lstSelect, alreadyAddedItems)
    End Sub
    Public Sub AddSelectFromTableWithFieldList(ByVal lstSelect As List(Of DAODataCommand.ISelectField), ByVal tableName As String, Optional ByVal alreadyAddedItems As Boolean = False) Implements ICommandBuilderBase.AddSelectFromTableWithFieldList
        AddSelectClauseWithFieldList(lstSelect, alreadyAddedItems)
        AddFromClause()
        ' The table name is appended verbatim after " FROM ".
        AddRawSQLText(tableName)
    End Sub
    Public Sub AddFieldsForSelectClause(ByVal lstSelect As List(Of DAODataCommand.ISelectField)) Implements ICommandBuilderBase.AddFieldsForSelectClause
        AddFieldsForSelectClause(lstSelect, False)
    End Sub
    ''' <summary>
    ''' addedAnItem says whether fields were already written. It starts the comma logic, so the
    ''' first field is prefixed with a comma when continuing a list.
    ''' </summary>
    Private Sub AddFieldsForSelectClause(ByVal lstSelect As List(Of DAODataCommand.ISelectField), ByVal addedAnItem As Boolean)
        For Each item In lstSelect
            If addedAnItem = True Then
                AddCommaToSQLText()
            End If
            AddSelectField(item)
            addedAnItem = True
        Next
    End Sub
    ''' <summary>
    ''' Writes one select field in one of three ways. A parameter field is cleaned and renamed, and
    ''' its final name and list position are written back onto the item so the caller can find the
    ''' parameter later. Plain, Distinct and GROUPBY fields write their expression, optionally
    ''' ROUND(...,2), with an alias only when it differs from the expression. Every other aggregate
    ''' goes to AddAggregateField.
    ''' </summary>
    Public Sub AddSelectField(ByVal item As DAODataCommand.ISelectField) Implements ICommandBuilderBase.AddSelectField
        If item.IsParameter Then
            item.ParameterName = FixParameterName(item.ParameterName)
            item.ParameterName = GetUnusedParameterName(item.ParameterName)
            item.ParameterPosition = AddSQLParameter(item.ParameterName, item.ParameterDefaultValue, item.ParameterDataType)
        ElseIf item.AggregateType = SQLAggregateFunction.None OrElse item.AggregateType = SQLAggregateFunction.Distinct OrElse item.AggregateType = SQLAggregateFunction.GROUPBY Then
            If item.Round Then
                AddRawSQLText(" ROUND(" & item.FieldExpression & ",2) ")
            Else
                AddRawSQLText(item.FieldExpression)
            End If
            If item.NameAs <> String.Empty AndAlso item.NameAs <> item.FieldExpression Then
                AddRawSQLText(" AS ")
                AddRawSQLText(item.NameAs)
            End If
        Else
            AddAggregateField(item.FieldExpression, item.AggregateType, item.NameAs, item.Round, item.SkipNameAs)
        End If
    End Sub
    Public Function AddGroupByClauseWithFieldList(ByVal lstSelect As List(Of DAODataCommand.ISelectField)) As Boolean Implements ICommandBuilderBase.AddGroupByClauseWithFieldList
        Dim doComma As Boolean
        Dim lstParams As New List(Of DAODataCommand.ISelectField)

        For Each item In lstSelect
            ' Only fields with no aggregate or GROUPBY are grouped; Distinct fields are left out.
            If item.AggregateType = SQLAggregateFunction.None OrElse item.AggregateType = SQLAggregateFunction.GROUPBY Then
                lstParams.Add(item)
            End If
        Next

        ' Nothing to group returns False and writes no GROUP BY.
        If lstParams.Count = 0 Then
            Return False
        End If
        AddGroupByClause()
        doComma = False
        For Each item In lstParams
            If doComma Then
                AddCommaToSQLText()
            End If
            ' Each group expression is written in parentheses, so two fields give " GROUP BY (a)
            ' ,(b) ".
            AddAggregateFieldWithoutRename(item.GroupByExpression, SQLAggregateFunction.None)
            doComma = True
        Next
    End Function
    ''' <summary>
    ''' CountBig writes COUNT_BIG. None and Distinct write no function name, only parentheses. Any
    ''' other value writes the enum member's name, so a member named SUM gives "SUM(x) " with a
    ''' trailing space.
    ''' </summary>
    Public Sub AddAggregateFieldWithoutRename(ByVal fieldName As String, ByVal sqlFunction As SQLAggregateFunction) Implements ICommandBuilderBase.AddAggregateFieldWithoutRename
        If sqlFunction = SQLAggregateFunction.CountBig Then
            AddRawSQLText("COUNT_BIG")
        ElseIf sqlFunction <> SQLAggregateFunction.None AndAlso sqlFunction <> SQLAggregateFunction.Distinct Then
            AddRawSQLText(sqlFunction.ToString)
        End If
        AddRawSQLText("(")
        AddRawSQLText(fieldName)
        AddRawSQLText(") ")
    End Sub
    ''' <summary>
    ''' Example: ("Amount", SUM, "Total", round) gives " ROUND(SUM(Amount) ,2) AS Total". "AS " has
    ''' no leading space because the trailing space from the aggregate text separates them. An empty
    ''' alias falls back to the field name, and skipNameAs leaves the alias off entirely.
    ''' </summary>
    Public Sub AddAggregateField(ByVal fieldName As String, ByVal sqlFunction As SQLAggregateFunction, ByVal asNewName As String, Optional ByVal round As Boolean = False, Optional ByVal skipNameAs As Boolean = False) Implements ICommandBuilderBase.AddAggregateField
        If round Then
            AddRawSQLText(" ROUND(")
            AddAggregateFieldWithoutRename(fieldName, sqlFunction)
            AddRawSQLText(",2) ")
        Else
            AddAggregateFieldWithoutRename(fieldName, sqlFunction)
        End If
        If skipNameAs Then Exit Sub
        AddRawSQLText("AS ")
        If asNewName = String.Empty Then
            asNewName = fieldName
        End If
        AddRawSQLText(asNewName)
    End Sub
    Public Sub AddAggregateField(ByVal fieldName As String, ByVal sqlFunction As SQLAggregateFunction) Implements ICommandBuilderBase.AddAggregateField
        ' The alias is the field name itself, so the column keeps its name, as in
        ' "<function>(Price) AS Price".
        AddAggregateField(fieldName, sqlFunction, fieldName, False, False)
    End Sub
    Public Sub AddFieldAsNewName(ByVal fieldName As String, ByVal newName As String) Implements ICommandBuilderBase.AddFieldAsNewName
        AddRawSQLText(fieldName)
        AddRawSQLText(" AS ")
        AddRawSQLText(newName)
    End Sub
    ''' <summary>
    ''' No spaces are added, so the operator must carry its own, for example " = ".
    ''' </summary>
    Public Sub AddCompareFieldExpression(ByVal firstFieldName As String, ByVal compareOperator As String, ByVal secondFieldName As String) Implements ICommandBuilderBase.AddCompareFieldExpression
        AddRawSQLText(firstFieldName)
        AddRawSQLText(compareOperator)
        AddRawSQLText(secondFieldName)
    End Sub
    ''' <summary>
    ''' Produces "(f  IS  NULL OR f = g)" when " = " is given.
    ''' </summary>
    Public Sub AddCompareFieldOrNullExpression(ByVal firstFieldName As String, ByVal compareOperator As String, ByVal secondFieldName As String) Implements ICommandBuilderBase.AddCompareFieldOrNullExpression
        AddRawSQLText("(")
        AddSQLNullExpression(firstFieldName, " IS ")
        AddOrClause()
        AddCompareFieldExpression(firstFieldName, compareOperator, secondFieldName)
        AddRawSQLText(")")
    End Sub
    Public Sub AddCompareDifferentTableSameFieldExpression(ByVal firstTableName As String, ByVal secondTableName As String, ByVal fieldName As String, ByVal compareOperator As String) Implements ICommandBuilderBase.AddCompareDifferentTableSameFieldExpression
        AddTableAndFieldName(firstTableName, fieldName)
        AddRawSQLText(compareOperator)
        AddTableAndFieldName(secondTableName, fieldName)
    End Sub
    ''' <summary>
    ''' Writes "table.field" with no bracketing, unlike ResolveTableAndFieldName.
    ''' </summary>
    Private Sub AddTableAndFieldName(ByVal tableName As String, ByVal fieldName As String)
        AddRawSQLText(tableName)
        AddRawSQLText(".")
        AddRawSQLText(fieldName)
    End Sub
    ''' <summary>
    ''' Parses a clause into sort items and returns an empty list when there is no "ORDER BY". Each
    ''' comma piece is trimmed. A trailing " DESC" (any case) sets Descending. A trailing " ASC" is
    ''' only removed, leaving SortItem's default direction. For example, "... ORDER BY Name ASC,
    ''' Date desc" gives Name and Date, with Date descending.
    ''' </summary>
    Public Function ParseOrderByClause(ByVal orderByClause As String) As List(Of DAODataCommand.SortItem) Implements ICommandBuilderBase.ParseOrderByClause
        Dim lstSort As New List(Of DAODataCommand.SortItem)
        Dim i As Integer

        i = InStr(orderByClause, "ORDER BY", CompareMethod.Text)
        If i = 0 Then Return lstSort
        orderByClause = Mid(orderByClause, i + "ORDER BY".Length)

        Dim fieldArray() As String
        fieldArray = Split(orderByClause, ",")

        For Each field In fieldArray
            field = Trim(field)

            Dim sortItem As New DAODataCommand.SortItem
            If field.EndsWith(" DESC", StringComparison.OrdinalIgnoreCase) Then
                sortItem.Direction = DAODataCommand.SortItem.SortDirection.Descending
                field = RTrim(Left(field, field.Length - " DESC".Length))
            ElseIf field.EndsWith(" ASC", StringComparison.OrdinalIgnoreCase) Then
                field = RTrim(Left(field, field.Length - " ASC".Length))
            End If
            sortItem.FieldName = field
            lstSort.Add(sortItem)
        Next

        Return lstSort
    End Function
    Public Sub AddRowNumber(ByVal lstOrderBy As List(Of DAODataCommand.SortItem), ByVal nameAs As String) Implements ICommandBuilderBase.AddRowNumber
        AddRowNumber(Nothing, lstOrderBy, nameAs)
    End Sub
    ''' <summary>
    ''' Example: partition [a, b] with Date descending and name rn gives " ROW_NUMBER() OVER
    ''' (PARTITION BY a,b ORDER BY Date DESC) AS rn". An empty sort list leaves the ORDER BY part
    ''' out.
    ''' </summary>
    Public Sub AddRowNumber(ByVal lstPartitionBy As List(Of String), ByVal lstOrderBy As List(Of DAODataCommand.SortItem), ByVal nameAs As String) Implements ICommandBuilderBase.AddRowNumber
        Dim doComma As Boolean

        AddRawSQLText(" ROW_NUMBER() OVER (")

        If lstPartitionBy Is Nothing = False AndAlso lstPartitionBy.Count > 0 Then
            AddRawSQLText("PARTITION BY ")
            doComma = False
            For Each s As String In lstPartitionBy
                If doComma Then
                    AddCommaToSQLText()
                End If
                AddRawSQLText(s)
                doComma = True
            Next
        End If

        AddOrderByFromSortList(lstOrderBy)

        AddRawSQLText(") AS ")
        AddRawSQLText(nameAs)
    End Sub
    Public Sub AddFullOuterJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, ByVal includeFirstTable As Boolean, Optional ByVal secondTableNewName As String = Nothing) Implements ICommandBuilderBase.AddFullOuterJoin
        ' Join text is written by the helper into the same builder, at its current end.
        m_sqlHelper.Join.AddFullOuterJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName)
    End Sub
    Public Sub AddInnerJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional ByVal useNoLock As Boolean = False) Implements ICommandBuilderBase.AddInnerJoin
        m_sqlHelper.Join.AddInnerJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, useNoLock)
    End Sub
    Public Sub AddLeftOuterJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, Optional ByVal includeFirstTable As Boolean? = Nothing, Optional ByVal secondTableNewName As String = Nothing, Optional ByVal useNoLock As Boolean = False) Implements ICommandBuilderBase.AddLeftOuterJoin
        m_sqlHelper.Join.AddLeftOuterJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName, useNoLock)
    End Sub
    Public Sub AddRightOuterJoin(ByVal firstTable As String, ByVal firstField As String, ByVal secondTable As String, ByVal secondField As String, ByVal includeFirstTable As Boolean, Optional ByVal secondTableNewName As String = Nothing) Implements ICommandBuilderBase.AddRightOuterJoin
        m_sqlHelper.Join.AddRightOuterJoin(firstTable, firstField, secondTable, secondField, includeFirstTable, secondTableNewName)
    End Sub
    Public ReadOnly Property ExecutionManager As IExecutionManager
        Get
            ' The connection's execution manager is used when there is a connection, and the DAO
            ' manager's otherwise.
            If m_cnx IsNot Nothing Then
                Return m_cnx.ExecutionManager
            Else
                Return m_daoManager.ExecutionManager
            End If
        End Get
    End Property
    Public Function Execute() As Integer Implements ICommandBuilder.Execute
        ' Passes this builder to the execution manager.
        Return Execute(Me)
    End Function
    Public Function ExecuteScalar() As Object Implements ICommandBuilder.ExecuteScalar
        Return ExecutionManager.ExecuteScalar(Me)
    End Function
    Public Function ExecuteScalar(Of T)() As T Implements ICommandBuilder.ExecuteScalar
        Return ExecuteScalar(Of T)(Me)
    End Function
    Public Function Execute(sqlBuilder As ICommandBuilder) As Integer
        Return ExecutionManager.Execute(sqlBuilder)
    End Function
    Public Function ExecuteScalar(Of T)(sqlBuilder As ICommandBuilder) As T
        Return ExecutionManager.ExecuteScalar(Of T)(sqlBuilder)
    End Function
    Public ReadOnly Property DAOManager As IDAOManager Implements IDAOProvider.DAOManager
        Get
            Return m_daoManager
        End Get
    End Property
    Public ReadOnly Property ParameterCount As Integer Implements ICommandBuilderBase.ParameterCount
        Get
            Return m_clnParameters.Count
        End Get
    End Property
    Private _paramNumber As Integer = 0
    Public Function Append(sqlTextWithParameters As String, ParamArray paramValues() As Object) As ICommandBuilderBase Implements ICommandBuilder.Append
        'iterate backwards to avoid 2 overlapping but not equal parameters (example:   @1000 and @100)
        For i = UBound(paramValues) To LBound(paramValues) Step -1
            Dim origParamName = i.ToString
            Dim paramNamePlaceholder = "@" & origParamName
            Dim value = paramValues(i)
            If value Is Nothing OrElse value Is DBNull.Value Then
                sqlTextWithParameters = Replace(sqlTextWithParameters, paramNamePlaceholder, " NULL ")
            Else
                Dim newParamName = GetUnusedParameterName(origParamName)
                Dim paramName = SQLParameterName(newParamName) 'gets "@newParamName" or "?" depending on dbType
                If paramName <> paramNamePlaceholder Then
                    sqlTextWithParameters = Replace(sqlTextWithParameters, paramNamePlaceholder, paramName)
                End If
                Dim dataType As DbType = Search.Item.GetDbTypeFromSystemType(value.GetType)
                Dim item As New Unique.Utilities.Search.Item(newParamName, String.Empty, value, dataType, "", SimpleSqlFunctionType.None)
                AddParameterToCollection(newParamName, item)
            End If
        Next

        m_sqlBuilder.Append(sqlTextWithParameters)
        Return Me
    End Function
    ''' <summary>
    ''' Appends each string verbatim, with no placeholder handling and no parameters.
    ''' </summary>
    Public Function AppendRaw(ParamArray sqlText() As String) As ICommandBuilderBase Implements ICommandBuilder.AppendRaw
        For Each s In sqlText
            m_sqlBuilder.Append(s)
        Next
        Return Me
    End Function
    ''' <summary>
    ''' Adds _1, _2 and so on until the name is free. For example, if "Id" and "Id_1" are taken,
    ''' "Id_2" is returned. The name is checked only against the Hashtable and is not reserved, so
    ''' the caller must register it before asking for another.
    ''' </summary>
    Public Function GetUnusedParameterName(baseParameterName As String) As String Implements ICommandBuilder.GetUnusedParameterName
        Dim newParameterName = baseParameterName
        Dim idx As Integer = 0
        While m_hstParameters.Contains(newParameterName)
            idx += 1
            newParameterName = baseParameterName & "_" & idx.ToString
        End While
        Return newParameterName
    End Function
#End Region

End Class
End Namespace
