' Groups the search UI contracts and helpers under a container class that cannot be instantiated.
' It holds a presenter linking a view manager to a source manager, and interfaces for search
' fields, bands, sources and views. It also holds a base field class and a read-only sort-field
' data source. The presenter receives its view at construction. Assigning SourceManager updates
' the view's search availability and passes it the new source. SearchAll and Search forward to
' that source only when one is set. BaseSortFieldDataSource presents a band's Fields as a
' read-only, designer-bindable list whose one column shows each field's caption.
Imports Unique.CoreBase.ModelHelper
Imports Unique.Utilities.Search
Imports Unique.CoreBase.Root.Interfaces
Imports System.ComponentModel

Namespace UIView
Public Class Search

    ''' <summary>
    ''' The private constructor means Search cannot be created outside itself; only its nested types
    ''' are used.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "IPresenter"

    ''' <summary>
    ''' Mediates between an IViewManager and an ISourceManager. Apart from SearchText, its only
    ''' state is those two references.
    ''' </summary>
    Public Class Presenter
        Private m_view As IViewManager

        ''' <summary>
        ''' The view must be given here because the SourceManager setter calls into it. A Nothing
        ''' view raises a NullReferenceException when SourceManager is first assigned.
        ''' </summary>
        Public Sub New(ByVal p_view As IViewManager)
            Me.View = p_view
        End Sub

        ''' <summary>
        ''' Private, so only the presenter can read or replace its view.
        ''' </summary>
        Private Property View As IViewManager
            Get
                Return m_view
            End Get
            Set(value As IViewManager)
                m_view = value
            End Set
        End Property

        Private m_sourceManager As ISourceManager
        ''' <summary>
        ''' Hidden from the property grid and from designer code serialization, so the source is
        ''' assigned from code rather than through the designer. The getter is private, so only the
        ''' presenter reads it back.
        ''' </summary>
        <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden), Browsable(False)>
        Public Property SourceManager As ISourceManager
            Private Get
                Return m_sourceManager
            End Get
            Set(value As ISourceManager)
                m_sourceManager = value

                ' Availability is set before SourceChanged, so the view already holds the right
                ' flag when notified. Assigning Nothing sets the flag to False and still calls
                ' SourceChanged with Nothing.
                View.IsSearchAvailable = ShouldSearchBeAvailable()
                View.SourceChanged(m_sourceManager)
            End Set
        End Property
        ''' <summary>
        ''' Search is available exactly when a source manager is set. The flag is recomputed only in
        ''' the SourceManager setter.
        ''' </summary>
        Private Function ShouldSearchBeAvailable() As Boolean
            Return Not m_sourceManager Is Nothing
        End Function

        ''' <summary>
        ''' Does nothing without a source manager, which matches the False availability the view was
        ''' given.
        ''' </summary>
        Public Sub SearchAll()
            If m_sourceManager Is Nothing Then Return

            m_sourceManager.SearchAll()
        End Sub

        ''' <summary>
        ''' Returns early without a source manager, like SearchAll; otherwise it passes the group
        ''' built from the view to the source.
        ''' </summary>
        Public Sub Search()
            If m_sourceManager Is Nothing Then Return

            Dim searchGroup As Utilities.Search.Group = GetSearchGroupFromView()
            m_sourceManager.Search(searchGroup)
        End Sub

        Private Function GetSearchGroupFromView() As Utilities.Search.Group

        End Function

        Private m_searchText As String
        Public Property SearchText As String
            Get
                Return m_searchText
            End Get
            Set(value As String)
                m_searchText = value
            End Set
        End Property

    End Class
#End Region

#Region "Search Class"

    ''' <summary>
    ''' Describes one searchable field: its name, caption, data type, relative position, owning band
    ''' and the search types allowed for it.
    ''' </summary>
    Public Interface ISearchField

        Function GetAllowedSearchTypes() As List(Of String)
        Function GetDefaultSearchType() As String
        ReadOnly Property FieldName As String
        ReadOnly Property Caption As String
        ReadOnly Property DataType As Type
        ''' <summary>
        ''' Int16 position that SortSearchFieldList uses to bucket fields; fields with equal values
        ''' share one bucket.
        ''' </summary>
        ReadOnly Property RelativePosition As Int16

        ReadOnly Property ParentBand As ISearchBand

    End Interface

    ''' <summary>
    ''' A captioned group of search fields plus an ICoreDataSource used for sorting them;
    ''' BaseSortFieldDataSource implements that interface.
    ''' </summary>
    Public Interface ISearchBand
        ReadOnly Property Caption As String
        ReadOnly Property Fields As List(Of ISearchField)
        ReadOnly Property FieldSortDataSource As ICoreDataSource
    End Interface


    ''' <summary>
    ''' Declares no MustOverride members, so a derived class needs nothing beyond passing the
    ''' constructor arguments.
    ''' </summary>
    Public MustInherit Class BaseSearchField
        Implements ISearchField

        ''' <summary>
        ''' Buckets fields by RelativePosition, then flattens the buckets into one list. Neither
        ''' buckets nor keys are re-sorted by value; the result follows the dictionaries'
        ''' enumeration order.
        ''' </summary>
        Public Shared Function SortSearchFieldList(lstFields As List(Of ISearchField)) As List(Of ISearchField)
            'sort fields
            Dim result As New List(Of ISearchField)
            Dim dict As New Dictionary(Of Int16, Dictionary(Of String, ISearchField))
            Dim d As Dictionary(Of String, ISearchField) = Nothing

            ' A Nothing list throws when enumerated; an empty list gives an empty result.
            For Each field In lstFields
                d = Nothing
                ' Creates the bucket the first time a position appears.
                If dict.TryGetValue(field.RelativePosition, d) = False Then
                    d = New Dictionary(Of String, ISearchField)
                    dict.Add(field.RelativePosition, d)
                End If

                ' The key joins Caption and FieldName, so two fields in one bucket with the same
                ' joined text make Add throw ArgumentException. For example, caption AB with field
                ' C and caption A with field BC both give ABC.
                d.Add(field.Caption + field.FieldName, field)
            Next

            For Each kvp As KeyValuePair(Of Int16, Dictionary(Of String, ISearchField)) In dict
                For Each field As KeyValuePair(Of String, ISearchField) In kvp.Value
                    result.Add(field.Value)
                Next
            Next

            Return result
        End Function

        Private m_caption As String
        Private m_dataType As Type
        Private m_fieldName As String
        Private m_relativePosition As Int16
        Private m_parentBand As ISearchBand

        ''' <summary>
        ''' Arguments are stored as given, with no checks; a Nothing data type reaches SearchTypes
        ''' unchanged.
        ''' </summary>
        Public Sub New(p_parentBand As ISearchBand, p_fieldName As String, p_dataType As Type, p_caption As String, p_relativePosition As Int16)
            m_parentBand = p_parentBand
            m_fieldName = p_fieldName
            m_dataType = p_dataType
            m_caption = p_caption
            m_relativePosition = p_relativePosition

        End Sub

        Public ReadOnly Property Caption As String Implements ISearchField.Caption
            Get
                Return m_caption
            End Get
        End Property

        Public ReadOnly Property DataType As Type Implements ISearchField.DataType
            Get
                Return m_dataType
            End Get
        End Property

        Public ReadOnly Property FieldName As String Implements ISearchField.FieldName
            Get
                Return m_fieldName
            End Get
        End Property

        Public ReadOnly Property RelativePosition As Int16 Implements ISearchField.RelativePosition
            Get
                Dim result As Int16
                result = m_relativePosition
                Return result
            End Get
        End Property

        Public ReadOnly Property ParentBand As ISearchBand Implements ISearchField.ParentBand
            Get
                Return m_parentBand
            End Get
        End Property

        ''' <summary>
        ''' The field's data type is the only input to both SearchTypes calls, here and in
        ''' GetDefaultSearchType.
        ''' </summary>
        Public Function GetAllowedSearchTypes() As List(Of String) Implements ISearchField.GetAllowedSearchTypes
            Return SearchTypes.ReturnAllowedSearchTypes(Me.DataType)
        End Function

        Public Function GetDefaultSearchType() As String Implements ISearchField.GetDefaultSearchType
            Return SearchTypes.DefaultSearchType(Me.DataType)
        End Function


    End Class

