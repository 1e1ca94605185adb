Imports Unique.Utilities
Imports Unique.Framework
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.ControlUtilities
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinChart
Imports CAIRS.ControlUtilities.ProgressManager
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.DataFile.XLSX.Export
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common.ExportBase.UniqueExportBase
Imports CAIRS.UICore
Imports Unique.DataFile.ExportBase.Attributes

Namespace ControlUtilities.Export
Partial Public Class ExportableObject
    Inherits Unique.CAIRS.Common.ExportBase.ExportableBaseObject

    Private m_amc As AddModifyDisplayControl
    Private m_treeController As GridTreeController.UniqueGridTreeController
    Private m_grid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private m_visibleFlds As List(Of String)
    Private m_columnAttributesList As List(Of ColumnAttributes)
    Private m_chart As UltraChart
    Private m_richText As String
    Public ProgressManager As ProgressBase
    Private m_exportOption As ExportOption
    Private m_headingManager As HeadingManager
    Private m_isAsync As Boolean

    ''' <summary>
    ''' One source is expected per instance. The checks run in the order AMC, rich text, tree, grid,
    ''' and the first match wins. An instance with none of them, such as one built only with a
    ''' progress manager, writes nothing and returns False.
    ''' </summary>
    Public Overrides Function DoTabTextExport(ByVal exportManager As Unique.CAIRS.Common.ExportBase.UniqueExportBase) As Boolean

        If m_amc IsNot Nothing Then
            ' The AMC path writes its DisplayTable, not the grid's display text.
            Return (New DatasetExportObject(m_amc.DisplayTable, m_exportCaption, CoreSettingsManager.GetLocalCurrencySymbol)).DoTabTextExport(exportManager)
        ElseIf m_richText <> String.Empty Then
            Return (New RichTextExportObject(m_richText, m_exportCaption)).DoTabTextExport(exportManager)
        ElseIf m_treeController IsNot Nothing Then
            Return DoTabTextExport_ExportTree(exportManager)
        ElseIf m_grid IsNot Nothing Then
            Return DoTabTextExport_ExportGrid(exportManager, m_grid)
        End If

        Return False

    End Function

    ''' <summary>
    ''' Writes only the top-level band: one line per row, visible columns in band order, each cell's
    ''' display text followed by a tab, so every line ends in a tab. CRLF separates rows. Child
    ''' bands are not written.
    ''' </summary>
    Private Function DoTabTextExport_ExportGrid(ByVal exportManager As Unique.CAIRS.Common.ExportBase.UniqueExportBase, ByVal relatedGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As Boolean

        ' A grid with no bands returns False. A grid with bands but no rows writes nothing and
        ' still returns True.
        If relatedGrid.DisplayLayout.Bands.Count = 0 Then Return False

        If relatedGrid.Rows.Count > 0 Then

            Dim textWriter = exportManager.TextFileWriter
            Dim band = relatedGrid.Rows.Band

            For Each gridRow As UltraGridRow In relatedGrid.Rows
                For Each gridCol As UltraGridColumn In relatedGrid.Rows.Band.Columns
                    If gridCol.Hidden Then Continue For

                    textWriter.Write(gridRow.GetCellText(gridCol))
                    textWriter.Write(vbTab)
                Next

                textWriter.Write(vbCrLf)
            Next

        End If

        Return True

    End Function

    Private Function DoTabTextExport_ExportTree(ByVal exportManager As Unique.CAIRS.Common.ExportBase.UniqueExportBase) As Boolean

        Dim numBlankRows As Integer = 0

        ' From here on m_grid refers to the tree's grid. DoTabTextExport still takes the tree
        ' branch, because it tests m_treeController before m_grid, but GetExportGrid will now
        ' return this grid through Grid.
        m_grid = TreeController.UltraGridRef
        Dim rowsInBand = m_grid.Rows

        Dim relatedBand As GridTreeController.ZenleMexBand = TreeController.PrimaryBand
        ' The grid's row count serves as both the empty check and the progress total.
        Dim bandRowsCount As Integer = rowsInBand.Count

        '**************************************************************************************
        '* Don't worry about setting bandRowsCount equal to the primary data table row count  *
        '* here because bandProgress isn't going to be used unless we need to load from       *
        '* the data source.                                                                   *
        '**************************************************************************************
        If bandRowsCount = 0 Then Return False

        ' ********************************************************************
        ' Create progress object.
        ' ********************************************************************

        Dim bandProgress As BandProgressItem = BeginProgress(bandRowsCount)
        ' Finally finishes the band's progress on every exit, including the early Return False and
        ' exceptions.
        Try

            ' ********************************************************************
            ' If the standard band sort is being used, load all of the data
            ' from the server and use the standard method.
            ' ********************************************************************

            If Not TreeController.UseServerSideSort Then

                ' Without server-side sorting, the whole tree is loaded first so the grid holds
                ' every row. If that load fails or is declined, nothing is written and False is
                ' returned.
                If TreeController.FetchAllDataFromServer(TreeController.RootRowsCollection, False, ProgressManager) Then

                    DoTabTextExport_ExportGrid(exportManager, m_grid)

                Else
                    Return False
                End If

                ' ********************************************************************
                ' If the band has been completely filled, use the standard method.
                ' ********************************************************************

            ElseIf TreeController.PrimaryBand.RowCount = TreeController.PrimaryBand.PrimaryDataTable.Rows.Count Then

                DoTabTextExport_ExportGrid(exportManager, m_grid)

            Else

                ' ********************************************************************
                ' It's time to get the real data from the server using data source sorted method.
                ' ********************************************************************

                Dim nextResult As GridTreeController.UniqueGridTreeController.DelegateFetchFromSource = Nothing
                ' ********************************************************************
                ' Hold a reference to the end invoke object until the fetch completes.
                ' ********************************************************************

                Dim asyncResult As IAsyncResult = Nothing

                ' ********************************************************************
                ' ManageGridData will return a list of columns if necessary.
                ' This variable holds on to it once it's returned.
                ' ********************************************************************

                Dim lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase) = Nothing

                ' Only this branch writes a heading line. The two grid branches above write data
                ' rows only.
                Dim mainLstColumns = ExportToExcel_StandardGrid_GetHeadingColumns(m_grid.Rows.Band.Columns)
                DoTabTextExport_ExportHeading(mainLstColumns, exportManager.TextFileWriter)

                For Each gridRow As UltraGridRow In m_grid.Rows

                    ' numBlankRows is the skipToIndex that LoadTreeDataFromSource updates. Rows
                    ' below it were covered by the last fetched block.
                    If numBlankRows > gridRow.ListIndex Then Continue For

                    Dim thisRowData = TreeController.GridRowDataSource(gridRow)

                    Dim objDataExport As DatasetExportObject = Nothing
                    Dim resultSet = LoadTreeDataFromSource(objDataExport,
                                                           bandProgress,
                                                           nextResult,
                                                           asyncResult,
                                                           numBlankRows,
                                                           thisRowData,
                                                           relatedBand,
                                                           lstColumns,
                                                           mainLstColumns,
                                                           gridRow,
                                                           rowsInBand)

                    ' The block exporter writes through this export's manager.
                    objDataExport.ExportManager = exportManager

                    ' The block's rows are written with the data columns built on the first fetch.
                    objDataExport.DoTabTextExport_ExportTableData(exportManager.TextFileWriter, lstColumns)

                Next

            End If

        Finally

            FinishProgressForBand(bandProgress)

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Same source order as DoTabTextExport: AMC, rich text, tree, grid.
    ''' </summary>
    Public Overrides Function DoXMLExport(exportManager As UniqueExportBase) As Boolean
        If m_amc IsNot Nothing Then
            Return (New DatasetExportObject(m_amc.DisplayTable, m_exportCaption, CoreSettingsManager.GetLocalCurrencySymbol)).DoXMLExport(exportManager)
        ElseIf m_richText <> String.Empty Then
            Return (New RichTextExportObject(m_richText, m_exportCaption)).DoXMLExport(exportManager)
        ElseIf m_treeController IsNot Nothing Then
            Return DoXMLExport_ExportTree(exportManager)
        ElseIf m_grid IsNot Nothing Then
            Return DoXMLExport_ExportGrid(exportManager, m_grid)
        End If

        Return False

    End Function

    ''' <summary>
    ''' A tree is written like a grid once all of its rows are loaded from the server (as the
    ''' text export does); False when that load fails.
    ''' </summary>
    Private Function DoXMLExport_ExportTree(exportManager As UniqueExportBase) As Boolean
        If Not TreeController.FetchAllDataFromServer(TreeController.RootRowsCollection, False, ProgressManager) Then Return False
        Return DoXMLExport_ExportGrid(exportManager, TreeController.UltraGridRef)
    End Function

    Private Function DoXMLExport_ExportGrid(exportManager As UniqueExportBase, relatedGrid As UltraGrid) As Boolean
        If relatedGrid.DisplayLayout.Bands.Count = 0 Then Return Nothing

        If relatedGrid.Rows.Count > 0 Then
            Dim writer As Xml.XmlTextWriter = exportManager.XMLWriter
            Dim band As UltraGridBand = relatedGrid.Rows.Band
            Dim parentKey As String = DoXMLExport_ExportGrid_GetParentKey(relatedGrid, band)

            For Each gridRow As UltraGridRow In relatedGrid.Rows
                ' Each row becomes one element named by parentKey. It holds one child element per
                ' visible column, named by the column key, with the cell's display text as
                ' content.
                writer.WriteStartElement(parentKey)

                For Each gridCol As UltraGridColumn In relatedGrid.Rows.Band.Columns
                    If Not gridCol.Hidden Then
                        writer.WriteElementString(gridCol.Key, gridRow.GetCellText(gridCol))
                    End If
                Next

                writer.WriteEndElement()
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Element name for each row: the first table's name for a DataSet source, the table's name for
    ''' a DataTable source, otherwise the band key. A DataSet with no tables also falls back to the
    ''' band key.
    ''' </summary>
    Private Function DoXMLExport_ExportGrid_GetParentKey(relatedGrid As UltraGrid, band As UltraGridBand) As String
        If TypeOf relatedGrid.DataSource Is DataSet Then
            Dim ds As DataSet = DirectCast(relatedGrid.DataSource, DataSet)
            If ds.Tables.Count > 0 Then
                Return ds.Tables(0).TableName
            End If
        ElseIf TypeOf relatedGrid.DataSource Is DataTable Then
            Dim dt As DataTable = DirectCast(relatedGrid.DataSource, DataTable)
            Return dt.TableName
        End If

        Return band.Key
    End Function

    ''' <summary>
    ''' Column widths for the Excel sheet. They are set from the first band's captions and reused
    ''' when a new sheet is added in AllLevelsTopLevelFirst mode.
    ''' </summary>
    Public Property AccessColumnAttributes() As List(Of ColumnAttributes)

        Set(ByVal value As List(Of ColumnAttributes))
            m_columnAttributesList = value
        End Set

        Get
            Return m_columnAttributesList
        End Get
    End Property

    ''' <summary>
    ''' Each constructor sets one export source plus the caption. The export methods choose their
    ''' path by which field is set.
    ''' </summary>
    Public Sub New(ByVal p_amc As AddModifyDisplayControl, ByVal p_exportCaption As String)
        m_amc = p_amc
        m_exportCaption = p_exportCaption
    End Sub

    Public Sub New(ByVal p_treeController As GridTreeController.UniqueGridTreeController, ByVal p_exportCaption As String)
        m_treeController = p_treeController
        m_exportCaption = p_exportCaption
    End Sub

    Public Sub New(ByVal p_ultraGrid As UltraGrid, ByVal p_exportCaption As String)
        m_grid = p_ultraGrid
        m_exportCaption = p_exportCaption
    End Sub

    ''' <summary>
    ''' p_visibleFlds lists column keys. In PDF export it only brings back hidden columns. In Excel
    ''' export it is the full set of columns written, hidden or not.
    ''' </summary>
    Public Sub New(ByVal p_ultraGrid As UltraGrid, p_visibleFlds As List(Of String), ByVal p_exportCaption As String)
        m_grid = p_ultraGrid
        m_visibleFlds = p_visibleFlds
        m_exportCaption = p_exportCaption
    End Sub

    Public Sub New(ByVal p_grid As GridControl, ByVal p_exportCaption As String)
        m_grid = p_grid.UltraGrid
        m_exportCaption = p_exportCaption
    End Sub

    Public Sub New(ByVal p_grid As GridControl, p_visibleFlds As List(Of String), ByVal p_exportCaption As String)
        m_grid = p_grid.UltraGrid
        m_visibleFlds = p_visibleFlds
        m_exportCaption = p_exportCaption
    End Sub

    Public Sub New(ByVal p_chart As UltraChart, ByVal p_exportCaption As String)
        m_chart = p_chart
        m_exportCaption = p_exportCaption
    End Sub

    ''' <summary>
    ''' When isPreformatted is False, the text is escaped and its line breaks turned into
    ''' &lt;br/&gt; by FormatToRichReportText. Preformatted text must already be rich-report markup.
    ''' </summary>
    Public Sub New(ByVal p_richText As String,
                   ByVal p_exportCaption As String,
                   ByVal isPreformatted As Boolean)
        If isPreformatted Then
            m_richText = p_richText
        Else
            m_richText = FormatToRichReportText(p_richText)
        End If

        m_exportCaption = p_exportCaption
    End Sub

    ''' <summary>
    ''' Sets no export source, so the export methods write nothing for this instance and the Excel
    ''' data export throws.
    ''' </summary>
    Public Sub New(ByVal p_progressManager As CAIRS.ControlUtilities.ProgressManager.ProgressBase)
        Me.ProgressManager = p_progressManager
    End Sub

    Public ReadOnly Property Amc() As AddModifyDisplayControl
        Get
            Return m_amc
        End Get
    End Property

    Public ReadOnly Property Chart() As UltraChart
        Get
            Return m_chart
        End Get
    End Property

    ''' <summary>
    ''' Only a chart gives an image. DoPDFExport uses it only when there is no grid.
    ''' </summary>
    Public ReadOnly Property Image() As System.Drawing.Image
        Get
            If m_chart IsNot Nothing Then
                Return m_chart.Image
            End If

            Return Nothing

        End Get
    End Property

    Public ReadOnly Property Grid() As UltraGrid
        Get
            Return m_grid
        End Get
    End Property

    Public ReadOnly Property TreeController() As GridTreeController.UniqueGridTreeController
        Get
            Return m_treeController
        End Get
    End Property

    ''' <summary>
    ''' Order matters: an AMC wins over a grid, and a grid over a tree.
    ''' </summary>
    Public Function GetExportGrid() As UltraGrid

        If Amc IsNot Nothing Then
            Return Amc.TheGrid
        ElseIf Grid IsNot Nothing Then
            Return Grid
        ElseIf TreeController IsNot Nothing Then
            Return TreeController.PrimaryBand.Grid
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns Nothing when there is no progress manager. Every update method tests the manager
    ''' first, so the Nothing band item is never touched in that case.
    ''' </summary>
    Public Function BeginProgress(ByVal rowCount As Integer) As BandProgressItem
        If Me.ProgressManager IsNot Nothing Then
            Dim progressObject As BandProgressItem = Me.ProgressManager.BeginProgressForBand(rowCount)
            Me.ProgressManager.UpdateProgressText()
            Return progressObject
        End If

        Return Nothing

    End Function

    ''' <summary>
    ''' CurrentRecord is set on every call, but the label is redrawn only when loadIndex is a
    ''' multiple of 50 (0, 50, 100, ...), which keeps redraws down on large bands.
    ''' </summary>
    Public Sub UpdateProgress(ByVal bandProgress As BandProgressItem, ByVal loadIndex As Integer)

        If Me.ProgressManager IsNot Nothing Then

            If bandProgress Is Nothing Then Exit Sub

            bandProgress.CurrentRecord = loadIndex

            ' ********************************************************************
            ' Only update the label every 50 rows.
            ' ********************************************************************
            If loadIndex Mod 50 = 0 Then
                ' Any waiting or building text is cleared at each redraw.
                bandProgress.AddedText = String.Empty
                Me.ProgressManager.UpdateProgressText()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other updates, this does not test bandProgress for Nothing. It expects the item
    ''' returned by BeginProgress with the same manager.
    ''' </summary>
    Public Sub UpdateProgressTotalRecords(ByVal bandProgress As BandProgressItem, ByVal newTotal As Integer)
        If Me.ProgressManager IsNot Nothing Then
            bandProgress.RecordCount = newTotal
            Me.ProgressManager.UpdateProgressText()
        End If
    End Sub

    Public Sub UpdateProgressText(ByVal bandProgress As BandProgressItem, ByVal newText As String)

        If Me.ProgressManager IsNot Nothing Then

            If bandProgress Is Nothing Then Exit Sub

            bandProgress.AddedText = newText
            Me.ProgressManager.UpdateProgressText()

        End If

    End Sub

    ''' <summary>
    ''' ByRef, so the caller's variable is cleared even when there is no progress manager.
    ''' </summary>
    Public Sub FinishProgressForBand(ByRef bandProgress As BandProgressItem)

        If Me.ProgressManager IsNot Nothing Then Me.ProgressManager.FinishProgressForBand(bandProgress)

        bandProgress = Nothing

    End Sub

    ''' <summary>
    ''' Cell text for PDF and Excel rows. Dates and decimals are built here from the cell value
    ''' rather than taken from the grid's display text. Other cells fall back to the display text.
    ''' </summary>
    Public Function GetTextFromGridCell(ByVal gridRow As UltraGridRow, ByVal gridCol As UltraGridColumn) As String

        If gridCol.DataType Is GetType(DateTime) Then

            ' A value that does not convert to a date gives an empty string. Dates use the
            ' column's Format, or the short date pattern "d" when none is set.
            Dim tempDate As Nullable(Of DateTime) = ConvHelper.DateConvert(gridRow.GetCellValue(gridCol))
            If Not tempDate.HasValue Then
                Return String.Empty
            ElseIf Not gridCol.Format = String.Empty Then

                Return Format(tempDate.Value, gridCol.Format)
            Else
                Return Format$(tempDate.Value, "d")
            End If

        ElseIf gridCol.DataType Is GetType(Decimal) Then

            ' Decimals return the raw value, with no grouping or currency symbol; callers apply
            ' currency formatting themselves. A DBNull value gives an empty string.
            Dim s = gridRow.GetCellValue(gridCol)
            Return s.ToString()

        End If

        ' ********************************************************************
        ' Give boolean values as text as opposed to checkbox graphic.
        ' ********************************************************************
        If gridRow.HasCell(gridCol) Then

            ' Cells drawn with a full editor, such as check boxes, export their value's text (for
            ' example "True") instead of the display text.
            Dim gridCell As UltraGridCell = gridRow.Cells(gridCol)
            If gridCell.CellDisplayStyle = CellDisplayStyle.FullEditorDisplay Then

                Dim s = gridCell.Value
                Return s.ToString()
            End If

        End If

        Return gridRow.GetCellText(gridCol)

    End Function

    ''' <summary>
    ''' Fetches one block of tree rows from the data source for gridRow, starts a background fetch
    ''' for the following block when needed, and wraps the block in a DatasetExportObject.
    ''' nextResult, asyncResult, skipToIndex and lstDataColumns carry state between calls. The
    ''' caller must keep them across its whole row loop, starting from Nothing, Nothing, 0 and
    ''' Nothing.
    ''' </summary>
    Friend Function LoadTreeDataFromSource(ByRef objDataExport As DatasetExportObject,
                                           bandProgress As BandProgressItem,
                                           ByRef nextResult As GridTreeController.UniqueGridTreeController.DelegateFetchFromSource,
                                           ByRef asyncResult As IAsyncResult,
                                           ByRef skipToIndex As Integer,
                                           thisRowData As Infragistics.Win.UltraWinDataSource.UltraDataRow,
                                           uniqueBand As GridTreeController.ZenleMexBand,
                                           ByRef lstDataColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase),
                                           lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase),
                                           gridRow As UltraGridRow,
                                           rowsInBand As RowsCollection) As GridTreeController.UniqueGridTreeController.FetchResult

        UpdateProgressText(bandProgress, "Waiting for data ...")

        Dim resultSet As GridTreeController.UniqueGridTreeController.FetchResult

        ' A pending fetch exists only when the previous call started one for the row at the old
        ' skipToIndex. The caller's loop skips every row below that index, so the first row it
        ' hands in here is that same row, and the pending result belongs to it.
        If nextResult IsNot Nothing Then

            ' ********************************************************************
            ' If using an end invoke object to get data, get the data.
            ' End invoke the asynch fetch.
            ' ********************************************************************
            resultSet = nextResult.EndInvoke(asyncResult)
            ' EndInvoke may be called only once per asynchronous call. Clearing the delegate also
            ' means the next call fetches directly unless a new background fetch is started below.
            nextResult = Nothing

        Else

            ' ********************************************************************
            ' Fetch the data from the server without using an asynch object.
            ' ********************************************************************

            resultSet = m_treeController.LoadData_FetchFromSource(thisRowData, uniqueBand, True, Nothing)

        End If

        ' The next row that still needs data is the one just past this block. Example: a row at
        ' ListIndex 100 whose fetch returns a block of 50 rows sets skipToIndex to 150, so the
        ' caller's loop passes over rows 101 to 149, which the block already covers.
        skipToIndex = gridRow.ListIndex + resultSet.ThisBlockSize

        ' ********************************************************************
        ' Now we have the data, if the operation is asynchronous, prepare the
        ' next fetch.
        ' ********************************************************************

        If rowsInBand.Count > skipToIndex Then

            ' Prefetch the next block on a thread-pool thread while the caller writes this one. If
            ' that row is already initialized, nothing is started and nextResult stays Nothing.
            Dim nextRowData = m_treeController.GridRowDataSource(rowsInBand(skipToIndex))
            If Not (m_treeController.IsRowInitialized(nextRowData)) Then

                ' ********************************************************************
                ' We are asking the band is if has the records loaded for the next
                ' data index.
                ' ********************************************************************

                nextResult = New GridTreeController.UniqueGridTreeController.DelegateFetchFromSource(AddressOf m_treeController.LoadData_FetchFromSource)

                ' No callback is given and a new Object is the state. The IAsyncResult must be
                ' kept in asyncResult until the matching EndInvoke at the top of the next call.
                asyncResult = nextResult.BeginInvoke(nextRowData, uniqueBand, True, Nothing, Nothing, New Object)

            End If

        End If

        UpdateProgressText(bandProgress, If(nextResult Is Nothing, "Building report ...", "Building report and loading data ..."))

        ' ********************************************************************
        ' Use the skipToIndex at the beginning of the for each loop in the method
        ' that uses LoadTreeDataFromSource.  This is a very specific loop
        ' which skips to the end of the last block of data that was fetched
        ' from the server.  No need to re-move/read the same data.
        ' **************************************************************************

        objDataExport = New DatasetExportObject(resultSet.DataSet, m_exportCaption, CoreSettingsManager.GetLocalCurrencySymbol, CoreSettingsManager.GetForeignCurrencySymbol)

        ' The data columns are built once, from the first block's table, and reused for every
        ' later block through the ByRef argument. Later blocks must therefore have the same column
        ' names.
        If lstDataColumns Is Nothing Then

            lstDataColumns = New List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase)

            ' Every item in lstColumns must be a GridExportColumn, or the loop's cast fails.
            For Each gridCol As GridExportColumn In lstColumns

                ' ********************************************************************
                ' Get the data column associated with this grid column.
                ' ********************************************************************
                Dim dCol As DataColumn = objDataExport.TableToExport.Columns(gridCol.GridCol.Key)
                ' DataColumnCollection returns Nothing for an unknown name. A grid column with no
                ' data column of the same key is therefore left out of the export.
                If dCol Is Nothing Then
                    Continue For
                End If

                ' ********************************************************************
                ' If we have the column to add, add it.
                ' ********************************************************************

                Dim newCol = New DataExportColumn(dCol, GetCurrencySymbol())
                ' Copy the grid column's layout so the data rows line up under the headings built
                ' from the grid columns.
                newCol.Width = gridCol.Width
                newCol.BeginNewRow = gridCol.BeginNewRow
                newCol.AbsoluteWidth = gridCol.AbsoluteWidth
                newCol.ExportIndex = gridCol.ExportIndex
                newCol.Format = gridCol.Format

                lstDataColumns.Add(newCol)

            Next

        End If

        ' The PDF and Excel callers dispose resultSet.DataSet once the block has been written.
        Return resultSet

    End Function

    ''' <summary>
    ''' Read from system settings on every call.
    ''' </summary>
    Private Function GetCurrencySymbol() As String

        Return SystemSetting.LoadStandard.GetString("Current_Currency_Symbol")

    End Function

    ''' <summary>
    ''' Writes one section: a grid if there is one; otherwise a chart image, then rich text. A gap
    ''' goes before every section except the first. Returns False when there is nothing to write.
    ''' </summary>
    Public Overrides Function DoPDFExport(ByVal p_exportManager As Unique.CAIRS.Common.ExportBase.UniqueExportBase, ByVal mySection As Infragistics.Documents.Report.Section.ISection, ByVal isFirstSection As Boolean) As Boolean

        ' Kept for the helpers. m_objExportManager receives the row-limit flag, and m_exportOption
        ' decides which child rows are written.
        m_objExportManager = p_exportManager
        m_exportOption = p_exportManager.ExportSetting

        ' ********************************************************************
        ' Add a gap between sections or tabs (if not the first).
        ' ********************************************************************

        Dim exportGrid As UltraGrid = GetExportGrid()
        If exportGrid Is Nothing Then

            ' ********************************************************************
            ' If we have no grids, what's left to export.
            ' ********************************************************************
            If Image IsNot Nothing Then

                ' Chart images get a gap but no caption.
                DoPDFExport_AddGap(mySection, isFirstSection)

                Dim myImage As New Infragistics.Documents.Graphics.Image(Image)

                mySection.AddImage(myImage)

                Return True

            ElseIf m_richText <> String.Empty Then

                DoPDFExport_AddGap(mySection, isFirstSection)

                DoPDFExport_AddCaption(mySection)

                Dim myText As Infragistics.Documents.Report.Text.IText = mySection.AddText
                myText.AddRichContent(m_richText)

                Return True

            End If


        Else

            ' ********************************************************************
            ' If we have a grid, export it.
            ' ********************************************************************

            DoPDFExport_AddGap(mySection, isFirstSection)

            DoPDFExport_AddCaption(mySection)

            ' An AMC grid showing exactly one record is written as a label/value panel. With any
            ' other row count it is exported as a normal table.
            If TypeOf exportGrid.Parent Is AddModifyDisplayControl AndAlso exportGrid.Rows.Count = 1 Then
                ' ********************************************************************
                ' Special case, the grid is an AMC grid and is only showing one record,
                ' export the data in as a summary panel.
                ' ********************************************************************
                Dim amcGrid As AddModifyDisplayControl = DirectCast(exportGrid.Parent, AddModifyDisplayControl)
                ExportToPDF_AmcGrid(amcGrid, mySection)

            Else

                ' ********************************************************************
                ' This is a regular grid, export it.
                ' ********************************************************************

                ExportToPDF_StandardGrid(exportGrid, mySection)

            End If

            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' "&lt;" is escaped before the tags are inserted, so the added &lt;br/&gt; tags survive. CRLF
    ''' is replaced before a lone CR or LF, so a Windows line break becomes one &lt;br/&gt;, not
    ''' two. Example: "a&lt;b" &amp; vbCrLf &amp; "c" becomes "a&amp;lt;b&lt;br/&gt;c".
    ''' </summary>
    Public Shared Function FormatToRichReportText(ByVal rawText As String) As String

        ' ********************************************************************
        ' When we just have text and no need for formatting, we can just replace carriage
        ' returns with html <br/>.
        ' ********************************************************************
        Return rawText.Replace("<", "&lt;").Replace(vbCrLf, "<br/>").Replace(vbCr, "<br/>").Replace(vbLf, "<br/>")

    End Function

    ''' <summary>
    ''' Captions use the standard heading font at 11.5, bold.
    ''' </summary>
    Protected Sub DoPDFExport_AddCaption(mySection As Infragistics.Documents.Report.Section.ISection)

        MyBase.DoPDFExport_AddCaption(mySection, Displays.ApplyStandardHeadingFont(11.5F, System.Drawing.FontStyle.Bold))

    End Sub

    ''' <summary>
    ''' The first section gets no gap, so the report does not open with blank space.
    ''' </summary>
    Protected Sub DoPDFExport_AddGap(mySection As Infragistics.Documents.Report.Section.ISection, isFirstSection As Boolean)

        If isFirstSection Then Exit Sub
        DoPDFExport_AddGap_SetGapProperties(mySection.AddGap)

    End Sub

    Private Sub DoPDFExport_AddGap_SetGapProperties(myGap As Infragistics.Documents.Report.IGap)

        ' Every gap between sections and under headings has the same fixed height of 10.
        myGap.Height = New Infragistics.Documents.Report.FixedHeight(10.0F)

    End Sub

    ''' <summary>
    ''' Two-column table, with labels 20 parts wide and values 80, and one table row per visible
    ''' column. Values come from the grid's first row only; the caller makes sure there is exactly
    ''' one.
    ''' </summary>
    Protected Overridable Sub ExportToPDF_AmcGrid(ByVal amcGrid As AddModifyDisplayControl, mySection As Infragistics.Documents.Report.Section.ISection)

        Dim dataTable As DataTable = amcGrid.DisplayTable

        ' ********************************************************************
        ' For the version of Infragistics as of CAIRS 2.6.1, the default grid
        ' colors are more greenish.  Using them in the report looked shades
        ' of green looked disgusting.  Make the border bands more neutral.
        ' ********************************************************************

        Dim clLightGray As New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.LightGray), 1)
        Dim clWhite As New Infragistics.Documents.Graphics.Pen(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.White), 1)

        Dim myBand As Infragistics.Documents.Report.Band.IBand = mySection.AddBand
        myBand.Margins = New Infragistics.Documents.Report.Margins(0, 0, 5, 0)

        Dim myTable As Infragistics.Documents.Report.Table.ITable = myBand.AddTable

        Dim myRow As Infragistics.Documents.Report.Table.ITableRow
        Dim myCell As Infragistics.Documents.Report.Table.ITableCell

        Dim borderLabelCell = New Infragistics.Documents.Report.Borders(clLightGray, clWhite, clWhite, clLightGray)
        Dim borderDetailCell = New Infragistics.Documents.Report.Borders(clLightGray, clLightGray, clWhite, clLightGray)

        Dim labelBackground = New Infragistics.Documents.Report.Background(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.AliceBlue))

        Dim textStyleDefault = Displays.ApplyStandardReportFont(7.5F, System.Drawing.FontStyle.Regular)
        Dim RelWidthLabel = New Infragistics.Documents.Report.RelativeWidth(20)
        Dim RelWidthDetail = New Infragistics.Documents.Report.RelativeWidth(80)

        For Each uColumn As UltraGridColumn In amcGrid.TheGrid.Rows.Band.Columns

            If uColumn.Hidden Then Continue For

            myRow = myTable.AddRow

            myCell = AddCellToPDF(myRow.AddCell, RelWidthLabel, borderLabelCell)
            myCell.Background = labelBackground
            ' Any " *" in the caption is dropped.
            AddTextToPDF(myCell.AddText, Replace(uColumn.Header.Caption, " *", String.Empty), textStyleDefault)

            myCell = AddCellToPDF(myRow.AddCell, RelWidthDetail, borderDetailCell)

            Dim gridCell As UltraGridCell = amcGrid.TheGrid.Rows(0).Cells(uColumn)
            ' The label and an empty value cell are already added, so a DBNull value leaves the
            ' row with just its label.
            If gridCell.Value Is DBNull.Value Then Continue For

            If gridCell.Column.DataType Is GetType(Boolean) Then

                ' Booleans print as Yes or No.
                AddTextToPDF(myCell.AddText, If(CBool(gridCell.Value), "Yes", "No"), textStyleDefault)

            Else

                AddTextToPDF(myCell.AddText, gridCell.Text, textStyleDefault)

            End If

        Next uColumn

    End Sub

    ''' <summary>
    ''' Hook for derived classes. It is called before the band check, so it runs even for a grid
    ''' with no bands or rows.
    ''' </summary>
    Protected Overridable Sub ExportToPDF_BeforeExportStandardGrid(relatedGrid As UltraGrid, mySection As Infragistics.Documents.Report.Section.ISection)

        ' ********************************************************************
        ' Do nothing.
        ' ********************************************************************

    End Sub

    Private Sub ExportToPDF_StandardGrid(relatedGrid As UltraGrid, mySection As Infragistics.Documents.Report.Section.ISection)

        ExportToPDF_BeforeExportStandardGrid(relatedGrid, mySection)

        If relatedGrid.DisplayLayout.Bands.Count = 0 Then Exit Sub

        If relatedGrid.Rows.Count > 0 Then

            ' A fresh heading stack per grid. Nested bands push and pop their own heading while
            ' their rows are written.
            m_headingManager = New HeadingManager

            Dim thisBand = mySection.AddBand
            ExportToPDF_StandardGrid_AddHeaderText(thisBand)
            Dim totalExported As Integer = 0
            ' totalExported counts weighted rows across all bands of this grid, for the 100000
            ' limit on the tree path.
            ExportToPDF_StandardGrid_DoRows(relatedGrid, relatedGrid.Rows, thisBand, 0, totalExported)
            m_headingManager = Nothing

        End If

    End Sub

    Private Sub ExportToPDF_StandardGrid_AddHeaderText(thisBand As Infragistics.Documents.Report.Band.IBand)

        If Not HasHeadings Then Exit Sub

        Dim textStyleDefault = FontManager.ApplyStandardReportFont(7.5F, System.Drawing.FontStyle.Regular)
        For Each hRow As Unique.CAIRS.Common.ExportBase.HeadingRow In LstHeadingRow
            ' Heading rows that carry HTML go in as rich content. The others are plain text in the
            ' report font.
            If hRow.HasHTMLText Then
                Dim objText As Infragistics.Documents.Report.Text.IText = thisBand.AddText
                objText.AddRichContent(hRow.RawText)
            Else
                textStyleDefault.Font.Name = hRow.Font.Name
                textStyleDefault.Font.Size = hRow.Font.Size
                textStyleDefault.Font.Bold = hRow.Font.Bold
                textStyleDefault.Font.Italic = hRow.Font.Italic
                textStyleDefault.Font.Underline = hRow.Font.Underline
                textStyleDefault.Font.Strikeout = hRow.Font.Strikeout
                AddTextToPDF(thisBand.AddText, hRow.RawText, textStyleDefault)
            End If
        Next

        ' ********************************************************************
        ' Add horizonal rule.
        ' ********************************************************************

        thisBand.AddRule()

        ' ********************************************************************
        '   Space under heading.
        ' ********************************************************************

        DoPDFExport_AddGap_SetGapProperties(thisBand.AddGap)

    End Sub

    ''' <summary>
    ''' Writes one band: a heading table, its rows (recursing into child bands), then closes the
    ''' last padding cell. The band's heading stays on the stack for the whole time, so its rows and
    ''' child bands write into this band's table.
    ''' </summary>
    Private Sub ExportToPDF_StandardGrid_DoRows(relatedGrid As UltraGrid,
                                                rowsInBand As RowsCollection,
                                                thisBand As Infragistics.Documents.Report.Band.IBand,
                                                indentationLevel As Integer, ByRef totalExported As Integer)

        Dim headingInfo As HeadingPDF = ExportToPDF_StandardGrid_DoHeading(relatedGrid, rowsInBand, thisBand, indentationLevel)

        '************************************************************************************
        '* Heading manager will let us know when we should display the column headings        *
        '* when using detail override.                                                       *
        '************************************************************************************

        m_headingManager.AddHeading(headingInfo)
        Try
            ' If the rows return no padding cell, the one made with the heading is kept. Popping
            ' in Finally restores the parent band's heading even when the export throws.
            headingInfo.PaddingCell = If(ExportToPDF_StandardGrid_DoRows_ExportData(relatedGrid, rowsInBand, totalExported), headingInfo.PaddingCell)
        Finally
            m_headingManager.RemoveLastHeading()
        End Try

        ExportToPDF_StandardGrid_ManageLastPaddingCell(headingInfo.PaddingCell, headingInfo.StdBorders)

    End Sub

    Private Function ExportToPDF_StandardGrid_DoHeading(relatedGrid As UltraGrid,
                                                        rowsInBand As RowsCollection,
                                                        thisBand As Infragistics.Documents.Report.Band.IBand,
                                                        Optional indentationLevel As Integer = 0) As HeadingPDF

        Dim headingInfo As New HeadingPDF

        headingInfo.StdBorders = New PDFStandardBorders

        headingInfo.LstColumns = ExportToPDF_StandardGrid_DoRows_CreateExportColumnList(rowsInBand)

        '************************************************************************************
        '* Only indent subsidiary bands.                                                    *
        '************************************************************************************

        If indentationLevel = 0 Then
            headingInfo.Band = thisBand
        Else
            headingInfo.Band = thisBand
            ' Any nested level is treated as 1, so the left margin below is 0 for the top band and
            ' 15 for every child band, whatever its depth.
            indentationLevel = 1
        End If

        headingInfo.Band.Margins = New Infragistics.Documents.Report.Margins(indentationLevel * 15, 0, 5, 0)

        headingInfo.Table = thisBand.AddTable

        '************************************************************************************
        '* We could use that same collection each time, but it's easier just to create a    *
        '* new object each time.  Expenses are negligible.                                  *
        '************************************************************************************

        headingInfo.PaddingCell = ExportToPDF_StandardGrid_DoRows_ExportHeading(headingInfo.LstColumns, headingInfo.Table, headingInfo.StdBorders)
        Return headingInfo

    End Function

    Private Function ExportToPDF_StandardGrid_DoRows_CreateExportColumnList(rowsInBand As RowsCollection) As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase)

        Dim lstColumns As New List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase)

        '************************************************************************************
        '* If this is a group by band, set special-case summary line.                       *
        '************************************************************************************

        If rowsInBand.Count > 0 AndAlso rowsInBand(0).IsGroupByRow Then

            ' A group-by band is exported as one full-width column, and its rows print their group
            ' descriptions.
            Dim newCol = New GridExportColumn("Summary Information", 100)
            lstColumns.Add(newCol)
            Return lstColumns

        End If

        Dim pdfUtilitiesObject = New ExportListProperties

        For Each column As UltraGridColumn In rowsInBand.Band.Columns

            '************************************************************************************
            '* Don't show manually-hidden columns unless we want to see them.                    *
            '************************************************************************************
            If column.Hidden Then
                ' A hidden column is exported only if its key is in m_visibleFlds. Without that
                ' list, hidden columns are always left out.
                If m_visibleFlds IsNot Nothing Then
                    If Not m_visibleFlds.Contains(column.Key) Then Continue For
                Else
                    Continue For
                End If
            End If

            '************************************************************************************
            '* Don't export any columns that were purposefully hidden for the export.           *
            '************************************************************************************

            If column.Width = 0 Then Continue For

            '************************************************************************************
            '* Add the column to the list                                                       *
            '************************************************************************************
            Dim newCol As GridExportColumn = New GridExportColumn(column)
            ' Columns reaching here are visible or listed, and have a non-zero width; a zero-width
            ' column is skipped even when listed.
            DoPDFExport_AddExportColumn(lstColumns, newCol, pdfUtilitiesObject)

        Next

        Return lstColumns

    End Function

    Private Function ExportToPDF_StandardGrid_DoRows_ExportData(relatedGrid As UltraGrid,
                                                                rowsInBand As RowsCollection,
                                                                ByRef totalExported As Integer) As Infragistics.Documents.Report.Table.ITableCell

        ' ********************************************************************
        ' Grid controls are considered to have all of their data available
        ' all times.  Grid trees are swapped in and out by a
        ' grid tree controller since their data can be so large.
        ' ********************************************************************
        If TreeController Is Nothing Then
            ' ********************************************************************
            ' This is a grid control.  Handle the export based on the band
            ' of the datasource. Assume all data for the band (if any) is
            ' available.
            ' ********************************************************************

            Return ExportToPDF_StandardGrid_DoRows__ExportGrid(relatedGrid, rowsInBand, totalExported)
        Else
            ' ********************************************************************
            ' This is a grid tree control.  Handle the export based on the band
            ' of the data that was used to load the band.  Some bands may
            ' be empty and the grid tree controller will have to load the
            ' data from the server.
            ' ********************************************************************

            Return ExportToPDF_StandardGrid_DoRows__ExportTree(relatedGrid, rowsInBand, totalExported)

        End If

    End Function

    ''' <summary>
    ''' Plain grids hold every row in memory. No row limit is applied on this path; only the tree
    ''' path checks totalExported.
    ''' </summary>
    Private Function ExportToPDF_StandardGrid_DoRows__ExportGrid(relatedGrid As UltraGrid,
                                                                 rowsInBand As RowsCollection,
                                                                 ByRef totalExported As Integer) As Infragistics.Documents.Report.Table.ITableCell


        Dim paddingCell As Infragistics.Documents.Report.Table.ITableCell = Nothing
        Dim textStyleDefault = Displays.ApplyStandardReportFont(7.5F, System.Drawing.FontStyle.Regular)

        For Each gridRow As UltraGridRow In rowsInBand

            ' ********************************************************************
            ' Process the row of data.  Still need to figure out what to do
            ' with the heading in PDF context.
            ' ********************************************************************

            ExportToPDF_StandardGrid_DoRows_ExportData_SingleRow(textStyleDefault, relatedGrid, gridRow, paddingCell)

            ' ********************************************************************
            ' If we need to get into child bands, manage the process for that.
            ' ********************************************************************
            ExportToPDF_StandardGrid_DoRows_ExportData_ManageChildRows(gridRow, paddingCell, relatedGrid, totalExported)

        Next

        Return paddingCell

    End Function

    Private Function ExportToPDF_StandardGrid_DoRows__ExportTree(relatedGrid As UltraGrid,
                                                                 rowsInBand As RowsCollection,
                                                                 ByRef totalExported As Integer) As Infragistics.Documents.Report.Table.ITableCell

        Dim relatedBand As GridTreeController.ZenleMexBand = TreeController.PrimaryBand.GetChildBandByKey(rowsInBand.Band.Key)

        Dim bandProgress As BandProgressItem = BeginProgress(rowsInBand.Count)

        Try

            ' With no row manager, the rows are exported as they stand. Otherwise the manager says
            ' whether this band's child data is already loaded.
            Dim rowManager As GridTreeController.UniqueRowManager = m_treeController.RowManagerForGridRow(rowsInBand.ParentRow)

            ' ********************************************************************
            ' Handle the top-level special-case.
            ' ********************************************************************
            Dim onLastRowInBand As Boolean
            If rowManager Is Nothing Then
                onLastRowInBand = True
            Else
                onLastRowInBand = rowManager.IsChildRowDataInitialized(relatedBand) '"relatedBand" is a bit of a misnomer here
            End If

            If onLastRowInBand Then

                Return ExportToPDF_StandardGrid_DoRows__ExportTree_FromRows(relatedGrid, rowsInBand, bandProgress, relatedBand, totalExported)

            Else
                ' ********************************************************************
                ' We need the data from the server.  Make the decision here on whether
                ' to use the standard band sort or the data source band sort.
                ' ********************************************************************

                ' ********************************************************************
                ' If we are using the standard band sort, we need to get all of the
                ' data for this band.
                ' ********************************************************************

                If rowsInBand.Count > 0 Then

                    Dim firstGridRow As UltraGridRow = rowsInBand(0)
                    Dim firstRowData = m_treeController.GridRowDataSource(firstGridRow)

                    ' The tree controller loads the band's data through its first row. The band is
                    ' then written from the grid rows either way.
                    m_treeController.ManageCellDataRequested_LoadData(firstRowData, True)

                End If

                ' The progress total is reset to the band's row count after the load.
                UpdateProgressTotalRecords(bandProgress, rowsInBand.Count)

                Return ExportToPDF_StandardGrid_DoRows__ExportTree_FromRows(relatedGrid, rowsInBand, bandProgress, relatedBand, totalExported)

            End If

        Finally
            FinishProgressForBand(bandProgress)
        End Try

    End Function

    ''' <summary>
    ''' Writes a tree band row by row. Rows already loaded are written from the grid. Rows not yet
    ''' loaded are fetched first, either as the whole parent collection or, with server-side sort
    ''' and no child bands, block by block straight from the data source.
    ''' </summary>
    Private Function ExportToPDF_StandardGrid_DoRows__ExportTree_FromRows(relatedGrid As UltraGrid,
                                                                          rowsInBand As RowsCollection,
                                                                          bandProgress As BandProgressItem,
                                                                          uniqueBand As GridTreeController.ZenleMexBand,
                                                                          ByRef totalExported As Integer) As Infragistics.Documents.Report.Table.ITableCell

        Dim paddingCell As Infragistics.Documents.Report.Table.ITableCell = Nothing
        Dim textStyleDefault = Displays.ApplyStandardReportFont(7.5F, System.Drawing.FontStyle.Regular)

        Dim skipToIndex As Integer = 0

        ' ********************************************************************
        ' Use at the beginning for a very special case involving loading from
        ' the data source.  See notes in the method below.
        ' ********************************************************************
        Dim nextResult As GridTreeController.UniqueGridTreeController.DelegateFetchFromSource = Nothing

        ' ********************************************************************
        ' Hold a reference to the end invoke object until the fetch completes.
        ' ********************************************************************
        Dim asyncResult As IAsyncResult = Nothing

        ' ********************************************************************
        ' ManageGridData will return a list of columns if necessary.  This variable
        ' holds on to it once it's returned.  Pass it as a ByRef argument to ManageGridData
        ' when necessary
        ' ********************************************************************
        Dim lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase) = Nothing
        ' Each row counts as a number of units based on the band's width: one unit per three
        ' exported columns, and at least one. Example: 10 columns count 3 per row and 2 columns
        ' count 1, so wide reports reach the 100000 limit after fewer rows.
        Dim rowsPerPage = Math.Max(1, m_headingManager.LastHeading.LstColumns.Count \ 3)

        For Each gridRow As UltraGridRow In rowsInBand

            Dim gridRowIndex = gridRow.ListIndex
            Dim thisRowData = TreeController.GridRowDataSource(gridRow)

            UpdateProgress(bandProgress, gridRowIndex)

            ' ********************************************************************
            ' If we are dealing with the last export line, this is a good place
            ' to update the running totals.
            ' ********************************************************************

            totalExported += rowsPerPage

            ' ********************************************************************
            ' I need to skip to the end of the data I just loaded.  Otherwise,
            ' I'm going to try to load the rows twice.
            ' ********************************************************************
            If skipToIndex > gridRowIndex Then Continue For

            ' totalExported is raised before the skip test, so rows covered by a fetched block
            ' still count. The first row of each band is always written. After that, the export
            ' stops at 100000 units and sets MaximumRecordsExceeded on the export manager.
            If totalExported >= 100000 AndAlso gridRowIndex > 0 Then
                m_objExportManager.MaximumRecordsExceeded = True
                If nextResult IsNot Nothing Then
                    nextResult.EndInvoke(asyncResult).DataSet.Dispose()
                    nextResult = Nothing
                End If
                Exit For
            End If

            If Not (m_treeController.IsRowInitialized(thisRowData)) Then

                ' Child bands need the whole parent collection loaded, so that each row's children
                ' exist in the grid.
                If uniqueBand.HasChildBand Then

                    ' ********************************************************************
                    ' This band has child bands.  We will have to get all the data for the
                    ' parent collection in order to render the child bands.
                    ' ********************************************************************

                    If Not TreeController.FetchAllDataFromServer(thisRowData.ParentCollection, False, ProgressManager) Then

                        ' ********************************************************************
                        ' If the user decides not to sort the band, exit without attempting
                        ' to export.
                        ' ********************************************************************
                        Return paddingCell

                    End If

                    ' After loading at row 0, the band is restarted through ExportData so it is
                    ' written from the loaded data, and this loop is abandoned. That call writes
                    ' the band summary itself. At a later row, execution falls through and writes
                    ' this row.
                    If gridRowIndex = 0 Then

                        Return ExportToPDF_StandardGrid_DoRows_ExportData(relatedGrid, rowsInBand, totalExported)

                    End If

                Else


                    ' Server-side sort without child bands writes this row's whole block straight
                    ' from the fetched data. Continue For then skips the single-row export,
                    ' because the block already holds this row.
                    If TreeController.UseServerSideSort Then

                        ' ********************************************************************
                        ' Call a method to get the data from the parent row and have the tree
                        ' controller update the parent band automatically.
                        ' ********************************************************************

                        ExportToPDF_StandardGrid_DoRows__ExportTree__FromSource(bandProgress, nextResult, asyncResult, skipToIndex, thisRowData, uniqueBand, lstColumns, paddingCell, gridRow, rowsInBand)

                        ' ********************************************************************
                        ' If this is the first pass through, return to the table control
                        ' to build out the table and other control structures.
                        ' ********************************************************************

                        Continue For

                    ElseIf gridRowIndex = 0 Then

                        ' ********************************************************************
                        ' We now have all the data we need.  Exit to allow the grid to constructed
                        ' with the data.
                        ' ********************************************************************

                        ' ********************************************************************
                        ' In this instance, if the fetch of all the data fails, exit the sub.
                        ' The FetchAll... method displays an error message.
                        ' ********************************************************************
                        If Not TreeController.FetchAllDataFromServer(thisRowData.ParentCollection, False, ProgressManager) Then
                            Return paddingCell
                        End If

                        ' ********************************************************************
                        ' We now have all the data we need.  Exit to allow the grid to constructed
                        ' with the data.
                        ' ********************************************************************

                        Return ExportToPDF_StandardGrid_DoRows_ExportData(relatedGrid, rowsInBand, totalExported)

                    End If

                    '********************************************************************************************
                    '* Load all the band for the parent row so we can keep track of the running total numbers. *
                    '********************************************************************************************
                    If Not TreeController.FetchAllDataFromServer(thisRowData.ParentCollection, False, ProgressManager) Then
                        ' ********************************************************************
                        ' If the user decides not to sort the band, exit without attempting
                        ' to export.
                        ' ********************************************************************
                        Exit For
                    End If

                End If

            End If

            ' ********************************************************************
            ' Export one row (plus any PDF headings).
            ' ********************************************************************

            ExportToPDF_StandardGrid_DoRows_ExportData_SingleRow(textStyleDefault, relatedGrid, gridRow, paddingCell)

            ' ********************************************************************
            ' If we need to get into child bands, manage the process for that.
            ' ********************************************************************
            ExportToPDF_StandardGrid_DoRows_ExportData_ManageChildRows(gridRow, paddingCell, relatedGrid, totalExported)

        Next

        ' The summary is also written after the Exit For above, but not after the early Return
        ' paths.
        ExportToPDF_StandardGrid_Do_ExportData_Summary(textStyleDefault, rowsInBand, paddingCell)

        ' ********************************************************************
        ' Assure that label is cleared.
        ' ********************************************************************
        UpdateProgressText(bandProgress, String.Empty)

        Return paddingCell

    End Function

    Private Sub ExportToPDF_StandardGrid_DoRows__ExportTree__FromSource(bandProgress As BandProgressItem,
                                                                        ByRef nextResult As GridTreeController.UniqueGridTreeController.DelegateFetchFromSource,
                                                                        ByRef asyncResult As IAsyncResult,
                                                                        ByRef skipToIndex As Integer,
                                                                        thisRowData As Infragistics.Win.UltraWinDataSource.UltraDataRow,
                                                                        uniqueBand As GridTreeController.ZenleMexBand,
                                                                        ByRef lstDataColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase),
                                                                        ByRef paddingCell As Infragistics.Documents.Report.Table.ITableCell,
                                                                        gridRow As UltraGridRow,
                                                                        rowsInBand As RowsCollection)


        Dim objDataExport As DatasetExportObject = Nothing
        Dim resultSet = LoadTreeDataFromSource(objDataExport,
                                               bandProgress,
                                               nextResult,
                                               asyncResult,
                                               skipToIndex,
                                               thisRowData,
                                               uniqueBand,
                                               lstDataColumns,
                                               m_headingManager.LastHeading.LstColumns,
                                               gridRow,
                                               rowsInBand)

        ' Every row of the block is written into the current band's table. The returned padding
        ' cell replaces the caller's.
        paddingCell = objDataExport.ExportToPDF_StandardGrid_DoRows_ExportData(lstDataColumns,
                                                                               m_headingManager.LastHeading.Table,
                                                                               m_headingManager.LastHeading.StdBorders,
                                                                               objDataExport.TableToExport,
                                                                               m_headingManager.LastHeading.Band
                                                                               )

        ' The block's rows are in the report now, and the DataSet is not used again.
        resultSet.DataSet.Dispose()

    End Sub

    Private Sub ExportToPDF_StandardGrid_DoRows_ExportData_SingleRow(textStyle As Infragistics.Documents.Report.Text.Style, relatedGrid As UltraGrid, gridRow As UltraGridRow, ByRef paddingCell As Infragistics.Documents.Report.Table.ITableCell)

        Dim myRow As Infragistics.Documents.Report.Table.ITableRow
        Dim myCell As Infragistics.Documents.Report.Table.ITableCell
        Dim myText As Infragistics.Documents.Report.Text.IText

        Dim borderCell = m_headingManager.LastHeading.StdBorders.BorderCell
        Dim cellText As String

        ' Currency settings are read for every row. With foreign currency turned off, columns
        ' marked foreign use the current symbol too.
        Dim curCurrencySymbol As String = SystemSetting.LoadStandard.GetString("Current_Currency_Symbol")
        Dim frnCurrencySymbol As String = SystemSetting.LoadStandard.GetString("Foreign_Currency_Symbol")
        Dim useFrnCurrency As Boolean = SystemSetting.LoadStandard.GetBoolean("Use_Foreign_Currency", False)
        Dim passCurrencySymbol As String

        If Not useFrnCurrency Then
            frnCurrencySymbol = curCurrencySymbol
        End If

        ' Group-by rows print their description in bold across the full width. Rows that are
        ' neither group-by rows nor data rows write nothing.
        If gridRow.IsGroupByRow Then

            ' ********************************************************************
            ' Use the standard font, but make it in bold for export.
            ' ********************************************************************

            Dim boldedTextStyle = Displays.ApplyStandardReportFont(7.5F, System.Drawing.FontStyle.Regular)
            boldedTextStyle.Font.Bold = True

            myRow = m_headingManager.LastHeading.Table.AddRow
            myCell = AddCellToPDF(myRow.AddCell, New Infragistics.Documents.Report.RelativeWidth(100), borderCell)
            myText = AddTextToPDF(myCell.AddText, gridRow.Description, boldedTextStyle)

        ElseIf Not gridRow.IsDataRow Then

            Exit Sub

        Else

            myRow = m_headingManager.LastHeading.Table.AddRow

            ' The padding cell is reset for each data row and handed to AddTextToCell by
            ' reference.
            paddingCell = Nothing
            Dim borderFullPaddingCell = m_headingManager.LastHeading.StdBorders.BorderFullPaddingCell

            For Each gridExportColumn As GridExportColumn In m_headingManager.LastHeading.LstColumns

                cellText = GetTextFromGridCell(gridRow, gridExportColumn.GridCol)
                Dim alignment As Nullable(Of Infragistics.Documents.Report.Alignment) = Nothing

                ' Decimal columns are right-aligned. A non-empty value is reformatted with a
                ' currency symbol when the column is currency and its caption is not excluded. A
                ' caption containing "foreign", in any letter case, takes the foreign symbol.
                If gridExportColumn.GridCol.DataType Is GetType(Decimal) Then

                    alignment = Infragistics.Documents.Report.Alignment.Right

                    If cellText IsNot String.Empty Then
                        If Not Properties.IsFieldNameToExclude(gridExportColumn.Caption) AndAlso (gridExportColumn.IsCurrency OrElse Properties.IsCurrencyFieldName(gridExportColumn.Caption)) Then

                            If InStr(gridExportColumn.Caption, "foreign", CompareMethod.Text) > 0 Then
                                passCurrencySymbol = frnCurrencySymbol
                            Else
                                passCurrencySymbol = curCurrencySymbol
                            End If

                            ' The text from GetTextFromGridCell is parsed back into a number and
                            ' formatted with the chosen symbol.
                            Dim numericCurrencyValue = CreateCurrencyExportValue(cellText)
                            cellText = Format$(numericCurrencyValue.Value, UCConstants.Currency.decimalDigitOpt(passCurrencySymbol, True))

                        End If
                    End If

                End If

                gridExportColumn.AddTextToCell(cellText, myRow, m_headingManager.LastHeading.Table, borderCell, m_headingManager.LastHeading.StdBorders, borderFullPaddingCell, paddingCell, textStyle, alignment)

            Next

        End If

    End Sub

    ''' <summary>
    ''' Adds one summary row under the band's rows when the band has summary values. Columns with a
    ''' summary get an AliceBlue background; the others get a plain empty cell.
    ''' </summary>
    Private Sub ExportToPDF_StandardGrid_Do_ExportData_Summary(textStyle As Infragistics.Documents.Report.Text.Style, rowsInBand As RowsCollection, ByRef paddingCell As Infragistics.Documents.Report.Table.ITableCell)

        If rowsInBand.SummaryValues.Count = 0 Then Exit Sub
        Dim countSummaryValues = rowsInBand.SummaryValues.Count

        Dim myRow As Infragistics.Documents.Report.Table.ITableRow

        Dim borderCell = m_headingManager.LastHeading.StdBorders.BorderCell
        Dim cellText As String

        myRow = m_headingManager.LastHeading.Table.AddRow

        paddingCell = Nothing
        Dim borderFullPaddingCell = m_headingManager.LastHeading.StdBorders.BorderFullPaddingCell
        Dim background = New Infragistics.Documents.Report.Background(New Infragistics.Documents.Graphics.Color(System.Drawing.Color.AliceBlue))

        For Each gridExportColumn As GridExportColumn In m_headingManager.LastHeading.LstColumns

            ' ********************************************************************
            ' Find the summary for this column.
            ' ********************************************************************
            cellText = GetSummaryText(gridExportColumn, rowsInBand, countSummaryValues)
            Dim alignment As Nullable(Of Infragistics.Documents.Report.Alignment) = Nothing

            If gridExportColumn.GridCol.DataType Is GetType(Decimal) Then
                alignment = Infragistics.Documents.Report.Alignment.Right
            End If

            If cellText = String.Empty Then
                gridExportColumn.AddTextToCell(cellText, myRow, m_headingManager.LastHeading.Table, borderCell, m_headingManager.LastHeading.StdBorders, borderFullPaddingCell, paddingCell, textStyle, alignment)
            Else
                gridExportColumn.AddTextToCell(cellText, myRow, m_headingManager.LastHeading.Table, borderCell, m_headingManager.LastHeading.StdBorders, borderFullPaddingCell, paddingCell, textStyle, background, alignment)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns the first summary whose source column has this column's key, or an empty string.
    ''' Example: with a Sum and an Average both on "Amount", only the first is shown.
    ''' </summary>
    Private Function GetSummaryText(exCol As GridExportColumn, rowsInBand As RowsCollection, count As Integer) As String

        Dim colKey = exCol.GridCol.Key

        For i As Integer = 0 To count - 1
            If colKey = rowsInBand.SummaryValues(i).SummarySettings.SourceColumn.Key Then Return rowsInBand.SummaryValues(i).SummaryText
        Next

        Return String.Empty

    End Function

    Private Sub ExportToPDF_StandardGrid_DoRows_ExportData_ManageChildRows(gridRow As UltraGridRow, ByRef paddingCell As Infragistics.Documents.Report.Table.ITableCell, relatedGrid As UltraGrid, ByRef totalExported As Integer)

        '************************************************************************************
        '* Don't get into child rows for the detail-only report.                            *
        '************************************************************************************
        If m_exportOption = ExportOption.DetailOnly Then Exit Sub

        '************************************************************************************
        '* Don't bother with a child band that isn't there.                                 *
        '************************************************************************************
        If Not gridRow.HasChild Then Exit Sub

        '************************************************************************************
        '* If we're only exporting expanded bands, only show the expanded rows.             *
        '************************************************************************************
        If m_exportOption = ExportOption.ExportOnlyExpandedBands AndAlso Not gridRow.IsExpanded Then Exit Sub

        ' x is the same object LastHeading returns. The changes made to x at the end of this
        ' method therefore change where this band's later rows are written.
        Dim x = m_headingManager.LastHeading
        Dim firstChild As Boolean

        '************************************************************************************
        '* Use a vertical stack rather than a table in a cell to save space.                *
        '************************************************************************************
        For Each childBand As UltraGridChildBand In gridRow.ChildBands
            If childBand.Rows.Count > 0 Then

                ' Before a child band is inserted, the current padding cell takes the
                ' middle-border style.
                If paddingCell IsNot Nothing Then
                    paddingCell.Borders = m_headingManager.LastHeading.StdBorders.BorderMiddlePaddingCell
                End If
                ' Each child band goes into its own nested report band at indentation level 1.
                ExportToPDF_StandardGrid_DoRows(relatedGrid, childBand.Rows, x.Band.AddBand, 1, totalExported)
                firstChild = True

            End If
        Next

        ' Unless this is the last row of its collection, a new band and table are started under
        ' the child bands, with the same columns and a repeated heading, for the following sibling
        ' rows. The last row's padding cell is closed by ExportToPDF_StandardGrid_DoRows instead.
        If firstChild AndAlso gridRow.Index < gridRow.ParentCollection.Count - 1 Then
            '************************************************************************************
            '* Every row in the parent band gets its own child band.                            *
            '************************************************************************************
            ', the last child band in the band is folowed by padding cell.

            x.Band = x.Band.AddBand
            x.Band.Margins = New Infragistics.Documents.Report.Margins(0, 0, 5, 0)
            x.Table = x.Band.AddTable
            x.PaddingCell = ExportToPDF_StandardGrid_DoRows_ExportHeading(x.LstColumns, x.Table, x.StdBorders)
        End If

    End Sub

#Region "EXCEL EXPORT"

    ''' <summary>
    ''' Rich text or any grid can go to Excel. Chart-only items cannot.
    ''' </summary>
    Public Overrides ReadOnly Property ExcelExportSupported As Boolean
        Get

            ' ********************************************************************
            ' If we have richtext specified, this export item can be exported
            ' ********************************************************************
            If m_richText <> String.Empty Then Return True

            ' ********************************************************************
            ' If we have a grid to export, we can export it.
            ' ********************************************************************
            Dim grid = GetExportGrid()
            Return grid IsNot Nothing

        End Get
    End Property

    Public Overrides Sub DoExcelExport_ExportData(sheet As WorkSheet)

        Dim exportGrid As UltraGrid = GetExportGrid()

        If exportGrid Is Nothing Then

            ' ********************************************************************
            ' If we can't find a grid to export, check for rich text.
            ' ********************************************************************
            If m_richText <> String.Empty Then

                ' ********************************************************************
                ' If we are dealing with text embedded with simple HTML, create
                ' a text version for Excel.
                ' ********************************************************************
                Dim richTextString = StripHtmlFromText(m_richText)
                ' < and > are restored only after the tags are stripped, so escaped text is not
                ' taken for a tag.
                richTextString = AddReadableCharactersBack(richTextString)
                ' ********************************************************************
                ' Deal with the special case for export of the definition descriptions.
                ' ********************************************************************
                ExportSpecialCase(sheet, richTextString)

                Return

            Else

                ' Reached only when there is neither a grid nor rich text, which
                ' ExcelExportSupported also reports as unsupported.
                Throw New ApplicationException("There is no grid to export.  Export to excel not supported in this context.")

            End If

        End If

        ' Same one-record AMC rule as the PDF export.
        If TypeOf exportGrid.Parent Is AddModifyDisplayControl AndAlso exportGrid.Rows.Count = 1 Then
            ' ********************************************************************
            ' Special case, the grid is an AMC grid and is only showing one record,
            ' export the data in as a summary panel.
            ' ********************************************************************
            Dim amcGrid As AddModifyDisplayControl = DirectCast(exportGrid.Parent, AddModifyDisplayControl)
            ExportToExcel_AmcGrid(amcGrid, sheet)

        Else

            ' ********************************************************************
            ' This is a regular grid, export it.
            ' ********************************************************************
            Dim exportDetailLines As Boolean = True

            ' Detail-only on a grouped grid writes just the group descriptions, through
            ' ExportToExcel_GroupByGridFlat. Otherwise the full grid is written.
            If ExportManager.ExportSetting = ExportOption.DetailOnly Then

                ' ********************************************************************
                ' ExportDetailOnly = True indicates we should only export detail lines.  If we are
                ' in this situation AND we are dealing with a grid grouped by something, turn
                ' off the export of detail lines
                ' ********************************************************************
                If exportGrid.Rows.Count > 0 Then

                    If exportGrid.Rows(0).IsGroupByRow Then
                        exportDetailLines = False
                    End If

                End If
            End If

            If exportDetailLines Then
                ExportToExcel_StandardGrid(sheet)
            Else
                ExportToExcel_GroupByGridFlat(sheet)
            End If

        End If

    End Sub

    ''' <summary>
    ''' The three-break pattern must be replaced before the single one, or it would become three
    ''' line breaks. Every other tag, matched lazily one at a time, becomes a space. Example:
    ''' "a&lt;br/&gt;&lt;br/&gt;&lt;br/&gt;&lt;b&gt;b&lt;/b&gt;" gives "a" &amp; vbCrLf &amp; vbCrLf
    ''' &amp; " b" after trimming.
    ''' </summary>
    Private Function StripHtmlFromText(richTextString As String) As String

        richTextString = Regex.Replace(richTextString, "<br/><br/><br/>", vbCrLf & vbCrLf)
        richTextString = Regex.Replace(richTextString, "<br/>", vbCrLf)
        richTextString = Regex.Replace(richTextString, "<.*?>", " ")
        Return richTextString.Trim

    End Function

    Private Function AddReadableCharactersBack(stringToFix As String) As String

        stringToFix = stringToFix.Replace("&lt;", "<")
        stringToFix = stringToFix.Replace("&gt;", ">")
        Return stringToFix

    End Function

    ''' <summary>
    ''' Column widths are set only if the sheet has none yet. Then a single row is written: the
    ''' sheet name as a header cell, and the text in a wrapping cell.
    ''' </summary>
    Private Sub ExportSpecialCase(sheet As WorkSheet, htmlFreeRichText As String)

        If sheet.ColSettings Is Nothing Then
            sheet.ColumnWidthsForExportFromAmcGrid()
            sheet.AdjustColumnWidth()
        End If

        sheet.AddRow(Nothing)
        sheet.AddCell(sheet.Name, CellStyles.HeaderSimple)

        ExportSpecialCase_Data(sheet, htmlFreeRichText)
        sheet.FinishRow()

    End Sub

    Private Sub ExportSpecialCase_Data(sheet As WorkSheet, htmlFreeRichText As String)

        sheet.AddCell(RemoveInvalidXlsxExportChars(htmlFreeRichText), CellStyles.TextWrap)

    End Sub

    ''' <summary>
    ''' Replaces control characters 0 to 31 with spaces, keeping tab, LF and CR. XML 1.0, the format
    ''' inside an xlsx file, allows only those three below 32. Nothing or an empty string is
    ''' returned unchanged.
    ''' </summary>
    Private Function RemoveInvalidXlsxExportChars(rawText As String) As String

        If String.IsNullOrEmpty(rawText) Then Return rawText

        For i As Integer = 0 To 31
            If i = &H9 OrElse i = &HA OrElse i = &HD Then
                '************************************************************************************
                '* Per W3C guidelines, Newline/Carriage Return/Tab are valid in XML.               *
                '************************************************************************************
                Continue For
            End If

            rawText = rawText.Replace(Chr(i), " "c)
        Next

        Return rawText

    End Function

    ''' <summary>
    ''' One sheet row per visible column: a caption cell, then a value cell from the grid's only
    ''' row. Returns the last visible column's position among the exported columns, or 0 when none
    ''' is visible. Example: five columns with column 1 hidden return 4 - 1 = 3.
    ''' </summary>
    Protected Function ExportToExcel_AmcGrid(amcGrid As AddModifyDisplayControl, sheet As WorkSheet) As Integer

        ' ********************************************************************
        ' These columns will be inset one to make the formatting of the grid
        ' look good.  Create a variable to store the amount we inset.
        ' ********************************************************************
        Dim rows As RowsCollection = amcGrid.TheGrid.Rows
        Dim cols As ColumnsCollection = rows.Band.Columns
        Dim row As UltraGridRow = rows(0)

        ' ********************************************************************
        ' Number of columns not exported (so if there are hidden columns, we
        ' can shift the columns correctly.
        ' ********************************************************************
        Dim colsNotExported As Integer = 0

        ' ********************************************************************
        ' Create the row for the header labels.
        ' ********************************************************************
        sheet.ColumnWidthsForExportFromAmcGrid()
        sheet.AdjustColumnWidth()

        ' ********************************************************************
        ' Cycle through the visible columns in the grid, adding a row
        ' to the spreadsheet for each one.
        ' ********************************************************************
        Dim exportColumnIndex As Integer = 0
        Dim textToExport As String = String.Empty

        For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In cols

            ' ********************************************************************
            ' If we are hidden, don't export
            ' ********************************************************************
            If col.Hidden Then

                colsNotExported += 1
                Continue For
            End If

            ' ********************************************************************
            ' Get the display column in this grid.
            ' ********************************************************************
            sheet.AddRow(Nothing)

            ' ********************************************************************
            ' The column index will likely change the later on in realworld
            ' model.
            ' ********************************************************************
            exportColumnIndex = col.Index - colsNotExported

            ' ********************************************************************
            ' Add the column number and text and the go to the next row.
            ' ********************************************************************
            textToExport = col.Header.Caption
            textToExport = ReplaceInvalidExcelExportChars(textToExport)
            sheet.AddCell(textToExport, CellStyles.HeaderSimple)

            ' ********************************************************************
            ' The column index will likely change the later on in realworld
            ' model.
            ' ********************************************************************
            textToExport = row.Cells(col).Text
            textToExport = ReplaceInvalidExcelExportChars(textToExport)
            sheet.AddCell(textToExport, CellStyles.DataWrapBottom)
            sheet.FinishRow()

        Next col

        Return exportColumnIndex

    End Function

    ''' <summary>
    ''' With VisibleFields set, exactly the listed keys are exported, hidden or not, and visible
    ''' columns missing from the list are dropped. Without it, all visible columns are exported.
    ''' ExportIndex counts only exported columns and assumes band columns come in Index order.
    ''' Example: columns 0 to 3 with column 1 left out get indexes 0, 1, 2. Unlike the PDF list,
    ''' zero-width columns are not filtered here.
    ''' </summary>
    Private Function ExportToExcel_StandardGrid_GetHeadingColumns(bandColumns As ColumnsCollection) As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase)

        Dim hiddenCount As Integer = 0
        Dim columnList As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase) = New List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase)
        For Each col As UltraGridColumn In bandColumns
            '************************************************************************************
            '* Determine whether we should export a particular column heading.                  *
            '************************************************************************************
            Dim showHeading As Boolean = False

            If col.Hidden Then
                '************************************************************************************
                '* Show the column header if this is a column we purposfully showed.                *
                '************************************************************************************
                If Me.VisibleFields IsNot Nothing Then
                    If VisibleFields.Contains(col.Key) Then
                        showHeading = True
                    End If
                End If
            Else
                If Me.VisibleFields IsNot Nothing Then
                    If VisibleFields.Contains(col.Key) Then showHeading = True
                Else
                    showHeading = True
                End If
            End If

            ' ********************************************************************
            ' If we get through to here, the column is to be exported.  Export
            ' it here.
            ' ********************************************************************
            If showHeading Then
                Dim columnIndex = col.Index - hiddenCount
                Dim newCol = New GridExportColumn(col)
                newCol.ExportIndex = columnIndex
                columnList.Add(newCol)
            Else
                '************************************************************************************
                '* If a column is not exported, we keep track of it to make sure we                *
                '* export data into the correct column.                                            *
                '************************************************************************************
                hiddenCount += 1
            End If

        Next col

        Return columnList

    End Function

    ''' <summary>
    ''' A grid is expected here; DoExcelExport_ExportData only calls this after GetExportGrid
    ''' returned one.
    ''' </summary>
    Private Sub ExportToExcel_StandardGrid(sheet As WorkSheet)

        Dim relatedGrid As UltraGrid = GetExportGrid()

        If relatedGrid.DisplayLayout.Bands.Count = 0 Then Exit Sub

        Dim exportRowIndex As Integer = 0

        ExportToExcel_StandardGrid_DoRows(sheet, relatedGrid.Rows, exportRowIndex, 0)

    End Sub

    Private Sub ExportToExcel_StandardGrid_DoRows(sheet As WorkSheet, rows As RowsCollection, ByRef exportRowIndex As Integer, indentLevel As Integer)

        ' The limit is checked as if one more row were written, before any of this band goes out.
        If ExportToExcel__CheckIfAtMaxRows(exportRowIndex + 1) Then
            Exit Sub
        End If

        Dim lstColumns = ExportToExcel_StandardGrid_GetHeadingColumns(rows.Band.Columns)
        Dim levelOneMaxWidth As List(Of Integer) = New List(Of Integer)

        '*************************************************************************************
        '* finds the col with the max data. on the first row so we can format the            *
        '*column widths.                                                                      *                             
        '*************************************************************************************

        If exportRowIndex = 0 Then
            ' Widths are worked out only while exportRowIndex is still 0. Each one is the longest
            ' header caption at that visible column position, across the first row's band and its
            ' first child band. Example: "ID", "Description" and a child's "Line", "Qty" give 4
            ' and 11.
            If rows.Any Then
                levelOneMaxWidth = GetMaxWidthOfChildRow(rows(0).Band.Columns, levelOneMaxWidth)
                If rows(0).HasChild() Then
                    GetMaxWidthOfChildRow(rows(0).ChildBands(0).Band.Columns, levelOneMaxWidth)
                End If
                AccessColumnAttributes = CreateColumnWidthsFromList(levelOneMaxWidth)
            Else
                ' With no rows, the widths come from the export column list.
                AccessColumnAttributes = CreateColumnWidthsFromList(lstColumns)
            End If
            sheet.AdjustColumnWidth(AccessColumnAttributes)
        End If

        ' Header text and column headings are written for every band, nested bands included.
        ExportToExcel__AddHeaderText(sheet, exportRowIndex)

        ExportToExcel__ExportHeading(sheet, lstColumns, exportRowIndex, indentLevel)

        If TreeController Is Nothing Then
            ExportToExcel_StandardGrid_DoRows__ExportGrid(sheet, rows, exportRowIndex, indentLevel, lstColumns)
        Else
            ExportToExcel_StandardGrid_DoRows__ExportTree(sheet, rows, exportRowIndex, indentLevel, lstColumns)
        End If

    End Sub

    ''' <summary>
    ''' Widens maxColumnWidths in place to the longest caption at each visible position, adding
    ''' entries when this band has more visible columns. childRow.Band.Columns is the same
    ''' collection as childRow.
    ''' </summary>
    Private Function GetMaxWidthOfChildRow(childRow As ColumnsCollection, maxColumnWidths As List(Of Integer)) As List(Of Integer)
        Dim colIndex As Integer = 0
        For Each col As UltraGridColumn In childRow.Band.Columns
            If col.Hidden Then Continue For
            If (maxColumnWidths.Count - 1) < colIndex Then
                maxColumnWidths.Add(col.Header.Caption.Length)
            Else
                If maxColumnWidths(colIndex) < col.Header.Caption.Length Then
                    maxColumnWidths(colIndex) = col.Header.Caption.Length
                End If
            End If
            colIndex += 1
        Next
        Return maxColumnWidths

    End Function

    Private Sub ExportToExcel_StandardGrid_DoRows__ExportGrid(sheet As WorkSheet,
                                                              rows As RowsCollection,
                                                              ByRef exportRowIndex As Integer,
                                                              indentLevel As Integer,
                                                              ByVal lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase))


        For Each row As UltraGridRow In rows


            ' ********************************************************************
            ' If we are the group by row, export the group by description.
            ' ********************************************************************

            If row.IsGroupByRow Then

                ' A group-by row is one description row and counts toward the limit. Only its
                ' first child band is written, always at indent level 1.
                ExportToExcel_GroupByGridFlat_ExportRow(sheet, row)
                exportRowIndex += 1

                If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then Exit For

                If row.HasChild Then

                    '******************************************************************
                    '* This ends the exportColumn.Section process.  A new one is      *
                    '* created within it.                                             *
                    '******************************************************************

                    Dim childBand = row.ChildBands(0)

                    ExportToExcel_StandardGrid_DoRows(sheet, childBand.Rows, exportRowIndex, 1)

                End If

            Else

                ' A data row is written and checked against the limit before its child bands are
                ' written.
                ExportToExcel_StandardGrid_DoRows_SingleRow(sheet, row, exportRowIndex, indentLevel, lstColumns)
                If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then Exit For

                ExportToExcel_StandardGrid_DoRows_ManageChildRows(sheet, row, exportRowIndex, indentLevel, lstColumns)

            End If

        Next row

    End Sub

    Private Sub ExportToExcel_StandardGrid_DoRows__ExportTree(sheet As WorkSheet,
                                                              rowsInBand As RowsCollection,
                                                              ByRef exportRowIndex As Integer,
                                                              indentLevel As Integer,
                                                              ByVal lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase))


        Dim relatedBand As GridTreeController.ZenleMexBand = TreeController.PrimaryBand.GetChildBandByKey(rowsInBand.Band.Key)

        ' ********************************************************************
        ' Create progress object.
        ' ********************************************************************
        Dim bandProgress As BandProgressItem = BeginProgress(rowsInBand.Count)

        Try

            Dim rowManager As GridTreeController.UniqueRowManager = TreeController.RowManagerForGridRow(rowsInBand.ParentRow)

            Dim onLastRowInBand As Boolean
            If rowManager Is Nothing Then
                onLastRowInBand = True
            Else
                ' With no row manager, the rows are exported as they stand. Otherwise the manager
                ' says whether this band's child data is already loaded.
                onLastRowInBand = rowManager.IsChildRowDataInitialized(relatedBand) '"relatedBand" is a bit of a misnomer here
            End If

            If onLastRowInBand Then

                ExportToExcel_StandardGrid_DoRows__ExportTree_FromRows(sheet, rowsInBand, bandProgress, relatedBand, exportRowIndex, indentLevel, lstColumns)

            Else

                ' ********************************************************************
                ' We need the data from the server.  Make the decision here on whether
                ' to use the standard band sort or the data source band sort.
                ' ********************************************************************

                ' ********************************************************************
                ' If we are using the standard band sort, we need to get all of the
                ' data for this band.
                ' ********************************************************************

                If rowsInBand.Count > 0 Then

                    Dim firstGridRow As UltraGridRow = rowsInBand(0)
                    Dim firstRowData = TreeController.GridRowDataSource(firstGridRow)

                    ' The tree controller loads the band's data through its first row. The band is
                    ' then written from the grid rows either way.
                    TreeController.ManageCellDataRequested_LoadData(firstRowData, True)

                End If

                UpdateProgressTotalRecords(bandProgress, rowsInBand.Count)

                ExportToExcel_StandardGrid_DoRows__ExportTree_FromRows(sheet, rowsInBand, bandProgress, relatedBand, exportRowIndex, indentLevel, lstColumns)

            End If

        Finally
            FinishProgressForBand(bandProgress)
        End Try

    End Sub

    Private Sub ExportToExcel_StandardGrid_DoRows__ExportTree_FromRows(sheet As WorkSheet,
                                                                       rowsInBand As RowsCollection,
                                                                       bandProgress As BandProgressItem,
                                                                       uniqueBand As GridTreeController.ZenleMexBand,
                                                                       ByRef exportRowIndex As Integer,
                                                                       indentLevel As Integer,
                                                                       lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase))

        Dim skipToIndex As Integer = 0

        ' ********************************************************************
        ' Use at the beginning for a very special case involving loading from
        ' the data source.  See notes in the method below.
        ' ********************************************************************
        Dim nextResult As GridTreeController.UniqueGridTreeController.DelegateFetchFromSource = Nothing

        ' ********************************************************************
        ' Hold a reference to the end invoke object until the fetch completes.
        ' ********************************************************************
        Dim asyncResult As IAsyncResult = Nothing

        ' ********************************************************************
        ' ManageGridData will return a list of columns if necessary.  This variable
        ' holds on to it once it's returned.  Pass it as a ByRef argument to ManageGridData
        ' when necessary
        ' ********************************************************************
        Dim lstDataColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase) = Nothing

        For Each gridRow As UltraGridRow In rowsInBand

            ' ********************************************************************
            ' If we have a table control in doexport, the grid row index will end
            ' up being different than the directly enumerated index.
            ' ********************************************************************

            Dim gridRowIndex = gridRow.ListIndex
            Dim thisRowData = TreeController.GridRowDataSource(gridRow)

            UpdateProgress(bandProgress, gridRowIndex)

            ' ********************************************************************
            ' I need to skip to the end of the data I just loaded.  Otherwise,
            ' I'm going to try to load the rows twice.
            ' ********************************************************************
            If skipToIndex > gridRowIndex Then Continue For

            If Not (TreeController.IsRowInitialized(thisRowData)) Then

                If uniqueBand.HasChildBand Then

                    ' ********************************************************************
                    ' This band has child bands.  We will have to get all the data for the
                    ' parent collection in order to render the child bands.
                    ' ********************************************************************

                    If Not TreeController.FetchAllDataFromServer(thisRowData.ParentCollection, False, ProgressManager) Then

                        ' ********************************************************************
                        ' If the user decides not to sort the band, exit without attempting
                        ' to export.
                        ' ********************************************************************
                        Exit For

                    End If


                    ' The recursive call now sees the loaded rows and writes the whole band, so
                    ' this loop stops.
                    If gridRowIndex = 0 Then

                        ' ********************************************************************
                        ' We now have all the data we need.  Exit to allow the tree value
                        ' to be properly set.
                        ' ********************************************************************
                        ExportToExcel_StandardGrid_DoRows__ExportTree_FromRows(sheet, rowsInBand, bandProgress, uniqueBand, exportRowIndex, indentLevel, lstColumns)
                        Return

                    End If

                Else

                    ' Server-side sort without child bands writes this row's whole block from the
                    ' fetched data, advancing exportRowIndex past it.
                    If TreeController.UseServerSideSort Then

                        ' ********************************************************************
                        ' Call a method to get the data from the parent row and have the tree
                        ' controller update the parent band automatically.
                        ' ********************************************************************

                        ExportToExcel_StandardGrid_DoRows__ExportTree__FromSource(sheet, bandProgress, nextResult, asyncResult, skipToIndex, thisRowData, uniqueBand, lstDataColumns, lstColumns, gridRow, rowsInBand, exportRowIndex, indentLevel)

                        ' ********************************************************************
                        ' Exit the for statement if we have all the rows.  This will let
                        ' the table get filled out appropriately.
                        ' ********************************************************************
                        If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then
                            If nextResult IsNot Nothing Then
                                nextResult.EndInvoke(asyncResult).DataSet.Dispose()
                                nextResult = Nothing
                            End If
                            Exit For
                        End If

                        ' ********************************************************************
                        ' Go to the top of the For Each loop.
                        ' ********************************************************************
                        Continue For

                    ElseIf gridRowIndex = 0 Then

                        ' ********************************************************************
                        ' We now have all the data we need.  Exit to allow the grid to constructed
                        ' with the data.
                        ' ********************************************************************

                        ' ********************************************************************
                        ' In this instance, if we can't sort the data, we can't finish the
                        ' export.
                        ' ********************************************************************
                        If Not TreeController.FetchAllDataFromServer(thisRowData.ParentCollection, False, ProgressManager) Then Exit For

                        ' ********************************************************************
                        ' We now have all the data we need.  Exit to allow the grid to constructed
                        ' with the data.
                        ' ********************************************************************

                        ExportToExcel_StandardGrid_DoRows__ExportTree_FromRows(sheet, rowsInBand, bandProgress, uniqueBand, exportRowIndex, indentLevel, lstColumns)
                        Return

                    Else

                        ' ********************************************************************
                        ' If the band sort isn't completed, load all the data for the
                        ' parent row.
                        ' ********************************************************************
                        If Not TreeController.FetchAllDataFromServer(thisRowData.ParentCollection, False, ProgressManager) Then
                            ' ********************************************************************
                            ' If the user decides not to sort the band, exit without attempting
                            ' to export.
                            ' ********************************************************************
                            Exit For
                        End If

                    End If

                End If

            End If

            ' ********************************************************************
            ' Export one row (plus any PDF headings).
            ' ********************************************************************

            ExportToExcel_StandardGrid_DoRows_SingleRow(sheet, gridRow, exportRowIndex, indentLevel, lstColumns)
            If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then Exit For

            ' ********************************************************************
            ' If we need to get into child bands, manage the process for that.
            ' ********************************************************************
            If ExportToExcel_StandardGrid_DoRows_ManageChildRows(sheet, gridRow, exportRowIndex, indentLevel, lstColumns) Then
                ' ********************************************************************
                ' When you hit the max rows, either you won't see anything else related
                ' to this sort, or you will see the last collection of child rows.
                ' In this case, being at the last index means you are seeing the last
                ' collection of child rows.
                ' ********************************************************************

                ' ********************************************************************
                ' If maximum rows exceeded, some additional child rows may be available.  Set
                ' a flag to tell other objects when the exports ends.
                ' ********************************************************************
                If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then

                    ' Reaching the limit inside a top-level row's children normally ends the band.
                    ' In AllLevelsTopLevelFirst mode, each top-level row's workbook is saved and a
                    ' new one started below with the row count reset, so the loop goes on to the
                    ' next top-level row.
                    Dim maximumRowCheck = True
                    If gridRow.ParentRow Is Nothing Then
                        If ExportManager.ExportSetting = ExportOption.AllLevelsTopLevelFirst Then
                            maximumRowCheck = False
                        End If
                    End If

                    If maximumRowCheck Then
                        Exit For
                    End If

                End If

            End If

            ' ********************************************************************
            ' If exporting all levels, top level, expanded only, export them
            ' top level first, the lower levels next.
            ' ->  This method of export (exporting all levels, top level, expanded only is SLLLOOOOOOOOOOOWWWWWW.
            ' It's acceptable for expanded only (because greatly reduced output), but almost unacceptable for
            ' all levels, top level, the output (120 pages for an item that would export to 12 with standard method).
            ' See the AddModifyDisplayControl (item_history) to compare standard vs top level first, the lower levels next).
            ' ********************************************************************

            If gridRow.ParentRow Is Nothing Then
                ' AllLevelsTopLevelFirst: after each top-level row and its children, the workbook
                ' is saved with this row's visible cell texts. A new workbook is then started with
                ' a sheet of the same name, header text and column headings.
                If ExportManager.ExportSetting = ExportOption.AllLevelsTopLevelFirst Then

                    ' ********************************************************************
                    ' Get column headers for next sheet.
                    ' ********************************************************************
                    Dim colHeaders As New List(Of String)
                    For Each col As UltraGridColumn In gridRow.Band.Columns

                        If col.Hidden Then Continue For
                        colHeaders.Add(gridRow.GetCellText(col))

                    Next

                    Dim relatedGridText = sheet.Name

                    ' colHeaders holds the top-level row's visible cell texts, not column
                    ' captions.
                    ExportManager.ExportToExcel_SaveWorkbook(ExportManager.FileName, colHeaders)

                    ' Reset so the row limit starts over for the new workbook.
                    exportRowIndex = 0

                    ' sheet is a ByVal parameter. The new sheet replaces it only inside this
                    ' method, so the remaining rows and the summary go there while the caller
                    ' keeps its own reference.
                    ExportManager.ExportToExcel_CreateWorkbookObject()

                    ' ********************************************************************
                    ' Create column settings based on column list.
                    ' ********************************************************************

                    If Not AccessColumnAttributes.Any Then
                        Dim levelOneSettings = CreateColumnWidthsFromList(lstColumns)
                        AccessColumnAttributes = levelOneSettings
                    End If

                    ' ********************************************************************
                    ' Get new sheet based on sheet
                    ' ********************************************************************
                    sheet = ExportManager.ExcelXLSXWorkbook.AddSheet(relatedGridText, AccessColumnAttributes)

                    ' ********************************************************************
                    ' If there is info to add, add it.
                    ' ********************************************************************
                    ExportToExcel__AddHeaderText(sheet, exportRowIndex)

                    ' ********************************************************************
                    ' Add column headers.
                    ' ********************************************************************

                    ExportToExcel__ExportHeading(sheet, lstColumns, exportRowIndex, indentLevel)

                End If
            End If

        Next

        ' The band summary goes to the current sheet, which may be the last new sheet started
        ' above.
        ExportToExcel_StandardGrid_DoSummary(sheet, rowsInBand, exportRowIndex, indentLevel, lstColumns)

    End Sub

    Private Sub ExportToExcel_StandardGrid_DoRows__ExportTree__FromSource(sheet As WorkSheet,
                                                                           bandProgress As BandProgressItem,
                                                                           ByRef nextResult As GridTreeController.UniqueGridTreeController.DelegateFetchFromSource,
                                                                           ByRef asyncResult As IAsyncResult,
                                                                           ByRef skipToIndex As Integer,
                                                                           thisRowData As Infragistics.Win.UltraWinDataSource.UltraDataRow,
                                                                           uniqueBand As GridTreeController.ZenleMexBand,
                                                                           ByRef lstDataColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase),
                                                                           lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase),
                                                                           gridRow As UltraGridRow,
                                                                           rowsInBand As RowsCollection,
                                                                           ByRef exportRowIndex As Integer, indentLevel As Integer)


        Dim objDataExport As DatasetExportObject = Nothing
        Dim resultSet = LoadTreeDataFromSource(objDataExport,
                                               bandProgress,
                                               nextResult,
                                               asyncResult,
                                               skipToIndex,
                                               thisRowData,
                                               uniqueBand,
                                               lstDataColumns,
                                               lstColumns,
                                               gridRow,
                                               rowsInBand)

        ' The block exporter uses this export's manager and writes the whole block at this indent
        ' level, advancing exportRowIndex.
        objDataExport.ExportManager = ExportManager
        objDataExport.ExportToExcel_DataTable_Table(indentLevel, sheet, lstDataColumns, exportRowIndex)

        ' The block's rows are in the sheet now, and the DataSet is not used again.
        resultSet.DataSet.Dispose()

    End Sub

    Private Sub ExportToExcel_StandardGrid_DoRows_SingleRow(sheet As WorkSheet, gridRow As UltraGridRow, ByRef exportRowIndex As Integer, indentLevel As Integer, lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase))

        Dim cellStyle As CellStyles
        Dim cellText As String

        ' Currency settings are read for every row. With foreign currency turned off, columns
        ' marked foreign use the current symbol too.
        Dim curCurrencySymbol As String = SystemSetting.LoadStandard.GetString("Current_Currency_Symbol")
        Dim frnCurrencySymbol As String = SystemSetting.LoadStandard.GetString("Foreign_Currency_Symbol")
        Dim useFrnCurrency As Boolean = SystemSetting.LoadStandard.GetBoolean("Use_Foreign_Currency", False)

        If Not useFrnCurrency Then
            frnCurrencySymbol = curCurrencySymbol
        End If

        ' Hook for derived classes, called before anything for this row is written. The nesting
        ' depth passed to AddRow below is capped at 7, so deeper rows share level 7.
        Export__StandardGrid_DoRows_SingleRow_BeforeExportRow(gridRow)

        '************************************************************************************
        '* Add row as a child if required, is now handled in FinishRow().                   *
        '*                                                                                  *
        '************************************************************************************ 
        sheet.AddRow(Math.Min(indentLevel, 7).ToString)

        For Each exportColumn As GridExportColumn In lstColumns

            cellText = GetTextFromGridCell(gridRow, exportColumn.GridCol)

            If exportColumn.GridCol.DataType Is GetType(Decimal) Then

                ' Empty text or a Boolean word is written as text, as it is.
                If cellText.ToUpper() = "TRUE" OrElse cellText.ToUpper() = "FALSE" OrElse String.IsNullOrEmpty(cellText) Then
                    sheet.AddCell(cellText, CellStyles.DataWrapBottom)
                ElseIf Not Properties.IsFieldNameToExclude(exportColumn.Caption) AndAlso (exportColumn.IsCurrency OrElse Properties.IsCurrencyFieldName(exportColumn.Caption)) Then

                    If InStr(exportColumn.Caption, "foreign", CompareMethod.Text) > 0 Then
                        cellStyle = CellStyles.ForeignCurrency
                    Else
                        cellStyle = CellStyles.CurrencyData
                    End If


                    ' Values parsed as currency go in as numbers with a currency style, using the
                    ' foreign style when the caption contains "foreign" in any letter case. Other
                    ' values are written as text.
                    Dim numericCurrencyValue = CreateCurrencyExportValue(cellText)
                    If numericCurrencyValue.FormatAsCurrency Then
                        sheet.AddCellValue(numericCurrencyValue.Value, cellStyle)
                    Else
                        sheet.AddCell(numericCurrencyValue.Value, CellStyles.Data)
                    End If

                Else
                    ' Decimals that are not currency are written as text in the Data style.
                    sheet.AddCell(cellText, CellStyles.Data)
                End If

            Else

                '********************************************************************
                '* Don't export empty cells. That way, we preserve column widths.   *
                '********************************************************************
                If String.IsNullOrEmpty(cellText) Then
                    sheet.AddEmptyCell()
                Else
                    '********************************************************************
                    '* Replace character invalid in Excel.                              *
                    '********************************************************************
                    cellText = ReplaceInvalidExcelExportChars(cellText)
                    sheet.AddCell(cellText, CellStyles.DataWrapBottom)
                End If
            End If


        Next

        sheet.FinishRow()
        ' One sheet row is written, so the count used for the row limit goes up by one.
        exportRowIndex += 1

    End Sub

    Protected Overridable Sub Export__StandardGrid_DoRows_SingleRow_BeforeExportRow(gridRow As UltraGridRow)


    End Sub

    ''' <summary>
    ''' One row with each column's summary text, empty where a column has none. It is skipped when
    ''' the band has no summaries and counts toward the row limit.
    ''' </summary>
    Private Sub ExportToExcel_StandardGrid_DoSummary(sheet As WorkSheet,
                                                     rowsInBand As RowsCollection,
                                                     ByRef exportRowIndex As Integer,
                                                     indentLevel As Integer,
                                                     ByVal lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase))

        If rowsInBand.SummaryValues.Count = 0 Then Exit Sub
        Dim countSummaryValues = rowsInBand.SummaryValues.Count

        '************************************************************************************
        '* Add row as a child if required, is now handled in FinishRow().                   *
        '*                                                                                  *
        '************************************************************************************ 
        sheet.AddRow(Math.Min(indentLevel, 7).ToString)

        For Each exportColumn As GridExportColumn In lstColumns

            Dim cellText = GetSummaryText(exportColumn, rowsInBand, countSummaryValues)

            cellText = ReplaceInvalidExcelExportChars(cellText)

            sheet.AddCell(cellText, CellStyles.DataWrapBottom)

        Next

        sheet.FinishRow()
        exportRowIndex += 1

    End Sub

    ''' <summary>
    ''' Returns True only when at least one child band had rows and was written; the caller then
    ''' checks the row limit. Child bands go one indent level deeper.
    ''' </summary>
    Private Function ExportToExcel_StandardGrid_DoRows_ManageChildRows(sheet As WorkSheet, gridRow As UltraGridRow, ByRef exportRowIndex As Integer, indentLevel As Integer, ByVal lstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase)) As Boolean


        '************************************************************************************
        '* Don't export child records that don't exist.                                     *
        '************************************************************************************
        If ExportManager.ExportSetting = ExportOption.DetailOnly Then

            '************************************************************************************
            '* If we're only showing the top level, we don't show the children.                 *
            '************************************************************************************
            Return False

        ElseIf gridRow.HasChild = False Then

            '************************************************************************************
            '* Don't show children that we know aren't there.                                   *
            '************************************************************************************

            Return False

        ElseIf ExportManager.ExportSetting = ExportOption.ExportOnlyExpandedBands AndAlso gridRow.IsExpanded = False Then

            '************************************************************************************
            '* If we're only exporting extended children, then don't show a collapsed child.    *
            '************************************************************************************
            Return False

        End If


        '************************************************************************************
        '* Only show children if they exist and the top level rows are flagged to show      *
        '* them.                                                                            *
        '************************************************************************************
        Dim foundChildBand = False

        '************************************************************************************
        '* Rather than count the rows in the band when exporting down into the child rows, *
        '* just see if we actually found something in the collection.                       *
        '************************************************************************************
        For Each childBand As UltraGridChildBand In gridRow.ChildBands

            '************************************************************************************
            '* Check to see if the child band has any data.  This is cheaper than trying to  *
            '* use the LoadRowsTotalRecordCount.  Now, see if any of the subordinate bands    *
            '* have any data.  You must check here to see if there are any child rows.  Even  *
            '* if the band is initialized, there may just not be any rows.                     *
            '************************************************************************************
            If childBand.Rows.Count > 0 Then

                foundChildBand = True

                ExportToExcel_StandardGrid_DoRows(sheet, childBand.Rows, exportRowIndex, indentLevel + 1)

                '************************************************************************************
                '* Prevent large exports that put the system in jeopardy.
                '************************************************************************************
                If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then Exit For

            End If

        Next

        If Not foundChildBand Then Return False


        '************************************************************************************
        '* Prevent large exports that put the system in jeopardy.
        '************************************************************************************
        If ExportToExcel__CheckIfAtMaxRows(exportRowIndex) Then Return True

        Return True

    End Function

    ''' <summary>
    ''' Called only for a grid whose first row is a group-by row, so the rows are not empty. Writes
    ''' each top-level group description; detail rows and nested groups are not written.
    ''' </summary>
    Private Sub ExportToExcel_GroupByGridFlat(sheet As WorkSheet)

        Dim relatedGrid As UltraGrid = GetExportGrid()

        Dim rowsInBand As RowsCollection = relatedGrid.Rows
        Dim bandColumns As ColumnsCollection = rowsInBand.Band.Columns
        Dim gridRow As UltraGridRow = rowsInBand(0)

        For Each row As UltraGridRow In rowsInBand

            ExportToExcel_GroupByGridFlat_ExportRow(sheet, row)

        Next

    End Sub

    Private Sub ExportToExcel_GroupByGridFlat_ExportRow(sheet As WorkSheet, gridRow As UltraGridRow)

        Dim cellText As String
        cellText = ReplaceInvalidExcelExportChars(gridRow.Description)
        sheet.AddRow(Nothing)
        sheet.AddCell(cellText, CellStyles.DataWrapSub)
        sheet.FinishRow()

    End Sub

    Public Overrides ReadOnly Property ExportIsAsyncronous As Boolean
        Get
            Return m_isAsync
        End Get
    End Property

