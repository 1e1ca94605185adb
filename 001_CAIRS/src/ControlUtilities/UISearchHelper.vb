' Provides shared factory methods that wrap a tree controller or a grid control in an
' ISourceManager for the search UI; the private constructor keeps the class from being
' instantiated. The tree manager builds one search band per band returned by the primary band's
' GetAllChildBands, or one per distinct caption when asked to group by caption. Each search band
' builds its field list on first request from the visible columns of its primary band's data
' table. The grid manager keeps the grid's primary table and binds the grid to it in SearchAll.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase.UIView.Search
Imports Unique.CAIRS.Common

Namespace ControlUtilities
  Public NotInheritable Class UISearchHelper
    Private Sub New()

    End Sub


    Public Shared Function CreateSourceManager(ByVal p_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController,
                                               ByVal p_searchBandsByCaption As Boolean) As ISourceManager
      Return New TreeSourceManager(p_treeController, p_searchBandsByCaption)
    End Function

    Public Shared Function CreateSourceManager(ByVal p_gridControl As GridControl) As ISourceManager
      Return New GridSourceManager(p_gridControl)
    End Function

    Public Shared Function CreateSourceManager(ByVal p_searchManager As GridSearchControlHelper.SearchManager) As ISourceManager
      Throw New NotImplementedException
    End Function

#Region "Search Fields"

    Private Class CustomSourceManager

    End Class

#End Region


#Region "Grid Source Manager"

    Private Class GridSourceManager
      Inherits Unique.Utilities.BaseClass.DisposableBase
      Implements ISourceManager
#Region "Properties"
      Private m_dtSource As DataTable


      Public Property DtSource() As DataTable
        Get
          Return m_dtSource
        End Get
        Set(ByVal value As DataTable)
          m_dtSource = value
        End Set
      End Property
      Private m_gridControl As GridControl

      Private Property GrdCAIRS() As GridControl
        Get
          Return m_gridControl
        End Get
        Set(ByVal value As GridControl)
          m_gridControl = value
        End Set
      End Property


      Private m_lstBand As List(Of ISearchBand)
#End Region

#Region "Constructor"
      ''' <summary>
      ''' The table is captured once here; SearchAll later binds the grid to this captured table,
      ''' not to whatever table the grid holds at that time.
      ''' </summary>
      Public Sub New(ByVal p_gridControl As GridControl)
        GrdCAIRS = p_gridControl
        DtSource = GrdCAIRS.GridPrimaryDataTable
        Call Initialize()
      End Sub
#End Region

#Region "Methods"
      Private Sub Initialize()
        m_lstBand = New List(Of ISearchBand)
      End Sub
#End Region

#Region "Overrides"

      Protected Overrides Sub DoDispose()

      End Sub
#End Region

#Region "ISource Manager"

      Public ReadOnly Property Bands() As System.Collections.Generic.List(Of Unique.CoreBase.UIView.Search.ISearchBand) Implements ISourceManager.Bands
        Get
          Return m_lstBand
        End Get
      End Property

      Public Sub Search(ByVal searchGroup As Unique.Utilities.Search.Group) Implements ISourceManager.Search

      End Sub

      Public Sub SearchAll() Implements ISourceManager.SearchAll
        GrdCAIRS.UltraGrid.DataSource = DtSource
      End Sub

      Public Property SelectedBand() As ISearchBand Implements ISourceManager.SelectedBand
        Get
          ' Yields the first band, or Nothing while the band list is empty.
          If m_lstBand.Count = 0 Then Return Nothing
          Return m_lstBand.Item(0)
        End Get
        Set(ByVal value As ISearchBand)

        End Set
      End Property
#End Region
    End Class
#End Region

