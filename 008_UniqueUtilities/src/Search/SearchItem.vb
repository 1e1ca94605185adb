' Defines a single search condition and its SQL rendering. Item stores a field, operator text,
' parameter name, value, DbType, and an optional table or compare-to field. It is built through
' constructors and shared factories for equality, LIKE, IS NULL, nullable and string-typed values.
' ToString produces condition text through ADOMod, choosing a field-to-field, NULL or value form.
' SearchItem and SearchItem(Of srch) translate an Operative to operator text, take the column from
' a name, ColumnInfo or DTO member expression, and pass it to the Item constructors.
Imports System.Linq.Expressions
Imports Unique.Utilities.DTO

Imports Unique.Utilities.DTO.Reflection

Namespace Search
<Serializable()>Public Class Item
  ''' <summary>
  ''' Equality on a Guid column; fnGuid serves as both field name and parameter name.
  ''' </summary>
  Public Shared Function NewSearchByGuid(ByVal recordGuid As Guid, ByVal fnGuid As String) As Item
    Return New Item(fnGuid, "=", recordGuid, DbType.Guid)
  End Function
  Public Shared Function NewSearchByGuid(ByVal recordGuid As Guid, ByVal fnGuid As String, ByVal tableName As String) As Item
    Return New Item(fnGuid, "=", recordGuid, DbType.Guid, tableName)
  End Function

  ''' <summary>
  ''' The DbType comes from value's runtime type through GetDbTypeFromSystemType. A Boolean, Decimal
  ''' or Int64 value therefore throws ArgumentException, and Nothing throws NullReferenceException.
  ''' </summary>
  Public Shared Function NewByValue(ByVal fieldName As String, ByVal searchOperator As String, value As Object) As Item
    Dim dataType As DbType = GetDbTypeFromSystemType(value.GetType())
    Return New Item(fieldName, searchOperator, value, dataType)
  End Function

  ''' <summary>
  ''' Uses the private constructor. Only the compare field's name is set, not its table, and no
  ''' value or DbType is given, so ToString takes its compare-field branch.
  ''' </summary>
  Public Shared Function NewCompareField(ByVal fieldName As String, ByVal searchOperator As String, ByVal compareField As String, Optional ByVal alsoCompareNull As Boolean = False) As Item
    Dim itm As New Item
    itm.FieldName = fieldName
    itm.SearchOperator = searchOperator
    itm.m_compareToFieldNameInView = compareField
    itm.AlsoCheckNullForCompareFieldSearch = alsoCompareNull
    Return itm
  End Function

  Private Sub New()

  End Sub

#Region "Constructors With Values"

  ''' <summary>
  ''' The field name is reused as the parameter name, which the ParameterName setter then sanitises.
  ''' </summary>
  Public Sub New( _
      ByVal p_fieldName As String, _
      ByVal searchOperator As String, _
      ByVal p_fieldValue As Object, _
      ByVal p_parameterDataType As System.Data.DbType, _
      Optional ByVal p_tableName As String = "", _
      Optional ByVal p_SimpleSqlFunction As SimpleSqlFunctionType = SimpleSqlFunctionType.None)

    Me.New(p_fieldName, searchOperator, p_fieldName, p_fieldValue, p_parameterDataType, p_tableName, p_SimpleSqlFunction)
  End Sub

  ''' <summary>
  ''' ParameterName is set through its property, so the stored parameter name is sanitised while
  ''' FieldName keeps the raw text.
  ''' </summary>
  Public Sub New( _
      ByVal p_fieldName As String, _
      ByVal searchOperator As String, _
      ByVal parameterName As String, _
      ByVal p_fieldValue As Object, _
      ByVal p_fieldDataType As System.Data.DbType, _
      Optional ByVal p_tableName As String = "", _
      Optional ByVal p_SimpleSqlFunction As SimpleSqlFunctionType = SimpleSqlFunctionType.None)

    m_fieldName = p_fieldName
    Me.ParameterName = parameterName
    m_parameterValue = p_fieldValue
    m_parameterDataType = p_fieldDataType
    m_searchOperator = searchOperator
    m_tableName = p_tableName
    m_SimpleSqlFunction = p_SimpleSqlFunction

  End Sub

#End Region

