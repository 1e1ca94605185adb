' Builds a tree of search conditions and renders it as SQL WHERE text. A Group holds an operator,
' leaf Items and child Groups. ToString walks the tree depth-first: it writes child groups before
' the group's own items, joins siblings with the group's operator, wraps each non-empty group in
' parentheses, and adds NOT for NotSearchGroup. SearchGroup adds a client flag and a way to place
' the tree under a new root. FindGroupWithItem and GetClientSearchGroup search the same tree
' depth-first.
Namespace Search
''' <summary>
''' Differs from Group only by its type, which SearchGroupText checks to write NOT before the
''' parentheses.
''' </summary>
<Serializable()>Public Class NotSearchGroup
  Inherits Group
  Public Sub New(ByVal searchOperator As SearchOperator)
    MyBase.New(searchOperator)
  End Sub

  Public Sub New(ByVal searchOperator As SearchOperator, ByVal searchItemList As List(Of Item))
    MyBase.New(searchOperator, searchItemList)
  End Sub
End Class
<Serializable()>Public Class Group

  Private m_Operator As SearchOperator
  Private m_clnItem As List(Of Item)
  ''' <summary>
  ''' Typed as Object, but entries are cast to Group when walked, so any other type here throws
  ''' InvalidCastException.
  ''' </summary>
  Private m_clnGroup As List(Of Object)
  Private m_ambiguousParentSearchGuid As Guid

  Public Sub New(ByVal searchOperator As SearchOperator)
    Me.New(searchOperator, New List(Of Item))
  End Sub

  ''' <summary>
  ''' The given items are copied into a new list, so later changes to the caller's list do not reach
  ''' the group.
  ''' </summary>
  Public Sub New(ByVal searchOperator As SearchOperator, ByVal searchItemList As List(Of Item))
    m_Operator = searchOperator

    m_clnItem = New List(Of Item)
    Dim searchItem As Item
    For Each searchItem In searchItemList
      m_clnItem.Add(searchItem)
    Next

    m_clnGroup = New List(Of Object)
  End Sub

#Region "AddSearch"

  Public Function AddItemToSearch(ByVal searchItem As Item) As Item
    If searchItem Is Nothing Then Return Nothing
    m_clnItem.Add(searchItem)
    Return searchItem
  End Function

  ''' <summary>
  ''' Unlike AddItemToSearch, this adds Nothing as well; HasItems skips such entries.
  ''' </summary>
  Public Function AddGroupToSearch(ByVal searchGroup As Group) As Group
    m_clnGroup.Add(searchGroup)
    Return searchGroup
  End Function

  Public Function AddNewGroup(ByVal searchOperator As SearchOperator) As Group
    Return AddGroupToSearch(New Group(searchOperator))
  End Function

  ' Returns all the items added to current search group
  Public ReadOnly Property Items() As List(Of Item)
    Get
      ' The live list is returned, so adding to it bypasses AddItemToSearch's Nothing check, as
      ' NewNullOrValueEqualGroup does.
      Return m_clnItem
    End Get
  End Property

  ' Returns all the groups added to current search group
  Public ReadOnly Property Groups() As List(Of Object)
    Get
      Return m_clnGroup
    End Get
  End Property

#End Region

#Region "Search Text Properties"
  Public ReadOnly Property SearchOperator(Optional ByVal PadWithSpace As Boolean = True) As String
    Get
      If PadWithSpace Then
        ' The enum member name becomes SQL text, so an OR group joins siblings with " OR ".
        Return Space(1) & m_Operator.ToString & Space(1)
      Else
        Return m_Operator.ToString
      End If
    End Get
  End Property
  Public ReadOnly Property SearchOperatorValue() As SearchOperator
    Get
      Return m_Operator
    End Get
  End Property
#End Region

#Region "ToString()"
  Public Overrides Function ToString() As String
    Dim searchStr As New System.Text.StringBuilder(2048)
    SearchGroupText(Me, searchStr)
    Return searchStr.ToString
  End Function

  ''' <summary>
  ''' Example: an AND group with a child OR group holding x and y, plus its own items a and b. It
  ''' writes "(", then the child as "(x OR y)", then " AND " before the items, then "a AND b". The
  ''' result is "((x OR y) AND a AND b)".
  ''' </summary>
  Private Sub SearchGroupText(ByVal searchGroup As Group, ByVal sqlBuilder As System.Text.StringBuilder)
    ' Assign length of stringBuildr to searchGroupRootLength so that later
    ' while appending Or or And condition we can check current search group root.
    ' Actually we can check that by using searchGroup parameter also but the left paren
    ' and the next and Or Or NOT condition logic will be tricky. So using this technique
    ' to make code readable.
    Dim searchGroupRootLength As Integer
    Dim hasItems As Boolean

    hasItems = searchGroup.HasItems()
    If hasItems Then
      If TypeOf searchGroup Is NotSearchGroup Then
        sqlBuilder.Append(" NOT ")
      End If
      sqlBuilder.Append("(")
    End If
    searchGroupRootLength = sqlBuilder.Length

    For Each childGroup As Group In searchGroup.Groups
      ' A child without items writes nothing, so no operator is written before it; this keeps
      ' output such as "( AND a)" from appearing.
      If sqlBuilder.Length > searchGroupRootLength AndAlso childGroup.HasItems() Then
        sqlBuilder.Append(searchGroup.SearchOperator())
      End If
      ' Call this method recursively for a children group.
      SearchGroupText(childGroup, sqlBuilder)
    Next

    If searchGroup.Items.Count > 0 Then
      If sqlBuilder.Length > searchGroupRootLength Then
        sqlBuilder.Append(searchGroup.SearchOperator())
      End If
      ' Moving the mark past the joining operator lets the first item follow it with no extra
      ' operator.
      searchGroupRootLength = sqlBuilder.Length

      For Each searchItem As Item In searchGroup.Items

        If sqlBuilder.Length > searchGroupRootLength Then
          sqlBuilder.Append(searchGroup.SearchOperator)
        End If
        sqlBuilder.Append(searchItem.ToString)

      Next
    End If

    If hasItems Then
      ' Close the paren
      sqlBuilder.Append(")")
    End If

  End Sub

