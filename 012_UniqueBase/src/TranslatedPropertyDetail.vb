' Wraps property values that are stored as a key but shown as readable text. The one-parameter
' class keeps an Integer and converts it to and from names of the enum DataType. The
' three-parameter class keeps a key of DataType. On the first read of Display it loads the
' matching business object of type BO through list type BL. It also serves paged, text-filtered
' dropdown lists and record counts, built on the display column and optionally narrowed by a
' caller-supplied criteria delegate. Field actions attach to that class and run through
' BaseFieldAction, whose cancellable event gates each run, while Help maps business types to their
' DTO type and column info.
Imports System.ComponentModel
Imports System.Reflection
Imports Unique.Base.Core
Imports Unique.Base.Validation
Imports Unique.Utilities
Imports Unique.Utilities.DTO.Reflection
Imports Unique.Utilities.Search
''' <summary>
''' Typed as int
''' Translated to String
''' Display as translated string
''' </summary>
''' <typeparam name="DataType"></typeparam>
''' <remarks></remarks>
Public Class TranslatedPropertyDetail(Of DataType)
    Inherits PropertyDetail(Of Integer)
    Implements IEnumTranslatedPropertyDetail

    Public Sub New(ByVal propName As String, ByVal transferName As String)
        MyBase.New(propName, transferName)
    End Sub

    ''' <summary>
    ''' Key exposes the stored Integer boxed as Object. The setter converts any input with CInt, so
    ''' numeric text such as "3" is accepted and non-numeric text throws.
    ''' </summary>
    Public Shadows Property Key As Object Implements IKeyValue.Key
        Get
            Return MyBase.Value
        End Get
        Set(ByVal value As Object)
            MyBase.Value = CInt(value)
        End Set
    End Property

    ''' <summary>
    ''' Value is the enum member name for the stored Integer, found through Enum.GetName, so a
    ''' number with no matching member yields Nothing. Setting it parses a member name or numeric
    ''' text back into the enum and stores it as the Integer.
    ''' </summary>
    Public Shadows Property Value As Object Implements IKeyValue.Value
        Get
            Return [Enum].GetName(GetType(DataType), Key)
        End Get
        Set(ByVal value As Object)
            MyBase.Value = [Enum].Parse(GetType(DataType), value.ToString())
        End Set
    End Property

    Public Function GetList() As IEnumerable(Of IKeyValue) Implements IEnumTranslatedPropertyDetail.GetList
        ' Builds one KeyValue per enum member, ordered alphabetically by member name rather than
        ' by number. For members B = 1 and A = 2 the list is (2, "A") then (1, "B").
        Return [Enum].GetValues(GetType(DataType)).Cast(Of Object).OrderBy(Function(i) i.ToString()).Select(Function(i)
                                                                                                                Dim retVal As New KeyValue(Of DataType)()
                                                                                                                retVal.Key = CInt(i)
                                                                                                                retVal.Value = i.ToString()
                                                                                                                Return retVal
                                                                                                            End Function).Cast(Of IKeyValue)()
    End Function

    Protected Overrides Function _ToString() As String
        ' The text form is the translated member name, so an Integer with no member gives an empty
        ' string.
        Return Convert.ToString(Value)
    End Function

End Class
''' <summary>
''' Only TranslatedPropertyDetail can be created by calling New TranslatedPropertyDetail(Of BO) 
''' </summary>
''' <typeparam name="DataType">key value type</typeparam>
''' <typeparam name="BO">the object to translate the key value to get loaded by the provided list type BL</typeparam>
''' <remarks></remarks>
<Serializable()>
Public Class TranslatedPropertyDetail(Of DataType, BO As {IBusinessBase}, BL As {IBusinessList(Of BO)})
    Inherits PropertyDetail(Of DataType)
    Implements ITranslatedPropertyDetail, IKeyValue

