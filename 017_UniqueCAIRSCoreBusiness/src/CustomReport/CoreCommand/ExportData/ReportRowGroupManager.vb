Imports DS = Unique.CAIRS.Core.Business.CustomReport.Transfer.Data
Imports BaseVals = Unique.CAIRS.Common.Helpers.Table.CustomReport

Namespace CustomReport.CoreCommand.ExportData

    ''' <summary>
    ''' Container class that performs the task of listing through all the rows in the table and evaluating 
    ''' which custom rows should be included on the current page before ending the page.
    ''' </summary>
    Friend Class ReportRowGroupManager
        Implements IEnumerable(Of ReportRowGroup)

        Private m_pageNumber As Integer
        ''' <summary>
        ''' Get the current page that is being printed.
        ''' </summary>
        Public Property PageNumber As Integer
            Get
                Return m_pageNumber
            End Get
            Private Set(ByVal value As Integer)
                m_pageNumber = value
            End Set
        End Property


        Private m_reportDateTime As Date
        ''' <summary>
        ''' Gets the datetime this report was generated.
        ''' </summary>
        Public Property ReportDateTime As Date
            Get
                Return m_reportDateTime
            End Get
            Private Set(ByVal value As Date)
                m_reportDateTime = value
            End Set
        End Property


        Private m_reportBuilder As ReportBuilder
        Public Property ReportBuilder As ReportBuilder
            Get
                Return m_reportBuilder
            End Get
            Private Set(ByVal value As ReportBuilder)
                m_reportBuilder = value
            End Set
        End Property


        Private m_rootTable As DS.Table
        Public Property RootTable As DS.Table
            Get
                Return m_rootTable
            End Get
            Private Set(ByVal value As DS.Table)
                m_rootTable = value
            End Set
        End Property

        Private m_gridCursor As ExcelGridCursor
        Public Property GridCursor As ExcelGridCursor
            Get
                Return m_gridCursor
            End Get
            Private Set(ByVal value As ExcelGridCursor)
                m_gridCursor = value
            End Set
        End Property


        Private m_lstGroups As List(Of ReportRowGroup)
        ''' <summary>
        ''' Keeps an ordered list of all the groups that should be included in this grouping.
        ''' </summary>
        Private Property LstGroups As List(Of ReportRowGroup)
            Get
                Return m_lstGroups
            End Get
            Set(ByVal value As List(Of ReportRowGroup))
                m_lstGroups = value
            End Set
        End Property

        ''' <summary>
        ''' Throws once the manager is locked. Groups call this from their own constructor.
        ''' </summary>
        Public Sub Add(ByVal group As ReportRowGroup)
            ThrowErrorIfLocked()
            LstGroups.Add(group)
        End Sub


        Private m_currentRootRow As DS.Row
        ''' <summary>
        ''' Gets the root row that is currently being evaluated, based on the rows collection from the report manager.
        ''' </summary>
        Public Property CurrentRootRow As DS.Row
            Get
                Return m_currentRootRow
            End Get
            Private Set(ByVal value As DS.Row)
                m_currentRootRow = value
            End Set
        End Property

        ''' <summary>
        ''' Once set, MoveNextPage_Process returns False on every later call; nothing in this class
        ''' clears it.
        ''' </summary>
        Private m_isAtEndOfData As Boolean

        ''' <summary>
        ''' PageNumber starts at 0 and rises only after a page is found, so the first page is 1.
        ''' When no page remains the function falls through to False and the number is left
        ''' unchanged.
        ''' </summary>
        Public Function MoveNextPage() As Boolean
            If MoveNextPage_Process() Then
                PageNumber += 1
                Return True
            Else
            End If
        End Function

        ''' <summary>
        ''' Shrunk rows are restored before anything else, so each page starts from the template
        ''' heights. This runs even when the call then reports no more pages.
        ''' </summary>
        Private Function MoveNextPage_Process() As Boolean
            If m_isAtEndOfData Then Return False


            ' Ensure that no data is shrunk and all data is loaded into the grid cells.
            ResetShrunkenAndChangedRows()

            ' A missing root table means no pages at all. The flag is set so later calls stop
            ' early.
            If RootTable Is Nothing Then
                m_isAtEndOfData = True
                Return False
            End If


            ' First, load any add-on/custom data, and return true if there is still data to be printed.
            For Each currentGroup As ReportRowGroup In Me
                ' Every group is cleared for the new page, last-page-only groups included, before
                ' the custom-data check can return.
                currentGroup.IsExportedOnCurrentPage = False
                If currentGroup.IsForLastPageOnly Then Continue For

                ' A group whose custom data is not exhausted keeps the same root row for another
                ' page. The row index is not advanced in that case.
                If currentGroup.HasCustomData Then
                    If Not currentGroup.IsOutOfData Then
                        Return True
                    End If
                End If
            Next

            ' m_rowIndex starts at -1, so the first call moves to row 0. A table with zero rows
            ' ends the data on the first call.
            m_rowIndex += 1

            ' Make sure that we haven't reached the end of the table rows.
            If Not (m_rowIndex < RootTable.Rows.Count) Then
                m_isAtEndOfData = True
                Return False
            End If

            ' Set the currently evaluated root row.
            CurrentRootRow = RootTable.Rows(m_rowIndex)
            Return True
        End Function

        ''' <summary>
        ''' Only the first group in list order that can take the whole height is shrunk; the height
        ''' is never split across groups. Zero or a negative height needs no change and returns
        ''' True.
        ''' </summary>
        Public Function ShrinkReport(ByVal shrinkByHeight As Integer) As Boolean
            If shrinkByHeight <= 0 Then Return True

            ' Attempt to find a group that can shrink.  The first across the bottom will be the top logical group
            ' that can be shrunk (with more than one row).  This will prevent duplicated table rows from bleeding through
            ' to the empty space. 
            For Each g As ReportRowGroup In LstGroups
                If g.CanShrink(shrinkByHeight) Then
                    g.Shrink(shrinkByHeight)
                    Return True
                End If
            Next


            If shrinkByHeight <= 0 Then Return True

            ' If we've made it this far in the loop, then the remaining shrink is currently not able to be completed.  
            ' If it's already negative, then we're ok, and can continue.
            Return False
        End Function


        Private Sub ResetShrunkenAndChangedRows()
            For Each g As ReportRowGroup In LstGroups
                g.ResetShrinkableRows()
            Next
        End Sub

        Private Sub ThrowErrorIfLocked()
            If IsLocked Then Throw New ApplicationException("Group collection is locked and cannot be modified.")
        End Sub

        Private m_isLocked As Boolean
        Public Property IsLocked As Boolean
            Get
                Return m_isLocked
            End Get
            Private Set(ByVal value As Boolean)
                m_isLocked = value
            End Set
        End Property

        ''' <summary>
        ''' Locking also locks each group's rows, which CalculateHeight, HasShrinkableRows and
        ''' CheckIfLinkedToAnyData require. After this, creating a new group for this manager
        ''' throws.
        ''' </summary>
        Public Sub Lock()
            IsLocked = True
            For Each g As ReportRowGroup In LstGroups
                g.Rows.Lock()
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ReportRowGroup) Implements IEnumerable(Of ReportRowGroup).GetEnumerator
            Return LstGroups.GetEnumerator
        End Function

        Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return LstGroups.GetEnumerator
        End Function

        ''' <summary>
        ''' The group list starts empty here; each ReportRowGroup adds itself when constructed, so
        ''' the order of creation is the order of the groups.
        ''' </summary>
        Public Sub New(ByVal p_rootTable As DS.Table, ByVal p_gridCursor As ExcelGridCursor, ByVal p_reportBuilder As ReportBuilder)
            RootTable = p_rootTable
            LstGroups = New List(Of ReportRowGroup)
            GridCursor = p_gridCursor
            ReportBuilder = p_reportBuilder
            InitializeReportMetadata()
        End Sub

        Private Sub InitializeReportMetadata()
            ' The time is taken once, so every page and cell shows the same date and time.
            ReportDateTime = Date.Now
            PageNumber = 0
        End Sub

        ''' <summary>
        ''' -1 means no root row has been selected yet.
        ''' </summary>
        Private m_rowIndex As Integer = -1

    End Class
End Namespace