#End Region

#Region "ISportSearchManager"
    ''' <summary>
    ''' Source side of the search: holds the bands and the selected band, and runs SearchAll or a
    ''' Search over a criteria Group.
    ''' </summary>
    Public Interface ISourceManager
        Inherits IDisposable
        ReadOnly Property Bands As List(Of ISearchBand)
        Property SelectedBand As ISearchBand
        Sub SearchAll()
        Sub Search(searchGroup As Utilities.Search.Group)
    End Interface
#End Region

#Region "IViewSearch"

    ''' <summary>
    ''' Control for one band: it is initialized with the band and can be docked into, or removed
    ''' from, its parent.
    ''' </summary>
    Public Interface IViewBandControl
        Inherits IDisposable

        Sub Initialize(band As ISearchBand)
        Sub RemoveFromParent()
        Sub DockControlInParent()
    End Interface

    ''' <summary>
    ''' View side that Presenter drives. It receives the availability flag and source changes, holds
    ''' the all-fields text and per-field search text, and exposes AfterSearch.
    ''' </summary>
    Public Interface IViewManager


        Property IsSearchAvailable As Boolean
        Property SearchAllFieldsTextValue As String

        ''' <summary>
        ''' Gets or sets the value of a single search field.
        ''' </summary>
        ''' <param name="whichField">The field whose value is being set or retrieved.</param>
        ''' <returns>String value of search field.</returns>
        Default Property SingleFieldSearchTextValue(ByVal whichField As ISearchField) As String

        Event AfterSearch(sender As Object, e As EventArgs)
        Sub RaiseAfterSearchEvent()
        Sub SourceChanged(newSource As ISourceManager)


    End Interface

#End Region

#Region "BaseSortFieldDataSource"
    ''' <summary>
    ''' Class to act as datasource for a band's available sort fields for use in the Sort Designer
    ''' </summary>
    Public Class BaseSortFieldDataSource
        Implements ICoreDataSource
        Implements IList(Of Search.ISearchField)
        Implements ITypedList

        ''' <summary>
        ''' The band is read on every call, so the list follows the band's current Fields. A Nothing
        ''' band makes every read throw NullReferenceException.
        ''' </summary>
        Private m_band As ISearchBand
        Public Sub New(ByVal band As ISearchBand)
            m_band = band
        End Sub