#Region "Declaration"
    ''' <summary>
    ''' Records whether Translate or SetBusinessObject has already run, so Display loads the
    ''' business object at most once. It stays True even when no match was found.
    ''' </summary>
    Private _translated As Boolean = False
    ''' <summary>
    ''' The delegate supplies extra criteria that narrow dropdown results. It is invoked on every
    ''' use rather than cached, so its result can change between calls.
    ''' </summary>
    Public Delegate Function GetSearchCriteriaForList() As SearchGroup
    Private _getSearchCriteria As GetSearchCriteriaForList
    Private _dispMember As String
    Private _valMember As String
    ''' <summary>
    ''' Once set, Value and Display read and write through this business object.
    ''' </summary>
    Private _bo As BO
    Private ReadOnly DictPreviousSearchResults As New Dictionary(Of String, IList(Of IKeyValue))
    ''' <summary>
    ''' Maps a dropdown identifier to the search key of the last list loaded for it, which lets
    ''' GetListIfNeeded skip a repeated fetch.
    ''' </summary>
    Private ReadOnly DictLoadedListKey As New Dictionary(Of String, String)
#End Region

#Region "Initialize"
    ''' <summary>
    ''' Without a criteria delegate, dropdown searches use only the typed text, and GetDependencies
    ''' returns Nothing.
    ''' </summary>
    Public Sub New(ByVal propName As String, ByVal transferName As String, displayMember As String, ByVal valueMember As String)
        Me.New(propName, transferName, displayMember, valueMember, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' displayMember names the BO property that dropdowns search and sort on. valueMember names the
    ''' property matched against Value during Translate.
    ''' </summary>
    Public Sub New(ByVal propName As String, ByVal transferName As String, displayMember As String, ByVal valueMember As String, ByVal func As GetSearchCriteriaForList, ByVal dependencies As String())
        MyBase.New(propName, transferName)
        _dispMember = displayMember
        _valMember = valueMember
        _getSearchCriteria = func
        _dependencies = dependencies
    End Sub
#End Region

#Region "Ctor"
    Public ReadOnly Property DisplayMember As String
        Get
            Return _dispMember
        End Get
    End Property

    Public ReadOnly Property ValueMember As String
        Get
            Return _valMember
        End Get
    End Property

    ''' <summary>
    ''' The order matters. Display is written first, into whatever business object is already
    ''' attached. Value is written second, and its setter also pushes the key into that object. With
    ''' no business object, only the key is kept.
    ''' </summary>
    Friend Sub Load(ByVal display As Object, ByVal value As Object) Implements ITranslatedPropertyDetail.Load
        Me.Display = display
        Me.Value = ConversionHelp.GetTFromObject(Of DataType)(value)
    End Sub

    Friend Function GetValue() As Object Implements ITranslatedPropertyDetail.GetValue
        Return Me.Value
    End Function

    Public Property BusinessObject As BO
        Get
            Return _bo
        End Get
        Private Set(ByVal value As BO)
            _bo = value
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Never)>
    Private Sub SetBusinessObject(busObj As Object) Implements ITranslatedPropertyDetail.SetBusinessObject
        Me.BusinessObject = DirectCast(busObj, BO)
        _translated = True
    End Sub

    <EditorBrowsable(EditorBrowsableState.Never)>
    Private Function GetBusinessObject() As Object Implements ITranslatedPropertyDetail.GetBusinessObject
        Return Me.BusinessObject
    End Function

    ''' <summary>
    ''' Setting Value keeps an attached business object in step by writing the same value into its
    ''' IKeyValue key. _translated is not reset, so Display keeps reading that object rather than
    ''' reloading it.
    ''' </summary>
    Public Overrides Property Value As DataType
        Get
            Return MyBase.Value
        End Get
        Set(ByVal value As DataType)
            MyBase.Value = value
            If Me.BusinessObject Is Nothing Then Exit Property
            DirectCast(Me.BusinessObject, IKeyValue).Key = value
        End Set
    End Property

    Public Overloads Property Display As Object
        Get
            ' The first read triggers Translate, which queries the data source, and later reads
            ' reuse that result. If no object matched, an empty string is returned.
            If Not _translated Then
                Translate()
            End If
            If Me.BusinessObject Is Nothing Then
                Return String.Empty
            End If
            Return Convert.ToString(DirectCast(Me.BusinessObject, IKeyValue).Value)
        End Get
        Set(ByVal value As Object)
            ' Without a loaded business object the display value is dropped, since there is
            ' nowhere to store it.
            If Me.BusinessObject Is Nothing Then Exit Property
            DirectCast(Me.BusinessObject, IKeyValue).Value = value
        End Set
    End Property

    Public Sub Translate() Implements ITranslatedPropertyDetail.Translate
        ' A Nothing key skips the query entirely but still marks the property as translated.
        If Me.Value IsNot Nothing Then
            ' The BO instance, created through a possibly non-public constructor, serves only to
            ' map ValueMember to its DTO column name. The search item is a SearchItem generic over
            ' BO's DTO type, with an Equal test against the current key.
            Dim boInst = CType(Activator.CreateInstance(GetType(BO), True), IBase)
            Dim searchStru As New SearchGroup()
            Dim item = CType(Activator.CreateInstance(GetType(SearchItem(Of )).MakeGenericType(Help.GetDtoType(GetType(BO))), boInst.GetDtoColumnName(ValueMember), Operative.Equal, Me.Value), SearchItem)
            searchStru.Items.Add(item)

            Dim dataList = Me.LoadList(searchStru)
            ' Only the first returned object is kept, so when several match, the list's order
            ' decides which one.
            If dataList.LongCount() > 0 Then
                Me.BusinessObject = dataList.First
            End If
        End If
        _translated = True
    End Sub
#End Region

#Region "Dropdown searching"
    ''' <summary>
    ''' Contains a list of property names which define which other properties need to be invalidated whenever the value for this property changes
    ''' </summary>
    ''' <remarks>
    ''' Set values in the constructor or from a child class as needed.
    ''' </remarks>
    Private _dependencies As String()
    Public Function GetDependencies() As String() Implements ITranslatedPropertyDetail.GetDependencies
        Return _dependencies
    End Function

    ''' <summary>
    ''' Returns the BL list for the given search group through InvokeBusinessList. Translate is its
    ''' caller here and always passes a group holding one item.
    ''' </summary>
    Private Function LoadList(ByVal srchGrp As SearchGroup) As BL
        Dim queryInfo = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
        If srchGrp Is Nothing AndAlso _getSearchCriteria IsNot Nothing Then
            queryInfo.SearchGroup = _getSearchCriteria()
        Else
            queryInfo.SearchGroup = srchGrp
        End If

        Dim invoker As New Invocation.InvokeBusinessList(Of BO, BL)()
        Return invoker.List(srchGrp)
    End Function

    ''' <summary>
    ''' Builds the filter for a dropdown query. With dependencies True, the delegate's criteria are
    ''' added. With False and active criteria, the dependency-plus-text group from a recursive call
    ''' is nested inside a NotSearchGroup instead. The recursion goes only one level deep, because
    ''' the inner call passes True.
    ''' </summary>
    Private Function ResolveSearchQuery_ResolveSearchGroup(ByVal srchTxt As String, ByVal dependencies As Boolean, ByVal searchColumn As ColumnInfo, ByVal contains As Boolean, ByVal excludeBegins As Boolean) As [Group]
        Dim retGrp As New [Group]()
        If dependencies Then
            If _getSearchCriteria IsNot Nothing Then
                retGrp.AddGroupToSearch(_getSearchCriteria())
            End If
        Else
            If HasDropdownDependency() Then
                Dim hasDepGroup As New NotSearchGroup()
                hasDepGroup.AddGroupToSearch(ResolveSearchQuery_ResolveSearchGroup(srchTxt, True, searchColumn, contains, excludeBegins))
                retGrp.AddGroupToSearch(hasDepGroup)
            End If
        End If

        ' Empty or Nothing text adds no text items, leaving only the dependency part. For text
        ' "abc", contains selects "%abc%" over the prefix pattern "abc%". excludeBegins also adds
        ' a NotContains "abc%" item so that prefix matches are left out.
        If Not String.IsNullOrEmpty(srchTxt) Then
            Dim srchItem As SearchItem

            If contains Then
                srchItem = New SearchItem(searchColumn.ColumnName, Operative.Contains, String.Format("%{0}%", srchTxt))
            Else
                srchItem = New SearchItem(searchColumn.ColumnName, Operative.Contains, String.Format("{0}%", srchTxt))
            End If
            If excludeBegins Then
                retGrp.AddItemToSearch(New SearchItem(searchColumn.ColumnName, Operative.NotContains, String.Format("{0}%", srchTxt)))
            End If
            retGrp.AddItemToSearch(srchItem)
        End If
        Return retGrp
    End Function

    Private Function ResolveSearchQuery(ByVal srchTxt As String, ByVal dependencies As Boolean, ByVal contains As Boolean, ByVal excludeBegins As Boolean) As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo
        Dim queryInfo As New CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo()
        ' Results are sorted on the database column behind DisplayMember, which is the same column
        ' the text filter searches.
        Dim searchColumn = Help.GetDbColumnInfoFromBOType(GetType(BO), DisplayMember)
        Dim retGrp = ResolveSearchQuery_ResolveSearchGroup(srchTxt, dependencies, searchColumn, contains, excludeBegins)

        queryInfo.SearchGroup = retGrp
        queryInfo.OrderByDefaultList = New List(Of CoreBase.Root.DAOCore.DAODataCommand.SortItem)()
        queryInfo.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(searchColumn.ColumnName))
        Return queryInfo
    End Function

    ''' <summary>
    ''' Fills a page in two passes. For text "abc", it first takes prefix matches "abc%". If that
    ''' page holds fewer than pageSize items, it appends the same page number of "%abc%" matches
    ''' that do not start with "abc". With pageSize 10 and 4 prefix hits, up to 10 more items
    ''' follow, so the result can hold up to twice pageSize.
    ''' </summary>
    Public Function GetList(ByVal pageNumber As Integer, ByVal pageSize As Short, ByVal srchTxt As String, ByVal isSuggested As Boolean) As IEnumerable(Of IKeyValue) Implements ITranslatedPropertyDetail.GetList
        Dim queryInfo = ResolveSearchQuery(srchTxt, isSuggested, False, False)
        Dim itmList = InvokePagedList(queryInfo, pageNumber, pageSize)
        If itmList.Count < pageSize Then
            queryInfo = ResolveSearchQuery(srchTxt, isSuggested, True, True)
            Dim itmList1 = InvokePagedList(queryInfo, pageNumber, pageSize)
            itmList = itmList.Concat(itmList1)
        End If
        Return itmList
    End Function

    Private Function InvokePagedList(ByVal queryInfo As ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Short) As IEnumerable(Of IKeyValue)
        Dim invoker As New Invocation.InvokeBusinessList(Of BO, BL)()
        Return invoker.KeyValuePagedList(queryInfo, pageNumber, pageSize)
    End Function

    ''' <summary>
    ''' If this dropdownKey last loaded an identical search at the same page, it returns False and
    ''' leaves lst untouched. Otherwise it fetches the page into lst, records the key and returns
    ''' True. It uses only the contains search, with no prefix-first pass, and pageSize is not part
    ''' of the key.
    ''' </summary>
    Public Function GetListIfNeeded(ByRef lst As IEnumerable(Of IKeyValue), ByVal dropdownKey As String, pageNumber As Integer, ByVal pageSize As Short, ByVal srchTxt As String, ByVal isSuggested As Boolean) As Boolean Implements ITranslatedPropertyDetail.GetListIfNeeded
        Dim queryInfo = ResolveSearchQuery(srchTxt, isSuggested, True, False)
        Dim keySearchList As String = GetSearchKeyForList(pageNumber, queryInfo.SearchGroup)
        Dim keyPreviousSearch As String = String.Empty
        If DictLoadedListKey.TryGetValue(dropdownKey, keyPreviousSearch) Then
            If keySearchList = keyPreviousSearch Then
                Return False 'dont need to fetch it again!
            End If
        End If
        keyPreviousSearch = keySearchList

        lst = InvokePagedList(queryInfo, pageNumber, pageSize)
        DictLoadedListKey(dropdownKey) = keyPreviousSearch
        Return True
    End Function

    ''' <summary>
    ''' The key is the group's text form followed by the page number; a group printing as G at page
    ''' 2 gives "G2".
    ''' </summary>
    Private Function GetSearchKeyForList(ByVal pageNumber As Integer, ByVal dependencySearch As [Group]) As String
        Return dependencySearch.ToString() & pageNumber.ToString()
    End Function

    ''' <summary>
    ''' True only when a criteria delegate exists and its current group holds items. The delegate is
    ''' invoked on each call.
    ''' </summary>
    Public Function HasDropdownDependency() As Boolean Implements ITranslatedPropertyDetail.HasDropdownDependency
        If _getSearchCriteria Is Nothing Then Return False
        Dim criteriaGroup As SearchGroup = _getSearchCriteria()
        Return criteriaGroup IsNot Nothing AndAlso criteriaGroup.HasItems()
    End Function

    ''' <summary>
    ''' Rounds up and never returns fewer than one page. For pageSize 10, 0 records give Max(-1 \
    ''' 10, 0) + 1 = 1, 20 give 19 \ 10 + 1 = 2, and 21 give 20 \ 10 + 1 = 3. A pageSize of zero
    ''' raises DivideByZeroException.
    ''' </summary>
    Public Function GetTotalPages(ByVal pageSize As Short, ByVal srchTxt As String, ByVal dependencies As Boolean) As Integer Implements ITranslatedPropertyDetail.GetTotalPages
        Dim totalRecords As Integer = GetTotalRecords(srchTxt, dependencies)
        Dim totalPages As Integer = Math.Max((totalRecords - 1) \ pageSize, 0) + 1
        Return totalPages
    End Function

    Public Function GetTotalRecords(ByVal srchTxt As String, ByVal dependencies As Boolean) As Integer Implements ITranslatedPropertyDetail.GetTotalRecords
        ' Counts with the contains search, the same one GetListIfNeeded uses, so totals include
        ' matches anywhere in the display text.
        Dim queryInfo = ResolveSearchQuery(srchTxt, dependencies, True, False)
        Dim invoker As New Invocation.InvokeBusinessList(Of BO, BL)()
        Return invoker.FetchTotal(queryInfo)
    End Function
