' Coordinates a grid search: SearchManager records a proposed search text in processed and raw
' form and raises Search so handlers can run it or veto it. Only when no handler sets Cancel are
' the proposed texts promoted to the current ones. A SearchColumnList describing the searchable
' columns is built once in the constructor from a DataTable, an UltraGridBand or nothing.
' LockSearch is a flag whose every assignment is broadcast through LockSearchChanged.
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridSearchControlHelper

Namespace ControlUtilities.GridSearchControlHelper

    Public Class SearchManager

        ''' <summary>
        ''' The proposed values change on every DoSearch call, cancelled ones included, while the
        ''' current values change only after an uncancelled search, so a difference shows that the
        ''' last attempt was rejected.
        ''' </summary>
        Public ReadOnly Property ProposedSearchText() As String
            Get
                Return m_ProposedSearchText
            End Get
        End Property

        Public ReadOnly Property CurrentSearchText() As String
            Get
                Return m_CurrentSearchText
            End Get
        End Property

        Public ReadOnly Property RawProposedSearchText() As String
            Get
                Return m_RawProposedSearchText
            End Get
        End Property

        Public ReadOnly Property RawCurrentSearchText() As String
            Get
                Return m_RawCurrentSearchText
            End Get
        End Property

        Private m_ProposedSearchText As String
        Private m_CurrentSearchText As String
        Private m_RawProposedSearchText As String
        Private m_RawCurrentSearchText As String

        Public Event LockSearchChanged(ByVal sender As Object, ByVal newValue As Boolean)
        Public Event Search(ByVal sender As Object, ByVal e As SearchEventArgs)

        ''' <summary>
        ''' Example: with "abc" current, DoSearch("xyz", ...) whose handler sets Cancel leaves
        ''' ProposedSearchText as "xyz" and CurrentSearchText as "abc". forceRefresh is only passed
        ''' on to handlers.
        ''' </summary>
        Public Sub DoSearch(ByVal thisSearch As String, ByVal rawSearch As String, Optional ByVal forceRefresh As Boolean = False)
            m_ProposedSearchText = thisSearch
            m_RawProposedSearchText = rawSearch

            Dim myEvent As SearchEventArgs = New SearchEventArgs(thisSearch, rawSearch)
            myEvent.ForceRefresh = forceRefresh
            RaiseEvent Search(Me, myEvent)

            If myEvent.Cancel Then Exit Sub

            m_CurrentSearchText = m_ProposedSearchText
            m_RawCurrentSearchText = m_RawProposedSearchText
        End Sub


#Region "SearchEventArgs Class"

        ''' <summary>
        ''' A new instance is made for each DoSearch call, so Cancel starts False and only a handler
        ''' can set it to reject the search.
        ''' </summary>
        Public Class SearchEventArgs
            Public Sub New(ByVal p_searchText As String, ByVal p_rawSearchText As String)
                MyBase.New()
                m_searchText = p_searchText
                m_rawSearchText = p_rawSearchText
            End Sub

            Private m_searchText As String
            Public ReadOnly Property SearchText() As String
                Get
                    Return m_searchText
                End Get
            End Property

            Private m_rawSearchText As String
            Public ReadOnly Property RawSearchText() As String
                Get
                    Return m_rawSearchText
                End Get
            End Property

            Private m_Cancel As Boolean
            Public Property Cancel() As Boolean
                Get
                    Return m_Cancel
                End Get
                Set(ByVal Value As Boolean)
                    m_Cancel = Value
                End Set
            End Property

            Private m_forceRefresh As Boolean
            Public Property ForceRefresh() As Boolean
                Get
                    Return m_forceRefresh
                End Get
                Set(ByVal Value As Boolean)
                    m_forceRefresh = Value
                End Set
            End Property

        End Class

#End Region

        Private m_lockSearch As Boolean
        ''' <summary>
        ''' Raises LockSearchChanged on every assignment, even when the same value is set again.
        ''' </summary>
        Public Property LockSearch() As Boolean
            Get
                Return m_lockSearch
            End Get
            Set(ByVal Value As Boolean)
                m_lockSearch = Value
                RaiseEvent LockSearchChanged(Me, Value)
            End Set
        End Property

        Private m_SearchColumns As SearchColumnList
        Public ReadOnly Property SearchColumns() As SearchColumnList
            Get
                Return m_SearchColumns
            End Get
        End Property

        ''' <summary>
        ''' Without a band or table the column list starts empty.
        ''' </summary>
        Public Sub New()
            m_SearchColumns = New SearchColumnList()
        End Sub
        Public Sub New(ByVal p_relatedTable As DataTable)
            m_SearchColumns = New SearchColumnList(p_relatedTable)
        End Sub
        Public Sub New(ByVal p_relatedBand As UltraGridBand)
            m_SearchColumns = New SearchColumnList(p_relatedBand)
        End Sub

        ''' <summary>
        ''' Returns the runtime type's full name, so each subclass gets its own id unless it
        ''' overrides this.
        ''' </summary>
        Public Overridable ReadOnly Property IdString() As String
            Get
                Return Me.GetType.ToString
            End Get
        End Property

        Public ReadOnly Property SearchBandCaption() As String
            Get
                Return "All Available Data"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Adapts grid and tree sources to the shared column list type: the UltraGridBand constructor
    ''' reads the grid's columns, while the ZenleMexBand constructor uses that band's
    ''' PrimaryDataTable.
    ''' </summary>
    Public Class SearchColumnList
        Inherits Unique.CAIRS.Common.SearchManagerHelper.SearchColumnList

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Adds one SearchColumn per band column in column order, hidden columns included, passing
        ''' key, hidden flag, header caption and data type.
        ''' </summary>
        Public Sub New(ByVal p_relatedBand As UltraGridBand)
            Dim gbes As ColumnEnumerator = p_relatedBand.Columns.GetEnumerator
            While gbes.MoveNext
                Dim thisUGC As UltraGridColumn = gbes.Current
                Me.Add(New Unique.Utilities.Search.SearchColumn(thisUGC.Key, thisUGC.Hidden, _
                                     thisUGC.Header.Caption, thisUGC.DataType, False))
            End While
        End Sub

        Public Sub New(ByVal p_relatedBand As GridTreeController.ZenleMexBand)
            MyBase.New(p_relatedBand.PrimaryDataTable)
        End Sub

        Public Sub New(ByVal p_relatedTable As DataTable)
            MyBase.New(p_relatedTable)
        End Sub



    End Class

End Namespace
