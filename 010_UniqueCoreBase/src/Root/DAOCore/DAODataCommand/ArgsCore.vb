' Holds the argument objects handed to data commands. ArgsBaseDataCommand carries the DAO manager
' and connection to use, and ArgsBaseQueryInfo bundles the search group, sort list and
' select-field list that a command builder turns into SQL. SortItem and the select-field classes
' are the entries of those lists. SelectField's constructors are protected, so its shared
' factories are the way to build fields. Setting Connection also replaces DAOManager, so a
' DAOManager assigned afterwards wins over the connection's DAO.
Imports Unique.Utilities

Namespace Root.DAOCore.DAODataCommand

  Public Class ArgsBaseDataCommand

#Region "Constructor"
#End Region

#Region "Properties"

    Private m_daoManager As IDAOManager
    Public Property DAOManager() As IDAOManager
      Get
        Return m_daoManager
      End Get
      Set(value As IDAOManager)
        m_daoManager = value
      End Set
    End Property

    Private m_connection As IConnectionManager
    Public Property Connection() As IConnectionManager
      Get
        Return m_connection
      End Get
      Set(value As IConnectionManager)
        ' A non-null connection overwrites DAOManager with that connection's DAO. Assigning
        ' Nothing clears the connection but keeps whatever manager was already set.
        m_connection = value
        If m_connection IsNot Nothing Then
          DAOManager = Connection.DAO
        End If
      End Set
    End Property

    ''' <summary>
    ''' No connection is set here; the manager comes from the general factory, which is called with
    ''' Nothing.
    ''' </summary>
    Public Shared Function NewWithDefaultManager() As ArgsBaseDataCommand
      Dim baseArgs As New ArgsBaseDataCommand
      baseArgs.DAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
      Return baseArgs
    End Function

#End Region 'Properties


  End Class

  ''' <summary>Used to contain query information, typically defined using QueryInfo.</summary>
  <Serializable()> _
  Public Class ArgsBaseQueryInfo
    Implements IQueryInfo

#Region "Constructor"
#End Region

    '''<summary>Creates a new instance of QueryInfo with empty order and select list</summary>
    Public Shared Function NewWithLists() As ArgsBaseQueryInfo
      ' All three members are created non-null, so callers such as the Count helpers can add items
      ' or sort entries without null checks.
      Dim queryInfo As New ArgsBaseQueryInfo
      queryInfo.OrderByDefaultList = New List(Of SortItem)
      queryInfo.SelectClauseDefaultList = New List(Of ISelectField)
      ' The root group uses AND, so every item added directly to it must match.
      queryInfo.SearchGroup = New Utilities.Search.Group(Utilities.Search.SearchOperator.AND)
      Return queryInfo
    End Function

    '''<summary>Creates a new instance of QueryInfo with empty order and select list</summary>
    Public Shared Function NewWithListsDirect() As ArgsBaseQueryInfo
      ' Identical to NewWithLists except for the IsDirectQuery flag.
      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      queryInfo.IsDirectQuery = True
      Return queryInfo
    End Function

    '''<summary>
    '''Get the search object from an IsearchCriteria.
    '''IF The passed value is from SearchCriteria.Search.ISearchCriteria then convert it to QueryInfo.  
    '''Always return a query info so there is not IsNot Nothing calls
    '''</summary>
    Public Shared Function ResolveFromISearchCriteria(searchCriteria As Utilities.Search.ISearchCriteria) As ArgsBaseQueryInfo
      ' There are three paths. An ArgsBaseQueryInfo is returned as the same instance. Any other
      ' IQueryInfo is copied into a new object that carries only its SearchGroup and
      ' OrderByDefaultList. Anything else is cast to SearchGroup, which throws
      ' InvalidCastException for other types; a Nothing argument ends with a query info whose
      ' SearchGroup is Nothing.
      Dim queryInfo As IQueryInfo = TryCast(searchCriteria, IQueryInfo)
      If queryInfo IsNot Nothing Then
        Dim qi As ArgsBaseQueryInfo = TryCast(queryInfo, ArgsBaseQueryInfo)
        If qi IsNot Nothing Then
          Return qi
        Else
          'CONVERT OTHER QueryInfo OBJECTS
          qi = New ArgsBaseQueryInfo
          ' The group and sort list are shared by reference with the source object, not copied.
          ' SelectClauseDefaultList, UseNoLock and IsDirectQuery keep their defaults.
          qi.SearchGroup = queryInfo.SearchGroup
          qi.OrderByDefaultList = queryInfo.OrderByDefaultList
          Return qi
        End If
      Else
        'CONVERT ISEARCHCRITERIA 
        Dim grpSearch As Utilities.Search.SearchGroup = DirectCast(searchCriteria, Utilities.Search.SearchGroup)
        ' Built with New rather than NewWithLists, so both lists stay Nothing here.
        Dim qi As New ArgsBaseQueryInfo
        qi.SearchGroup = grpSearch
        Return qi
      End If
    End Function