#Region "Constructors With IDbField Objects (strongly typed)"
  Public Sub New(ByVal p_Field As IDbField, ByVal searchOperator As String, ByVal p_fieldValue As Object, ByVal p_parameterDataType As System.Data.DbType)
    ' Takes NameInView as field and parameter name, and TableName as the table.
    Me.New(p_Field.NameInView, searchOperator, p_fieldValue, p_parameterDataType, p_Field.TableName)
  End Sub
  ''' <summary>
  ''' Builds a field-to-field comparison with no value. It first writes p_compareToTableName into
  ''' the passed field's TableName, which is Nothing when omitted, then reads it back, so the
  ''' caller's IDbField is changed.
  ''' </summary>
  Public Sub New(ByVal p_fieldName As String, ByVal searchOperator As String, ByVal p_compareToField As IDbField, Optional ByVal p_compareToTableName As String = Nothing)
    m_fieldName = p_fieldName
    m_searchOperator = searchOperator
    p_compareToField.TableName = p_compareToTableName
    m_compareToFieldTableName = p_compareToField.TableName
    m_compareToFieldNameInView = p_compareToField.NameInView
  End Sub
#End Region

#Region "Searchable Item Properties"

  Public ReadOnly Property CompareToFieldTableName() As String
    Get
      Return m_compareToFieldTableName
    End Get
  End Property
  Public ReadOnly Property CompareToFieldNameInView() As String
    Get
      Return m_compareToFieldNameInView
    End Get
  End Property
  Private m_compareToFieldTableName As String
  Private m_compareToFieldNameInView As String

  Property TableName() As String
    Get
      Return m_tableName
    End Get
    Set(ByVal Value As String)
      m_tableName = Value
    End Set
  End Property

  Property FieldName() As String
    Get
      Return m_fieldName
    End Get
    Set(ByVal Value As String)
      m_fieldName = Value
    End Set
  End Property

  Private m_fieldName As String
  Private m_tableName As String
  Private m_parameterName As String
  Private m_parameterValue As Object
  Private m_parameterDataType As DbType
  Private m_searchOperator As String   ' Search Operator (=, <, >, Between, In etc.)
  Private m_SimpleSqlFunction As SimpleSqlFunctionType

  Public Property ParameterName() As String
    Set(ByVal value As String)
      ' Dots, spaces and parentheses become underscores; for example "t.Name (x)" is stored as
      ' "t_Name__x_".
      m_parameterName = Replace(value, ".", "_")
      m_parameterName = Replace(m_parameterName, " ", "_")
      m_parameterName = Replace(m_parameterName, "(", "_")
      m_parameterName = Replace(m_parameterName, ")", "_")
    End Set
    Get
      Return m_parameterName
    End Get
  End Property

  Public Property ParameterValue() As Object
    Get
      Return m_parameterValue
    End Get
    Set(ByVal value As Object)
      m_parameterValue = value
    End Set
  End Property

  Public Property ParameterDataType() As DbType
    Get
      Return Me.m_parameterDataType
    End Get
    Set(ByVal value As DbType)
      Me.m_parameterDataType = value
    End Set
  End Property

  Public ReadOnly Property SimpleSqlFunction() As SimpleSqlFunctionType
    Get
      Return m_SimpleSqlFunction
    End Get
  End Property

  Public Property SearchOperator() As String
    Get
      Return m_searchOperator
    End Get
    Set(ByVal value As String)
      m_searchOperator = value
    End Set
  End Property

#End Region

  Public Property AlsoCheckNullForCompareFieldSearch As Boolean

#Region "Static - Type Conversion/Item Creation"
  ''' <summary>
  ''' Stricter than DBTypeConverter.ConvertToDbType. Only eight non-nullable types are accepted;
  ''' anything else, such as Boolean, Decimal, Int64 or any nullable type, throws instead of mapping
  ''' to Object.
  ''' </summary>
  Public Shared Function GetDbTypeFromSystemType(ByVal systemType As Type) As DbType
    If systemType Is GetType(Guid) Then
      Return DbType.Guid
    ElseIf systemType Is GetType(String) Then
      Return DbType.String
    ElseIf systemType Is GetType(Byte) Then
      Return DbType.Byte
    ElseIf systemType Is GetType(Int16) Then
      Return DbType.Int16
    ElseIf systemType Is GetType(Int32) Then
      Return DbType.Int32
    ElseIf systemType Is GetType(DateTime) Then
      Return DbType.DateTime
    ElseIf systemType Is GetType(Double) Then
      Return DbType.Double
    ElseIf systemType Is GetType(Single) Then
      Return DbType.Single
    End If
    Throw New ArgumentException("'" & systemType.ToString() & "' is not a recognized type for SQL search items.")
  End Function

  ''' <summary>
  ''' Parameter-only item: the field name is empty, the name goes through ParameterName sanitising,
  ''' and the operator defaults to an empty string.
  ''' </summary>
  Public Shared Function NewParameter(ByVal name As String, ByVal value As Object, ByVal dataType As DbType, Optional searchOperator As String = "") As Item
    Return New Item("", searchOperator, name, value, dataType)
  End Function
  ''' <summary>
  ''' searchText is not escaped, so any % or _ in it still acts as a LIKE wildcard; "Ab" becomes
  ''' "Ab%".
  ''' </summary>
  Public Shared Function NewBeginsWithSearch(ByVal fieldName As String, ByVal searchText As String) As Item

    Return New Item(fieldName, " LIKE ", searchText & "%", DbType.String)

  End Function
  ''' <summary>
  ''' "Ab" becomes "%Ab%", matching the text anywhere in the field.
  ''' </summary>
  Public Shared Function NewContainsSearch(ByVal fieldName As String, ByVal searchText As String) As Item

    Return New Item(fieldName, " LIKE ", "%" & searchText & "%", DbType.String)

  End Function

  ''' <summary>
  ''' Creates the correct type of 'is' or 'is not' search  
  ''' </summary>
  ''' <param name="fieldName"></param>
  ''' <param name="isNull">isNull =true creates an ' is null search, else 'is not null' </param>
  ''' <returns></returns>
  Public Shared Function NewIsNullSearch(ByVal fieldName As String, ByVal isNull As Boolean) As Item
    ' Both operators carry spaces on each side. The DBNull value set by the other overload sends
    ' ToString down its NULL branch.
    If isNull Then
      Return NewIsNullSearch(fieldName, " IS ")
    Else
      Return NewIsNullSearch(fieldName, " IS NOT ")
    End If
  End Function

  ''' <summary>Use the 'NewIsNullSearch(fieldName, [true||false] instead. Returns a search item for a null type (where fieldName IS NULL)</summary>
  ''' <param name="fieldName"></param>
  ''' <param name="searchOperator">' is ' or ' is not '</param>
  ''' <returns></returns>
  Public Shared Function NewIsNullSearch(ByVal fieldName As String, ByVal searchOperator As String) As Item
    'Setting the parameter type to Guid in an 'is null' search is irrelevant (might be most non-obvious without reading 'fieldName is null') 
    Return New Item(fieldName, searchOperator, DBNull.Value, DbType.Guid)
  End Function

  ''' <summary>
  ''' The DbType is taken from T before HasValue is checked, so an unsupported T such as Boolean?
  ''' throws even when value is Nothing.
  ''' </summary>
  Public Shared Function NewNullableEqualSearch(Of T As Structure)(fieldName As String, value As Nullable(Of T)) As Item
    Dim inType = GetDbTypeFromSystemType(GetType(T))
    Return NewNullableEqualSearch(fieldName, value, inType)
  End Function
  ''' <summary>
  ''' A value gives an equality on its payload. Nothing becomes an IS NULL item, because comparing
  ''' with NULL by equality matches no rows in SQL.
  ''' </summary>
  Public Shared Function NewNullableEqualSearch(Of T As Structure)(fieldName As String, value As Nullable(Of T), dataType As DbType) As Item
    If value.HasValue Then
      Return New Item(fieldName, "=", value.Value, dataType)
    Else
      Return NewIsNullSearch(fieldName, True)
    End If
  End Function

  Public Shared Function NewFromStringValue(fieldName As String, searchOperator As String, valueString As String, dataType As DbType, tableName As String) As Item
    Dim realValue = ConvertStringToType(valueString, dataType)
    Return New Item(fieldName, searchOperator, realValue, dataType, tableName)
  End Function

  ''' <summary>
  ''' CType from String follows VB conversion rules, and text that does not convert throws.
  ''' Guid.Parse throws FormatException on bad text. Only DateTime gets the Unix-millisecond
  ''' fallback; Date and Time do not. Types that are not listed, such as AnsiString, return the
  ''' original string.
  ''' </summary>
  Public Shared Function ConvertStringToType(valueString As String, dataType As DbType) As Object
    Select Case dataType
      Case DbType.Boolean
        Return CType(valueString, [Boolean])
      Case DbType.Byte
        Return CType(valueString, [Byte])
      Case DbType.Currency
        Return CType(valueString, [Decimal])
      Case DbType.Date
        Return CType(valueString, [DateTime])
      Case DbType.DateTime
        Dim result As DateTime = GetDateTimeFromString(valueString)
        Return result
      Case DbType.Decimal
        Return CType(valueString, [Decimal])
      Case DbType.Double
        Return CType(valueString, [Double])
      Case DbType.Guid
        Return Guid.Parse(valueString)
      Case DbType.Int16
        Return CType(valueString, Int16)
      Case DbType.Int32
        Return CType(valueString, Int32)
      Case DbType.Int64
        Return CType(valueString, Int64)
      Case DbType.Single
        Return CType(valueString, [Single])
      Case DbType.Time
        Return CType(valueString, [DateTime])
      Case DbType.String
        Return valueString
      Case Else
        Return valueString
    End Select
  End Function

  ''' <summary>
  ''' Tries a normal date conversion first. If that throws, the text is read as Unix milliseconds,
  ''' so "86400000" gives one day after the epoch, in local time. Text that is neither a date nor a
  ''' number throws from CLng.
  ''' </summary>
  Private Shared Function GetDateTimeFromString(value As String) As DateTime
    Dim dte As DateTime = Nothing
    Try
      dte = CType(value, DateTime)
    Catch ex As Exception
      dte = ConvertUnixToDate(CLng(value))
    End Try
    Return dte
  End Function

  ''' <summary>
  ''' <para>Given a unix time (number of milliseconds since 1/1/1970 00:00)</para>
  ''' <para>This function returns the local date time value.</para>
  ''' </summary>
  ''' <param name="unixTime"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertUnixToDate(ByVal unixTime As Long) As DateTime

    ' The epoch is built with Kind Utc, so ToLocalTime shifts by the machine's time zone. For
    ' example, 3600000 is one hour past the epoch in UTC before that conversion; negative values
    ' land before the epoch.
    Dim time As New DateTime(1970, 1, 1, 0, 0, 0, 0, DateTimeKind.Utc)
    time = time.AddMilliseconds(unixTime).ToLocalTime()
    Return time
  End Function

  ''' <summary>
  ''' Declared without As, so it returns Object and callers receive the DbType boxed.
  ''' </summary>
  Public Shared Function ConvertToDbType(type As Type)
    Return DBTypeConverter.ConvertToDbType(type)
  End Function