#End Region

    Protected Overrides Function _ToString() As String
        ' Reading Display here can trigger Translate, so ToString may query the data source.
        Return Convert.ToString(Display)
    End Function

#Region "GetList"

    ''' <summary>
    ''' The type of bo object, type is defined upon initialization
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BoType As Type
        Get
            Return GetType(BO)
        End Get
    End Property

    ''' <summary>
    ''' Lists with no search group set, ordered by the display column. The criteria delegate and any
    ''' typed text are not used.
    ''' </summary>
    Public Function GetList() As IEnumerable(Of IKeyValue) Implements ITranslatedPropertyDetail.GetList
        Dim queryInfo As New CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo()
        queryInfo.OrderByDefaultList = New List(Of CoreBase.Root.DAOCore.DAODataCommand.SortItem)
        Dim searchColumn = Help.GetDbColumnInfoFromBOType(GetType(BO), DisplayMember)
        queryInfo.OrderByDefaultList.Add(New CoreBase.Root.DAOCore.DAODataCommand.SortItem(searchColumn.ColumnName))

        Dim invoker As New Invocation.InvokeBusinessList(Of BO, BL)()
        Return invoker.KeyValueList(queryInfo)
    End Function

#End Region

#Region "IKeyValue Members"
    ''' <summary>
    ''' Together with the explicit IKeyValue.Value, this lets the property act as a key/value pair.
    ''' The key is Value, cast with DirectCast, so the object must already be a DataType.
    ''' </summary>
    Public Shadows Property Key As Object Implements IKeyValue.Key
        Get
            Return Me.Value
        End Get
        Set(ByVal value As Object)
            Me.Value = DirectCast(value, DataType)
        End Set
    End Property

    ''' <summary>
    ''' The pair's value is Display, so reading it can trigger Translate.
    ''' </summary>
    Private Property IKeyValue_Value As Object Implements IKeyValue.Value
        Get
            Return Me.Display
        End Get
        Set(value As Object)
            Me.Display = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' False until AddFieldAction has been called at least once, because the list is created
    ''' lazily.
    ''' </summary>
    Public ReadOnly Property HasFieldActions As Boolean Implements ITranslatedPropertyDetail.HasFieldActions
        Get
            Return Me.FieldActions IsNot Nothing AndAlso Me.FieldActions.Any()
        End Get
    End Property

    Private m_lstFieldActions As List(Of IFieldAction)
    Public Sub AddFieldAction(ByVal newAction As IFieldAction) Implements ITranslatedPropertyDetail.AddFieldAction
        If m_lstFieldActions Is Nothing Then m_lstFieldActions = New List(Of IFieldAction)
        m_lstFieldActions.Add(newAction)
    End Sub

    ''' <summary>
    ''' Returns the live list, or Nothing before the first action is added.
    ''' </summary>
    Public ReadOnly Property FieldActions As IList(Of IFieldAction) Implements ITranslatedPropertyDetail.FieldActions
        Get
            Return m_lstFieldActions
        End Get
    End Property