#Region "Order and Sort"

    Public Property OrderByDefaultList() As List(Of SortItem) Implements IQueryInfo.OrderByDefaultList
    Public Property SelectClauseDefaultList As List(Of ISelectField) Implements IQueryInfo.SelectClauseDefaultList

#End Region

#Region " Search Criteria "

    Public Property SearchGroup() As Utilities.Search.Group Implements IQueryInfo.SearchGroup
    Public Property IsDirectQuery() As Boolean Implements IQueryInfo.IsDirectQuery

    ''' <summary>
    ''' Pushes the current criteria one level down. If the group is A and the argument is R, the
    ''' result is R containing A as a child group. A Nothing argument fails with
    ''' NullReferenceException at the AddGroupToSearch call. Returns this same instance.
    ''' </summary>
    Public Function NewRootSearch(newRootGroup As Utilities.Search.SearchGroup) As Utilities.Search.ISearchCriteria Implements IQueryInfo.NewRootSearch
      Dim itemGroup As Utilities.Search.Group = Me.SearchGroup
      Me.SearchGroup = newRootGroup
      Me.SearchGroup.AddGroupToSearch(itemGroup)
      Return Me
    End Function

    ''' <summary>
    ''' Adds the Search Where Clauses to the builder. This contains all of the search and filter items in the group object
    ''' </summary>
    Public Function AddSearchGroupIfNotEmpty(sqlBuilder As ICommandBuilder, logicalOperator As Utilities.Search.Keyword) As Boolean Implements IQueryInfo.AddSearchGroupIfNotEmpty
      ' When there is no group, or an empty one, nothing is written to the builder and False tells
      ' the caller no clause was added.
      If Me.SearchGroup Is Nothing Then
        Return False
      End If

      If Not Me.SearchGroup.HasItems() Then
        Return False
      End If

      ' The logical keyword must be written before the clause text, which is why these two calls
      ' stay in this order.
      sqlBuilder.AddSearchClauseKeyword(logicalOperator)
      sqlBuilder.AddWhereClauseFromSearchGroup(Me.SearchGroup, False)
      Return True

    End Function

    '''<summary>Sets to use No Lock SqlDataReader when reading the results from the DB.
    '''SqlServer will not lock the table while when reading the results but allow it be updated at the same time.</summary>
    Public Property UseNoLock As Boolean Implements IQueryInfo.UseNoLock

#End Region

  End Class

  <Serializable()> _
    Public Class SortItem

    Public Enum SortDirection
      Ascending
      Descending
    End Enum

    Public Sub New(p_fieldName As String)
      Me.New(p_fieldName, SortDirection.Ascending)
    End Sub

    Public Sub New(p_fieldName As String, p_direction As SortDirection)
      FieldName = p_fieldName
      Direction = p_direction
    End Sub

    ''' <summary>
    ''' FieldName stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
      Direction = SortDirection.Ascending
    End Sub