#End Region

#Region "HasItems"
  ''' <summary>
  ''' This is only set at runtime when a search group is built by looking at potiental groups and items
  ''' </summary>
  ''' <value></value>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Property AmbiguousParentSearchGuid As Guid
    Get
      Return m_ambiguousParentSearchGuid
    End Get
    Set(ByVal value As Guid)
      m_ambiguousParentSearchGuid = value
    End Set
  End Property

  ''' <summary>
  ''' True when this group or any descendant has an item. A group holding only empty children counts
  ''' as empty and renders as nothing.
  ''' </summary>
  Public Function HasItems() As Boolean

    If m_clnItem.Count > 0 Then
      Return True
    End If

    Dim grp As Group
    For Each searchObj As Object In m_clnGroup
      grp = CType(searchObj, Group)
      If grp Is Nothing Then
        Continue For
      End If
      If grp.HasItems Then
        Return True
      End If
    Next

    Return False
  End Function
#End Region

#Region "NewNullSearch"
  ''' <summary>
  ''' Gives an OR group that matches rows where the field is null or equal to value.
  ''' </summary>
  Public Shared Function NewNullOrValueEqualGroup(fieldName As String, value As Object, dataType As System.Data.DbType) As Group
    Dim ret As Group = New Group(Global.Unique.Utilities.Search.SearchOperator.OR)
    ret.Items.Add(Item.NewIsNullSearch(fieldName, True))
    ret.Items.Add(New Item(fieldName, "=", value, dataType))
    Return ret
  End Function
#End Region

#Region "findItemWithField"
  Public Function FindGroupWithItem(fldName As String) As Group
    Return FindGroupWithItem(fldName, Me)
  End Function

  ''' <summary>
  ''' Searches depth-first: first this group's own items, then each child in order. It returns the
  ''' first group that directly holds an item for the field, or Nothing. Names are compared after
  ''' ToLower, so case is ignored.
  ''' </summary>
  Private Function FindGroupWithItem(fldName As String, srchGrp As Group) As Group

    Dim searchItem As Item
    For Each searchItem In srchGrp.Items
      If searchItem.FieldName.ToLower() = fldName.ToLower() Then Return srchGrp
    Next

    For Each child As Group In srchGrp.Groups
      Dim srch = FindGroupWithItem(fldName, child)
      If srch IsNot Nothing Then
        Return srch
      End If
    Next

    Return Nothing
  End Function


#End Region

End Class
<Serializable()>Public Class SearchGroup
  Inherits Group
  Implements ISearchCriteria

  Public Property FromClient As Boolean

  Public Sub New(ByVal condition As SearchOperator)
    MyBase.New(condition)
  End Sub

  ''' <summary>
  ''' Makes this group a child of newRootGroup and returns that root, which leaves the tree one
  ''' level deeper with this group intact beneath it.
  ''' </summary>
  Public Function NewRootSearch(newRootGroup As SearchGroup) As ISearchCriteria Implements ISearchCriteria.NewRootSearch
    newRootGroup.AddGroupToSearch(Me)
    Return newRootGroup
  End Function


  ''' <summary>
  ''' Depth-first search for the first group flagged FromClient, starting with srch itself. Each
  ''' child visited is cast to SearchGroup, so a plain Group child on the path throws
  ''' InvalidCastException.
  ''' </summary>
  Public Shared Function GetClientSearchGroup(srch As SearchGroup) As SearchGroup
    If srch.FromClient Then
      Return srch
    End If
    For Each subSrch As SearchGroup In srch.Groups
      If subSrch.FromClient Then Return subSrch
      Dim csrch = GetClientSearchGroup(subSrch)
      If csrch IsNot Nothing Then
        Return csrch
      End If
    Next
    Return Nothing
  End Function

End Class
End Namespace