End Class

#Region "Event Argument Class"
Public Class FieldChangeEventArgs
    Inherits EventArgs

    Public Property NewValue As IKeyValue
    Public Sub New(ByVal newValue As IKeyValue)
        Me.NewValue = newValue
    End Sub
End Class

''' <summary>
''' A BeforeActionStarted handler sets Cancel to True to stop the action.
''' </summary>
Public Class BeforeActionStartedEventArgs
    Inherits EventArgs
    Public Cancel As Boolean
End Class
#End Region

''' <summary>
''' Base for field actions. Callers go through IFieldAction.PerformAction, which raises
''' BeforeActionStarted and runs the subclass's PerformAction only if no handler set Cancel.
''' Subclasses report a new value by calling OnFieldChange.
''' </summary>
Public MustInherit Class BaseFieldAction
    Implements IFieldAction

    Protected MustOverride Sub PerformAction()
    Public MustOverride ReadOnly Property Text As String Implements IFieldAction.Text

    ''' <summary>
    ''' The key is the runtime type's full name, so all instances of one subclass share it.
    ''' </summary>
    Public ReadOnly Property Key As String Implements IFieldAction.Key
        Get
            Return Me.GetType().FullName
        End Get
    End Property

    Private Sub IFieldAction_PerformAction() Implements IFieldAction.PerformAction
        If Not OnBeforeActionStarted() Then Exit Sub
        PerformAction()
    End Sub

    Public Overrides Function ToString() As String
        Return Me.Text
    End Function

#Region "OnFieldChange"
    Public Event FieldChange(sender As Object, e As FieldChangeEventArgs) Implements IFieldAction.FieldChange
    Protected Sub OnFieldChange(newValue As IKeyValue)
        RaiseEvent FieldChange(Me, New FieldChangeEventArgs(newValue))
    End Sub
#End Region

#Region "OnBeforeActionStarted"
    Public Event BeforeActionStarted(sender As Object, e As BeforeActionStartedEventArgs) Implements IFieldAction.BeforeActionStarted
    Private Function OnBeforeActionStarted() As Boolean
        Dim e As New BeforeActionStartedEventArgs
        RaiseEvent BeforeActionStarted(Me, e)
        ' With no handlers attached, Cancel stays False and the action runs. All handlers receive
        ' the same argument object, so one that sets Cancel is seen by those after it.
        Return Not e.Cancel
    End Function
#End Region

End Class


''' <summary>
''' Resolves business object types to their DTO type and column information for building queries.
''' </summary>
Public Class Help

    ''' <summary>
    ''' Recursively locates the first type in the chain that implements IDTOBase
    ''' </summary>
    ''' <param name="tpe"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetDtoType(ByVal tpe As Type) As Type
        ' Walks up the base chain from tpe, returning at each generic level the first type
        ' argument that implements IDTOBase. Reaching a type that does not implement IBase,
        ' including the end of the chain where BaseType is Nothing, throws ArgumentException.
        If GetType(Base.Core.IBase).IsAssignableFrom(tpe) Then
            If tpe.IsGenericType Then
                For Each argTpe In tpe.GetGenericArguments()
                    If GetType(CoreBase.DTO.IDTOBase).IsAssignableFrom(argTpe) Then
                        Return argTpe
                    End If
                Next
                Return GetDtoType(tpe.BaseType)
            Else
                Return GetDtoType(tpe.BaseType)
            End If
        Else
            Throw New ArgumentException("Failed to locate associated dto")
        End If

    End Function


    ''' <summary>
    ''' Creates a BO instance, possibly through a non-public constructor, to map propertyName to its
    ''' DTO name. It then pairs that name with the DTO type.
    ''' </summary>
    Public Shared Function GetDbColumnInfoFromBOType(ByVal BOType As Type, ByVal propertyName As String) As ColumnInfo
        Dim inst = DirectCast(Activator.CreateInstance(BOType, True), Base.Core.IBase)
        Dim dtoProperty = inst.GetDtoName(propertyName)
        Dim dtoType = Help.GetDtoType(BOType)
        Return New ColumnInfo(dtoProperty, dtoType)
    End Function
End Class