#Region "Field Definitions"

    Public Class DataColumnSearchField
      Inherits BaseSearchField

      Public Sub New(ByVal dCol As DataColumn,
                     ByVal parentBand As ISearchBand)

        ' The last argument is 0 when the column's hidden-in-search setting is False or unset
        ' (GetValueOrDefault gives False) and -1 when True: Convert.ToInt16(True) is 1, Math.Abs
        ' keeps it 1 and the negation gives -1.
        MyBase.New(parentBand,
                   dCol.ColumnName,
                   dCol.DataType,
                   dCol.Caption,
                   -Math.Abs(Convert.ToInt16(Display.Properties.ColumnHiddenInSearch(dCol).GetValueOrDefault)))

      End Sub

      ''' <summary>
      ''' A Nothing table yields an empty list rather than an error; columns for which ColumnVisible
      ''' returns False are left out, and the rest come back in the order SortSearchFieldList gives.
      ''' </summary>
      Public Shared Function CreateFieldListForDataTable(ByVal dt As DataTable, ByVal parentBand As ISearchBand) As List(Of ISearchField)
        Dim tmpLst As New List(Of ISearchField)

        If dt Is Nothing Then
          Return tmpLst
        End If

        For Each dCol As DataColumn In dt.Columns
          If Not Display.Properties.ColumnVisible(dCol, False) Then
            Continue For
          End If
          tmpLst.Add(New DataColumnSearchField(dCol, parentBand))
        Next

        Return SortSearchFieldList(tmpLst)
      End Function
    End Class

#End Region

#Region "Tree Source Managers"


    Private Class TreeSourceManager
      Inherits Unique.Utilities.BaseClass.DisposableBase
      Implements ISourceManager

      Private m_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
      Private m_searchBandsByCaption As Boolean

#Region "Contructor"

      Public Sub New(ByVal p_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController,
                     ByVal p_searchBandsByCaption As Boolean)
        m_treeController = p_treeController
        m_searchBandsByCaption = p_searchBandsByCaption

        Me.Initialize()

      End Sub

      ''' <summary>
      ''' With grouping by caption, bands captioned A, B, A produce two search bands: index 1 for A
      ''' holding both A bands and index 2 for B; without grouping they produce three, indexed 1, 2
      ''' and 3. Indexes count search bands, not data bands, and when grouping, all bands with an
      ''' empty caption fall into a single group.
      ''' </summary>
      Private Sub Initialize()
        Dim lstBands As List(Of CAIRS.ControlUtilities.GridTreeController.ZenleMexBand) = m_treeController.PrimaryBand.GetAllChildBands()

        m_lstBands = New List(Of ISearchBand)
        Dim bandIndex As Integer = 0

        If m_searchBandsByCaption = True Then
          Dim dctBands As New Dictionary(Of String, TreeSearchBand)
          For Each band As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand In lstBands
            Dim tb As TreeSearchBand = Nothing
            If Not dctBands.TryGetValue(band.BandCaption, tb) Then
              bandIndex = bandIndex + 1
              tb = New TreeSearchBand(band, bandIndex)
              dctBands.Add(band.BandCaption, tb)
              m_lstBands.Add(tb)
            Else
              ' A later band with a caption already seen joins the first such band's group instead
              ' of adding an entry; that first band stays the group's primary band.
              tb.RelatedDataBand.Add(band)
            End If
          Next
        Else
          For Each band As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand In lstBands
            bandIndex = bandIndex + 1
            m_lstBands.Add(New TreeSearchBand(band, bandIndex))
          Next
        End If



      End Sub
#End Region

#Region "Members"


      Private m_lstBands As List(Of ISearchBand)

#End Region

#Region "Properties"


#End Region


#Region "ISource Manager"

      Public ReadOnly Property Bands() As System.Collections.Generic.List(Of Unique.CoreBase.UIView.Search.ISearchBand) Implements ISourceManager.Bands
        Get
          Return m_lstBands
        End Get
      End Property

      Public Sub SearchAll() Implements ISourceManager.SearchAll
        'Search bands and field
        If Me.SelectedBand Is Nothing Then
          m_treeController.Search(m_treeController.PrimaryBand, "=", False, False)
        Else
        End If
      End Sub


      Private m_selectedBand As TreeSearchBand

      Public Property SelectedBand() As ISearchBand Implements ISourceManager.SelectedBand
        Get
          Return m_selectedBand
        End Get
        Set(ByVal value As ISearchBand)
          m_selectedBand = value
        End Set
      End Property

      Public Sub Search(ByVal searchGroup As Unique.Utilities.Search.Group) Implements ISourceManager.Search

      End Sub