#End Region

    Public ReadOnly Property VisibleFields As List(Of String)
        Get
            Return m_visibleFlds
        End Get
    End Property

    ''' <summary>
    ''' Export column backed by a grid column, used for the PDF and Excel layout.
    ''' </summary>
    Public Class GridExportColumn
        Inherits Unique.CAIRS.Common.ExportBase.ExportColumnBase

        Public GridCol As UltraGridColumn

        Public Sub New(p_gridCol As UltraGridColumn)

            GridCol = p_gridCol

            '**************************************************************************************************************
            '* GridCol.Width is for an 8.5by11 report, so convert to landscape. 1200 grid units = 8.5 inches (one page). *
            '**************************************************************************************************************
            Dim myWidth = CSng(p_gridCol.Width / 1200.0 * 100.0)
            ' The relative width is the grid width over 1200, as a percentage. Example: a 300-wide
            ' column gives 25.
            Me.Width = New Infragistics.Documents.Report.RelativeWidth(myWidth, 5, 100)
            AbsoluteWidth = p_gridCol.Width
            Me.Caption = p_gridCol.Header.Caption
            Me.Format = StringManip.ObjectToString(p_gridCol.Format)

            '********************************************************************************
            '* Determine if this is a dollar amount.
            '********************************************************************************
            If p_gridCol.DataType Is GetType(Decimal) Then
                ' Currency test for decimal columns, where the first match wins. The two hour
                ' totals are never currency; next, a format containing the current or foreign
                ' symbol; then a currency-like key. Other data types keep IsCurrency's default.
                Dim curCurrencySymbol As String = SystemSetting.LoadStandard.GetString("Current_Currency_Symbol")
                Dim frnCurrencySymbol As String = SystemSetting.LoadStandard.GetString("Foreign_Currency_Symbol")

                If String.Equals(p_gridCol.Header.Caption, "Total Hours Open") Or String.Equals(p_gridCol.Header.Caption, "Total Hours Past Due") Then
                    Me.IsCurrency = False
                ElseIf Me.Format.Contains(curCurrencySymbol) Then
                    Me.IsCurrency = True
                ElseIf Me.Format.Contains(frnCurrencySymbol) Then
                    Me.IsCurrency = True
                ElseIf Properties.IsCurrencyFieldName(p_gridCol.Key) Then
                    Me.IsCurrency = True
                End If

            End If

        End Sub

        ''' <summary>
        ''' A column with no grid column behind it, used for the group-by summary line. GridCol
        ''' stays Nothing, so DataIndex and cell lookups cannot be used on it.
        ''' </summary>
        Public Sub New(p_fakeColumnCaption As String, widthPercent As Single)

            Me.Caption = p_fakeColumnCaption
            Me.Width = New Infragistics.Documents.Report.RelativeWidth(widthPercent, 5, 100)

        End Sub

        Public Overrides ReadOnly Property DataIndex As Integer
            Get
                Return GridCol.Index
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Stack of PDF headings for nested bands. LastHeading is the top of the stack, or Nothing when
    ''' it is empty.
    ''' </summary>
    Private Class HeadingManager

        Private m_lstHeadings As List(Of HeadingPDF)
        Private m_lastHeading As HeadingPDF

        Public Sub New()

            m_lstHeadings = New List(Of HeadingPDF)

        End Sub

        Public Sub AddHeading(headingData As HeadingPDF)

            m_lstHeadings.Add(headingData)
            m_lastHeading = headingData

        End Sub

        ''' <summary>
        ''' Does nothing on an empty stack.
        ''' </summary>
        Public Sub RemoveLastHeading()

            Dim count = m_lstHeadings.Count
            If count = 0 Then Exit Sub
            m_lstHeadings.RemoveAt(count - 1)
            SetLastHeading()

        End Sub

        Private Sub SetLastHeading()

            Dim count = m_lstHeadings.Count
            If count > 0 Then
                m_lastHeading = m_lstHeadings(count - 1)
            Else
                m_lastHeading = Nothing
            End If

        End Sub

        Public ReadOnly Property LastHeading As HeadingPDF
            Get
                Return m_lastHeading
            End Get
        End Property

        ''' <summary>
        ''' Returns a copy; changing the array does not change the stack.
        ''' </summary>
        Public Function AllHeadings() As HeadingPDF()
            Return m_lstHeadings.ToArray
        End Function

    End Class

    ''' <summary>
    ''' Per-band PDF state: the table rows go into, its band and borders, its columns, and the open
    ''' padding cell.
    ''' </summary>
    Private Class HeadingPDF

        Public PaddingCell As Infragistics.Documents.Report.Table.ITableCell
        Public StdBorders As PDFStandardBorders
        Public LstColumns As List(Of Unique.CAIRS.Common.ExportBase.ExportColumnBase)
        Public Table As Infragistics.Documents.Report.Table.ITable
        Public Band As Infragistics.Documents.Report.Band.IBand

        Public Sub New()

        End Sub

    End Class

End Class

End Namespace