#Region "OperatorProperties"

    Public Property FieldName As String

    Public Property Direction As SortDirection

#End Region

  End Class

  <Serializable()> _
    Public MustInherit Class BaseSelectField
    Implements ISelectField

    Protected Sub New()
    End Sub

    Protected Sub New(p_fieldExpression As String, p_nameAs As String, p_aggregateType As SQLAggregateFunction)
      Me.FieldExpression = p_fieldExpression
      Me.NameAs = p_nameAs
      Me.AggregateType = p_aggregateType
    End Sub

#Region " Field Definition "

    Public Property FieldExpression As String Implements ISelectField.FieldExpression

    Private m_groupByExpression As String
    Public Property GroupByExpression As String Implements ISelectField.GroupByExpression
      Get
        ' VB string equality treats Nothing as equal to String.Empty, so an unset value also falls
        ' back. With FieldExpression "t.Amount" and no group-by set, "t.Amount" is returned.
        If m_groupByExpression = String.Empty Then
          Return FieldExpression
        End If
        Return m_groupByExpression
      End Get
      Set(value As String)
        m_groupByExpression = value
      End Set
    End Property

    Private m_nameAs As String
    Public Property NameAs As String Implements ISelectField.NameAs
      Get
        Return m_nameAs
      End Get
      Set(value As String)
        ' Each alias passes through StripTableNameFromFieldName, so assigning "Cust.Name" stores
        ' "Name".
        m_nameAs = StripTableNameFromFieldName(value)
      End Set
    End Property

    Public Property Round As Boolean Implements ISelectField.Round

    Public Shared Function StripTableNameFromFieldName(fieldName As String) As String
      ' InStr is 1-based and finds only the first dot. For "a.b.c", tag is 2 and "b.c" is
      ' returned. A string with no dot, or Nothing, gives 0 and is returned unchanged.
      Dim tag As Integer = InStr(fieldName, ".")
      If tag > 0 Then
        fieldName = Mid(fieldName, tag + 1)
      End If
      Return fieldName
    End Function

    Private Function CloneObject() As Object Implements System.ICloneable.Clone
      ' MemberwiseClone is shallow, so reference members such as ParameterDefaultValue are shared
      ' with the copy.
      Return MemberwiseClone()
    End Function

    ''' <summary>
    ''' Implements a field copy for further inter-processing and logic
    ''' </summary>
    Public Function Clone() As ISelectField Implements ISelectField.Clone
      Return DirectCast(CloneObject(), ISelectField)
    End Function

    Public Property AggregateType As SQLAggregateFunction Implements ISelectField.AggregateType

    ''' <summary>
    ''' Used when this query becomes a subquery: the alias serves as both expression and alias, and
    ''' the aggregate drops back to None because the inner query already applied it.
    ''' </summary>
    Public Function CreateFromNameAsForOuterQuery() As ISelectField Implements ISelectField.CreateFromNameAsForOuterQuery
      Return SelectField.CreateMatching(Me.NameAs)
    End Function

    Public Function CreateFromNameAsForOuterQuery(innerQueryTableName As String) As ISelectField Implements ISelectField.CreateFromNameAsForOuterQuery
      ' With innerQueryTableName "sub" and NameAs "Total", the expression is "sub.Total" and the
      ' alias is "Total". The aggregate is not carried over.
      Return SelectField.Create(innerQueryTableName + "." + NameAs, NameAs)
    End Function

    Public Shared Function BuildExpressionAndAggregate(expression As String, aggregate As SQLAggregateFunction) As String

      ' None and GROUPBY leave the expression unwrapped. Any other value writes its enum
      ' name as the SQL function, so a member X on "Amount" gives "X(Amount)".
      If aggregate = SQLAggregateFunction.NONE OrElse aggregate = SQLAggregateFunction.GROUPBY Then
        Return expression
      Else
        Return String.Format("{0}({1})", aggregate.ToString(), expression)
      End If

    End Function

    Public Function ResolveFieldAndAggregate() As String Implements ISelectField.ResolveFieldAndAggregate
      Return BuildExpressionAndAggregate(Me.FieldExpression, Me.AggregateType)
    End Function

#End Region ' Primary Field Definition

#Region " Parameters "

    Public Property IsParameter As Boolean Implements ISelectField.IsParameter
    Public Property ParameterName As String Implements ISelectField.ParameterName
    Public Property ParameterDefaultValue As Object Implements ISelectField.ParameterDefaultValue
    Public Property ParameterDataType As DbType Implements ISelectField.ParameterDataType
    Public Property ParameterPosition As Integer? Implements ISelectField.ParameterPosition

    'Examples: SKIP NAME AS
    ':CustomerGUID,
    'Unique.Party.CustomerSchema.CustomerGUID,
    'NOT SKIP NAME AS
    'Unique.Party.CustomerSchema.CustomerGUID AS CustomerGUID,
    Public Property SkipNameAs As Boolean Implements ISelectField.SkipNameAs

#End Region 'Parameters

  End Class

  <Serializable()> _
  Public Class SelectField
    Inherits BaseSelectField
#Region "Constructor"

    Protected Sub New()
    End Sub

    Protected Sub New(p_fieldExpression As String, p_nameAs As String, p_aggregateType As SQLAggregateFunction)
      MyBase.New(p_fieldExpression, p_nameAs, p_aggregateType)
    End Sub

#End Region

    Shared Function Create(p_fieldExpression As String, p_nameAs As String, Optional p_aggregateType As SQLAggregateFunction = SQLAggregateFunction.None) As ISelectField
      Return New SelectField(p_fieldExpression, p_nameAs, p_aggregateType)
    End Function

    ''' <summary>
    ''' The same text goes to the expression and the alias, but the alias setter strips the table
    ''' part. "t.Col" gives expression "t.Col" and alias "Col".
    ''' </summary>
    Shared Function CreateMatching(p_fieldName As String, Optional p_aggregateType As SQLAggregateFunction = SQLAggregateFunction.None) As ISelectField
      Return New SelectField(p_fieldName, p_fieldName, p_aggregateType)
    End Function

    Shared Function CreateWithTable(p_tableName As String, p_fieldName As String, Optional p_aggregateType As SQLAggregateFunction = SQLAggregateFunction.None) As ISelectField
      ' An empty or Nothing table name gives an unqualified field. "Orders" and "Total" give
      ' expression "Orders.Total" with alias "Total".
      If String.IsNullOrEmpty(p_tableName) Then
        Return New SelectField(p_fieldName, p_fieldName, p_aggregateType)
      Else
        Return New SelectField(p_tableName + "." + p_fieldName, p_fieldName, p_aggregateType)
      End If
    End Function

    Shared Function CreateAsParameter(p_parameterName As String, p_defaultValue As Object, p_dataType As DbType) As ISelectField
      ' The alias defaults to the parameter name, and any table prefix in it is stripped by the
      ' NameAs setter.
      Return CreateAsParameter(p_parameterName, p_defaultValue, p_dataType, p_parameterName)
    End Function

    Shared Function CreateAsParameter(p_parameterName As String, p_defaultValue As Object, p_dataType As DbType, p_nameAs As String) As ISelectField
      ' FieldExpression is left Nothing for parameter fields. The parameter name, default value
      ' and type describe the column instead.
      Dim selField As New SelectField
      selField.IsParameter = True
      selField.ParameterName = p_parameterName
      selField.ParameterDefaultValue = p_defaultValue
      selField.ParameterDataType = p_dataType
      selField.NameAs = p_nameAs
      selField.AggregateType = SQLAggregateFunction.NONE
      Return selField
    End Function

  End Class

End Namespace