#End Region

#Region "Overrides"

      Protected Overrides Sub DoDispose()


      End Sub

#End Region

#Region "Search Bands"
      ''' <summary>
      ''' Search band made of one primary ZenleMexBand plus any data bands merged into it by
      ''' caption.
      ''' </summary>
      Private Class TreeSearchBand
        Implements ISearchBand


        Private m_bandIndex As Integer

        Private m_primaryDataBand As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
        Private m_lstRelatedDataBand As System.Collections.Generic.List(Of CAIRS.ControlUtilities.GridTreeController.ZenleMexBand) = New System.Collections.Generic.List(Of CAIRS.ControlUtilities.GridTreeController.ZenleMexBand)


        ''' <summary>
        ''' The primary band is also the first entry of RelatedDataBand; bands merged by caption
        ''' follow it.
        ''' </summary>
        Public Sub New(ByVal band As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand,
                       ByVal p_bandIndex As Integer)
          m_primaryDataBand = band
          m_bandIndex = p_bandIndex
          Me.RelatedDataBand.Add(m_primaryDataBand)
        End Sub


        Public ReadOnly Property PrimaryDataBand() As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
          Get
            Return m_primaryDataBand
          End Get
        End Property

        '''<summary>
        '''Caption of the primary data band.
        '''If the caption is empty, then it will use the band index
        '''</summary>
        Public Overloads ReadOnly Property Caption() As String Implements ISearchBand.Caption
          Get
            ' An empty caption falls back to the search-band index: index 1 gives "Primary Data
            ' Band" and index 3 gives "Band 3".
            If m_primaryDataBand.BandCaption = String.Empty Then
              'Use the band index
              If m_bandIndex = 1 Then
                Return "Primary Data Band"
              Else
                Return "Band " & m_bandIndex.ToString
              End If

            Else
              Return m_primaryDataBand.BandCaption
            End If
          End Get
        End Property

        '''<summary>
        '''Primary band plus the related sub bands
        '''</summary>
        '''<remarks></remarks>
        Public ReadOnly Property RelatedDataBand() As System.Collections.Generic.List(Of CAIRS.ControlUtilities.GridTreeController.ZenleMexBand)
          Get
            Return m_lstRelatedDataBand
          End Get
        End Property


        Private m_lstFields As List(Of ISearchField)

        '''<summary>
        '''All of the fields that are related to the primary data band
        '''</summary>
        '''<remarks></remarks>
        Public ReadOnly Property Fields() As System.Collections.Generic.List(Of Unique.CoreBase.UIView.Search.ISearchField) Implements ISearchBand.Fields
          Get
            ' Built once and cached; a missing primary band leaves dt as Nothing, which produces
            ' and caches an empty list. Only the primary band's table is read, not those of merged
            ' bands.
            If m_lstFields IsNot Nothing Then Return m_lstFields
            Dim dt As DataTable = Nothing
            If Me.PrimaryDataBand IsNot Nothing Then
              dt = Me.PrimaryDataBand.PrimaryDataTable


            End If

            m_lstFields = DataColumnSearchField.CreateFieldListForDataTable(dt, Me)

            Return m_lstFields
          End Get
        End Property

        Private m_fieldSource As BaseSortFieldDataSource

        Public ReadOnly Property FieldSortDataSource() As Unique.CoreBase.Root.Interfaces.ICoreDataSource Implements ISearchBand.FieldSortDataSource
          Get
            ' Created on first request, bound to this search band, and reused afterwards.
            If (Not m_fieldSource Is Nothing) Then Return m_fieldSource
            m_fieldSource = New BaseSortFieldDataSource(Me)
            Return m_fieldSource
          End Get
        End Property
      End Class


#End Region
    End Class

#End Region

  End Class
End Namespace