#End Region

#Region "ToString()"

  ''' <summary>
  ''' Branch order matters. A non-empty compare-to field wins even when a value is set, then a
  ''' DBNull value, then the value's ToString text. A value left as Nothing rather than DBNull
  ''' reaches the last branch and throws NullReferenceException.
  ''' </summary>
  Public Overrides Function ToString() As String
    ' Guid counts as string-like for this flag, while AnsiString and AnsiStringFixedLength do not.
    Dim dbFieldDataTypeIsAString As Boolean = Me.ParameterDataType = System.Data.DbType.String OrElse Me.ParameterDataType = System.Data.DbType.StringFixedLength OrElse Me.ParameterDataType = System.Data.DbType.Guid
    If Not String.IsNullOrEmpty(CompareToFieldNameInView) Then
      ' A compare-field item has no value; the field is compared with the compare-to field, and with
      ' AlsoCheckNullForCompareFieldSearch two nulls also match, as DAOCommandBuilder writes it.
      Dim compareText As String = ADOMod.SQLCompareFieldExpr(FieldName, CompareToFieldNameInView, TableName, Me.SearchOperator, CompareToFieldTableName)
      If AlsoCheckNullForCompareFieldSearch Then compareText = $"({compareText} OR ({ADOMod.SQLFn(FieldName, TableName)} IS NULL AND {ADOMod.SQLFn(CompareToFieldNameInView, CompareToFieldTableName)} IS NULL))"
      Return compareText
    ElseIf ParameterValue Is DBNull.Value Then
      ' DBNull is written as the literal text NULL with the string flag off, which pairs with the
      ' " IS " and " IS NOT " operators set by NewIsNullSearch.
      Return ADOMod.SQLExpr(FieldName, "NULL", False, Me.SearchOperator, False, "", True)
    Else
      Return ADOMod.SQLExpr(FieldName, ParameterValue.ToString(), dbFieldDataTypeIsAString, Me.SearchOperator, False, "", True)
    End If
  End Function

#End Region

End Class

<Serializable>
Public Class SearchItem : Inherits Item

  ''' <summary>
  ''' Word operators come back padded with spaces, which they need between field and value; symbol
  ''' operators are bare. Any Operative value not listed maps to "=".
  ''' </summary>
  Public Shared Function GetOperatorText(ByVal [operator] As Operative) As String
    Select Case [operator]
      Case Search.Operative.DoesNotEqual
        Return "<>"
      Case Search.Operative.[Is]
        Return " IS "
      Case Search.Operative.IsNot
        Return " IS NOT "
      Case Search.Operative.Like
        Return " LIKE "
      Case Search.Operative.NotLike
        Return " NOT LIKE "
      Case Search.Operative.GreaterThan
        Return ">"
      Case Search.Operative.GreaterThanEqual
        Return ">="
      Case Search.Operative.LessThan
        Return "<"
      Case Search.Operative.LessThanEqual
        Return "<="
      Case Search.Operative.[In]
        Return " IN "
      Case Else
        Return "="
    End Select
  End Function

  Public Sub New(ByVal colName As String, ByVal [operator] As Operative, ByVal value As Object, ByVal dbType As DbType)
    MyBase.New(colName, GetOperatorText([operator]), value, dbType)
  End Sub

  ''' <summary>
  ''' The DbType comes from DBTypeConverter, so an unknown type becomes DbType.Object instead of
  ''' throwing as Item.NewByValue does; a Nothing value throws NullReferenceException.
  ''' </summary>
  Public Sub New(ByVal colName As String, ByVal [operator] As Operative, ByVal value As Object)
    MyBase.New(colName, GetOperatorText([operator]), value, DBTypeConverter.ConvertToDbType(value.GetType()))
  End Sub

  ''' <summary>
  ''' Only colInfo.ColumnName is used.
  ''' </summary>
  Public Sub New(ByVal colInfo As ColumnInfo, ByVal [operator] As Operative, ByVal value As Object, ByVal dbType As DbType)
    Me.New(colInfo.ColumnName, [operator], value, dbType)
  End Sub

  Public Sub New(ByVal colInfo As ColumnInfo, ByVal [operator] As Operative, ByVal value As Object)
    Me.New(colInfo.ColumnName, [Operator], value, DBTypeConverter.ConvertToDbType(value.GetType()))
  End Sub