#Region "ilist - implement methods that adds, removes or exchanges items to throw error"
        ''' <summary>
        ''' Every member that would add, remove or replace an item throws
        ''' System.Data.ReadOnlyException, and IsReadOnly returns True.
        ''' </summary>
        Public Sub Add(item As Search.ISearchField) Implements System.Collections.Generic.ICollection(Of Search.ISearchField).Add
            Throw New ReadOnlyException()
        End Sub

        Public Sub Clear() Implements System.Collections.Generic.ICollection(Of Search.ISearchField).Clear
            Throw New ReadOnlyException()
        End Sub

        ''' <summary>
        ''' Contains, CopyTo, Count, IndexOf and enumeration all pass straight through to the band's
        ''' Fields list.
        ''' </summary>
        Public Function Contains(item As Search.ISearchField) As Boolean Implements System.Collections.Generic.ICollection(Of Search.ISearchField).Contains
            Return m_band.Fields.Contains(item)
        End Function

        Public Sub CopyTo(array() As Search.ISearchField, arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of Search.ISearchField).CopyTo
            m_band.Fields.CopyTo(array, arrayIndex)
        End Sub

        Public ReadOnly Property Count As Integer Implements System.Collections.Generic.ICollection(Of Search.ISearchField).Count
            Get
                Return m_band.Fields.Count
            End Get
        End Property

        Public ReadOnly Property IsReadOnly As Boolean Implements System.Collections.Generic.ICollection(Of Search.ISearchField).IsReadOnly
            Get
                Return True
            End Get
        End Property

        Public Function Remove(item As Search.ISearchField) As Boolean Implements System.Collections.Generic.ICollection(Of Search.ISearchField).Remove
            Throw New ReadOnlyException()
        End Function

        Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of Search.ISearchField) Implements System.Collections.Generic.IEnumerable(Of Search.ISearchField).GetEnumerator
            Return m_band.Fields.GetEnumerator()
        End Function

        Public Function IndexOf(item As Search.ISearchField) As Integer Implements System.Collections.Generic.IList(Of Search.ISearchField).IndexOf
            Return m_band.Fields.IndexOf(item)
        End Function

        Public Sub Insert(index As Integer, item As Search.ISearchField) Implements System.Collections.Generic.IList(Of Search.ISearchField).Insert
            Throw New ReadOnlyException()
        End Sub

        ''' <summary>
        ''' Reads pass through, so an index out of range throws from the band's list; assignment
        ''' always throws ReadOnlyException.
        ''' </summary>
        Public Property Item(index As Integer) As Search.ISearchField Implements System.Collections.Generic.IList(Of Search.ISearchField).Item
            Get
                Return m_band.Fields(index)
            End Get
            Set(value As Search.ISearchField)
                Throw New ReadOnlyException()
            End Set
        End Property

        Public Sub RemoveAt(index As Integer) Implements System.Collections.Generic.IList(Of Search.ISearchField).RemoveAt
            Throw New ReadOnlyException()
        End Sub

        ''' <summary>
        ''' Non-generic enumeration returns the same enumerator as the generic GetEnumerator.
        ''' </summary>
        Public Function GetEnumerator1() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return m_band.Fields.GetEnumerator()
        End Function

#End Region

#Region "ITypedList - Implement These If You Want Designer Sorting"

        ''' <summary>
        ''' Describes the single bindable column, named Field, whose value is each search field's
        ''' caption.
        ''' </summary>
        Private Class FieldNameDescriptor
            Inherits PropertyDescriptor

            Public Sub New()
                ' PropertyDescriptor takes its name from the MemberDescriptor passed in, so this
                ' descriptor is named Field.
                MyBase.New(New FieldMemberDescriptor)
            End Sub

            ''' <summary>
            ''' Reset is not supported: CanResetValue reports False and ResetValue throws
            ''' ReadOnlyException.
            ''' </summary>
            Public Overrides Function CanResetValue(component As Object) As Boolean

                Return False
            End Function

            Public Overrides ReadOnly Property ComponentType() As System.Type

                Get

                    Return GetType(ISearchField)

                End Get

            End Property

            Public Overrides Function GetValue(component As Object) As Object
                ' A Nothing item fails with NullReferenceException on Caption; an object that does
                ' not implement ISearchField fails the CType.
                Dim f As ISearchField = CType(component, ISearchField)
                Return f.Caption
            End Function

            Public Overrides ReadOnly Property IsReadOnly() As Boolean

                Get

                    Return True

                End Get

            End Property

            Public Overrides ReadOnly Property PropertyType() As System.Type

                Get

                   Return GetType(String)

                End Get

            End Property

            Public Overrides Sub ResetValue(component As Object)

                Throw New ReadOnlyException()

            End Sub

            Public Overrides Sub SetValue(component As Object, value As Object)

                Throw New ReadOnlyException()

            End Sub

            ''' <summary>
            ''' Returns True for every component, so the caption always counts as a value that needs
            ''' persisting.
            ''' </summary>
            Public Overrides Function ShouldSerializeValue(component As Object) As Boolean

                Return True

            End Function

            Private Class FieldMemberDescriptor
                Inherits MemberDescriptor

                Public Sub New()

                    MyBase.New("Field")

                End Sub
            End Class
        End Class

        ''' <summary>
        ''' listAccessors is ignored. Every request, including one for a nested list, gets a single
        ''' new FieldNameDescriptor, so exactly one Field column is exposed.
        ''' </summary>
        Public Function GetItemProperties(listAccessors() As PropertyDescriptor) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties
            Dim propArr(0 To 0) As PropertyDescriptor
            propArr(0) = New FieldNameDescriptor()

            Dim propCollection As New PropertyDescriptorCollection(propArr)
            Return propCollection
        End Function

        ''' <summary>
        ''' Returns the same fixed name whatever accessors are passed.
        ''' </summary>
        Public Function GetListName(listAccessors() As PropertyDescriptor) As String Implements ITypedList.GetListName

            Return "Sort Fields"
        End Function
#End Region

    End Class
#End Region
End Class
End Namespace