End Class

''' <summary>
''' Resolves the column through ColumnInfo(Of srch), from either a member expression over srch or a
''' name. Each public constructor infers the DbType from value's runtime type and calls the private
''' constructor.
''' </summary>
<Serializable>
Public Class SearchItem(Of srch) : Inherits SearchItem
  Private Sub New(ByVal colInfo As ColumnInfo(Of srch), ByVal [operator] As Operative, ByVal value As Object, ByVal dbType As DbType)
    MyBase.New(colInfo.ColumnName, [operator], value, dbType)
  End Sub
  ''' <summary>
  ''' The lambda selects a member of srch, such as Function(d) d.Name; the ColumnInfo(Of srch) built
  ''' from it provides ColumnName.
  ''' </summary>
  Public Sub New(ByVal dtoExpression As Expression(Of Func(Of srch, Object)), ByVal [operator] As Operative, ByVal value As Object)
    Me.New(New ColumnInfo(Of srch)(dtoExpression), [operator], value, DBTypeConverter.ConvertToDbType(value.GetType()))
  End Sub
  Public Sub New(ByVal dtoName As String, ByVal [operator] As Operative, ByVal value As Object)
    Me.New(New ColumnInfo(Of srch)(dtoName), [operator], value, DBTypeConverter.ConvertToDbType(value.GetType()))
  End Sub
End Class

End Namespace
