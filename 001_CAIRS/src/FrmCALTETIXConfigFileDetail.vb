' Provides an edit form for one configuration-file record. The form combines the record's header
' fields with a grid of child data-entry rows, and keeps a generated XML preview up to date. After
' a record loads, the form starts an asynchronous load of the child rows into a grid tree
' controller. It also shows a list of live devices. The controller's data-loaded and cell-updated
' events rebuild the preview from the header's DisplayData and the grid's PrimaryDataSet. Row
' tools (copy, renumber, find/replace, XML import) all work on table 0 of that dataset and need
' the asynchronous load to have finished. Saving writes grid changes through the after-save
' override, and double-clicking a device row requests a preview rendered from live data.
Imports System.ComponentModel
Imports Microsoft.SqlServer.MessageBox
Imports System.Windows.Forms.Integration
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinGrid
Imports System.IO
Imports System.Collections.Generic
Imports System.Linq

Imports System.Text
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Xml
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.ConvHelper
Imports Unique.Utilities.StringManip
Imports Unique.Utilities.GuidHelper
Imports Unique.SwitchAPI.CALTETIX.Support
Imports Unique.SwitchAPI.CALTETIX.Support.ConfigFile
Imports System.Speech
Imports Unique.SwitchAPI.CALTETIX
Imports Unique.Model
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.WPF.Element.FindReplace

Imports Unique.CUtil


''' <summary>
''' Edit-details form whose child data-entry rows live in m_treeDataEntry rather than in the base
''' class's own controls.
''' </summary>
Public Class FrmCALTETIXConfigFileDetail
    Inherits FrmGenericEditDetails

    Public Sub New()
        ' The new CALTETIXConfigFile action supplies the base edit form with the record type it
        ' loads and saves.
        MyBase.New(New Unique.CAIRS.Common.Actions.CALTETIXConfigFile, Nothing, False)

        ' This call is required by the designer.
        InitializeComponent()
        ' This runs after InitializeComponent because amcMain is created there; UpdatePreview and
        ' the live-data preview both read amcDetails.DisplayData.
        Me.amcDetails = Me.amcMain

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Private Sub InitForm()
        ' The data-entry grid is set up here, but its rows are only loaded once a record is loaded
        ' in LoadDetails_AfterLoad.
        InitDataEntryControl()
        InitHelpTips()
    End Sub

    Private Sub InitDataEntryControl()
        ' The data-entry grid is driven by m_treeDataEntry, so the picker's banner text is cleared
        ' and its own search is turned off.
        Me.cntDataEntry.GridSearchControl1.BannerLabelText = String.Empty
        Me.cntDataEntry.GridSearchControl1.DisableSearch()
    End Sub

    Private Sub InitLiveDataControl()
        Dim menu As New Unique.CAIRS.Menus.CALTETIXDevice
        ' Rows in this device list feed cntLiveTestData_DoubleClickRow, which renders the current
        ' configuration against the chosen device.
        Me.cntLiveTestData.ShowData(menu, "CALTETIXDevice.LIST", False, "CALTETIX Device")
    End Sub

    Private Sub InitHelpTips()
        Dim lstItem As New List(Of GoodBadItemModel)
        lstItem.Add(New GoodBadItemModel(Nothing, "The file name is created using records in the Data Entry section with a Key Type of 'File Name'"))
        lstItem.Add(New GoodBadItemModel(Nothing, "For child elements, use the > character to separate each child level.  For example an element called 'msg' with a child element called 'mwi' would be entered as the following: 'msg>mwi'"))
        lstItem.Add(New GoodBadItemModel(Nothing, "For elements, attributes, or values that are bound to data, use {} within the name or text to indicate where the data goes.  If {} is not found, the bound data will be appended to the end of the name or text."))
        lstItem.Add(New GoodBadItemModel(Nothing, "Elements or attributes that are bound to data will repeat if there is more than 1 instance of that record type.  For example, if there are 4 buttons, an attribute that binds to the button number will repeat 4 times."))
        lstItem.Add(New GoodBadItemModel(Nothing, "Use the Comparison fields to exclude data include or excluden entries in the config file based on conditions."))
        lstItem.Add(New GoodBadItemModel(Nothing, "Key Types of 'Raw Text' must be valid XML for XML files."))
        lstItem.Add(New GoodBadItemModel(Nothing, "As of this release of cairs.net, XML is currently the only supported generated file type."))

        ' Each tip is built with Nothing as the first argument and bound as a plain list to the
        ' help panel.
        Me.cntHelpTips.DataSource = lstItem
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow each new controller. It stays
    ''' Nothing until the first load, which is why VerifyInitialized and DataEntryHasChanges guard
    ''' against Nothing.
    ''' </summary>
    Private WithEvents m_treeDataEntry As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadDataEntryControlAsync()
        ' Extended selection lets users pick several rows at once, in both editable and read-only
        ' rows.
        Me.cntDataEntry.grdPickList.SelectTypeEditableRow = SelectType.Extended
        Me.cntDataEntry.grdPickList.SelectTypeReadOnlyRow = SelectType.Extended
        ' Any previous controller is destroyed before a new one is attached to the same UltraGrid,
        ' so reloading a record leaves only one controller driving the grid.
        ObjectHelper.DestroyObject(Me.m_treeDataEntry)
        Dim actionSet As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.CALTETIXConfigFileDataEntry, "Data Entry")
        Me.m_treeDataEntry = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.cntDataEntry.grdPickList.UltraGrid, actionSet)

        Me.m_treeDataEntry.GridHeaderClickAction = HeaderClickAction.SortSingle
        Me.m_treeDataEntry.PrimaryBand.AllowAddNewOption = AllowAddNew.FixedAddRowOnTop
        Me.m_treeDataEntry.UseLoadOnDemand = False
        Me.m_treeDataEntry.ManageDropdownsPerCell = True
        ' Loads only the data-entry rows that belong to this record's GUID. The call returns
        ' before the data arrives, and AfterDataLoaded then triggers the first preview.
        Me.m_treeDataEntry.LoadDataAsync(Me.GuidFieldValue)
    End Sub

    Private Function VerifyInitialized() As Boolean
        ' A missing controller counts as not initialized, because the Nothing from the
        ' null-conditional is coalesced to False.
        If Not If(Me.m_treeDataEntry?.IsDataInitialized, False) Then
            DisplayMessage.Show("This data has not been loaded.  Please wait.")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Copies the active row into a new row with a fresh GUID and Position + 5. For example, with
    ''' rows at 10, 20 and 30, copying the row at 20 gives it 25, and the final renumber turns the
    ''' order into 10, 20, 30 (the copy), 40.
    ''' </summary>
    Friend Sub CopySelectedRow()
        If Not VerifyInitialized() Then Exit Sub

        Dim selectedRow = Me.m_treeDataEntry.ActiveRowManager

        If selectedRow Is Nothing Then
            DisplayMessage.Show("There is no row selected to copy.  Please select a row and try again.")
        ElseIf Me.m_treeDataEntry(False) Then
            DisplayMessage.Show("Another row is in the process of being added.  Please complete the new row first then try again.")
        Else
            ' Renumbering first makes every row's position a whole multiple of 10, so the +5 copy
            ' always falls strictly between the source row and the row after it.
            RenumberRows()

            Dim partialData = Me.m_treeDataEntry.PrimaryDataSet
            Dim tblType = partialData.Tables(0)
            Dim newRowManager = Me.m_treeDataEntry.AddRow()

            For Each cl As DataColumn In tblType.Columns
                ' Each column of the primary table is read from the active row by name. A column
                ' the new row lacks is skipped by UpdateFieldIfFound.
                Dim val = selectedRow(cl.ColumnName)
                If cl.ColumnName = "GUID" Then
                    val = Guid.NewGuid
                ElseIf cl.ColumnName = "Position" Then
                    '/ Increment it by 5
                    val = TryInteger(val) + 5
                End If
                newRowManager.UpdateFieldIfFound(cl.ColumnName, val)
            Next

            ' If the add cannot be finalized, the positions are left as they were and the second
            ' renumber is skipped.
            If Not newRowManager.FinalizeAdd(True) Then Exit Sub

            RenumberRows()
        End If
    End Sub

    ''' <summary>
    ''' Rewrites Position as 10, 20, 30 and so on, following the current order by position. This
    ''' leaves gaps of 10 for later inserts and copies, and then sorts the grid to match.
    ''' </summary>
    Friend Sub RenumberRows()
        If Not VerifyInitialized() Then Exit Sub

        Dim partialData = Me.m_treeDataEntry.PrimaryDataSet
        Dim tblType = partialData.Tables(0)
        Dim colName As String = Unique.CAIRS.Common.Schema.CALTETIXConfigFileDataEntry.Fields.Position.ToString
        Dim colPosition As DataColumn = tblType.Columns(colName)
        Dim intPosition As Integer = 10

        ' The rows are collected into a list before any values change, so writing Position does
        ' not disturb the order being enumerated.
        For Each dr In Me.RowsToList(True)
            dr(colPosition) = intPosition
            intPosition += 10
        Next

        SortByPosition()
        ' Firing InitializeRow makes the grid show the values just written straight into the
        ' DataTable.
        Me.m_treeDataEntry.UltraGridRef.Rows.Refresh(RefreshRow.FireInitializeRow)
    End Sub

    ''' <summary>
    ''' Returns the rows of the primary table. When sortData is set, they are ordered by the raw
    ''' Position value; OrderBy is stable, so rows with equal positions keep their table order.
    ''' </summary>
    Private Function RowsToList(ByVal sortData As Boolean) As List(Of DataRow)
        Dim partialData = Me.m_treeDataEntry.PrimaryDataSet
        Dim tblType = partialData.Tables(0)
        Dim lstRows As New List(Of DataRow)(tblType.Rows.Count)

        For Each dr As DataRow In tblType.Rows
            lstRows.Add(dr)
        Next

        If sortData Then
            Dim sorted = lstRows.OrderBy(Function(x) x(Unique.CAIRS.Common.Schema.CALTETIXConfigFileDataEntry.Fields.Position.ToString))
            Return sorted.ToList
        Else
            Return lstRows
        End If
    End Function

    Private Sub SortByPosition()
        Dim colSorted As SortedColumnsCollection
        colSorted = Me.m_treeDataEntry.UltraGridRef.Rows.Band.SortedColumns
        ' The band's existing sort columns are cleared so that Position ascending (the False
        ' argument means not descending) is the only sort.
        colSorted.Clear()
        colSorted.Add(Unique.CAIRS.Common.Schema.CALTETIXConfigFileDataEntry.Fields.Position.ToString, False)
    End Sub

    ''' <summary>
    ''' Applies a find/replace chosen in a dialog to one column. A Nothing selection means the
    ''' dialog was cancelled. Edits go straight into the DataTable, and a grid refresh follows at
    ''' the end.
    ''' </summary>
    Friend Sub FindAndReplace()
        If Not VerifyInitialized() Then Exit Sub

        Dim partialData = Me.m_treeDataEntry.PrimaryDataSet
        Dim args As FindReplaceSelection = FrmFindReplaceByColumn.ShowForDataSet(partialData)
        If args Is Nothing Then Exit Sub

        Dim tblType = partialData.Tables(0)
        Dim col As DataColumn = tblType.Columns(args.Column.ColumnName)
        ' When no filters are given, every row is processed; otherwise a row must match every
        ' filter.
        Dim searchAllRows As Boolean = Not args.FilterList.Any
        Dim strValue As String

        For Each dr As DataRow In tblType.Rows
            If Not searchAllRows AndAlso Not Me.FindAndReplace_RowMeetsCriteria(args, dr) Then
                Continue For
            End If

            strValue = ObjectToString(dr.Item(col))
            ' A dropdown column receives the selected item's key, or DBNull when nothing was
            ' chosen. The find text is ignored for such columns.
            If args.Column.HasDropdown Then
                If args.ReplacementItem Is Nothing Then
                    dr.Item(col) = DBNull.Value
                Else
                    dr.Item(col) = args.ReplacementItem.Key
                End If
            ElseIf args.ReplaceEntireCell Then
                dr.Item(col) = args.ReplacementText
            Else
                ' Partial replacement is case-sensitive and changes every occurrence. For example,
                ' 'msg>mwi' with find 'mwi' and replace 'led' becomes 'msg>led'; rows without the
                ' text are left untouched.
                If strValue.Contains(args.FindText) Then
                    'We are only searching certain field data types, so we can cast here....
                    Dim updatedValue As String = strValue.Replace(args.FindText, args.ReplacementText)
                    dr.Item(col) = updatedValue
                End If
            End If
        Next

        Me.m_treeDataEntry.UltraGridRef.Rows.Refresh(RefreshRow.FireInitializeRow)
    End Sub

    Private Function FindAndReplace_RowMeetsCriteria(ByVal replaceArgs As FindReplaceSelection, ByVal drItem As DataRow) As Boolean
        ' The filters are combined with AND, so the first one that does not match rejects the row.
        For Each objItem As FindReplaceSearchItem In replaceArgs.FilterList
            If Not objItem.IsMatch(drItem) Then Return False
        Next

        Return True
    End Function

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' New records get a default encoding of 'utf-8' before the grid and preview load.
        If Me.IsNewRecord Then
            Me(Unique.CAIRS.Common.Schema.CALTETIXConfigFile.Fields.CALTETIX_Config_File_XML_Encoding.ToString, True, False) = "utf-8"
        End If
        ' The grid load is only started here; the base hook runs before the rows arrive.
        LoadDataEntryControlAsync()
        InitLiveDataControl()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub m_treeDataEntry_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeDataEntry.AfterRowAdded
        Try
            '... Initialize the new added row to the correct parent node and handle copying data for the column naturally with row-add
            Dim schema = New Unique.DTO.Table.CALTETIXConfigFileDataEntry.SchemaName
            ' Links the new row to this record's GUID, clears both flags, and sets the key type
            ' and comparison include option to 0.
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnCALTETIXConfigFileGUID(False), GuidFieldValue)
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnGroupwithNextEntry(False), False)
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnSyncfromFiletocairssystem(False), False)
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnKeyType(False), CByte(0))
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnComparisonIncludeOption(False), CByte(0))

            '... Get the max row by position and proceed to take data from that and input it into the new row
            Dim maxRowfromMaxPosition = TryGetMaxRowByPosition()
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnElement(False), StringManip.StringToDbObject(maxRowfromMaxPosition?.Element))
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnComparisonDataSource(False), StringManip.StringToDbObject(maxRowfromMaxPosition?.ComparisonDataSource))
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnComparisonSearchType(False), If(maxRowfromMaxPosition?.ComparisonSearchType, CByte(0)))
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnComparisonValue(False), StringManip.StringToDbObject(maxRowfromMaxPosition?.ComparisonValue))
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnKeyDataSource(False), StringManip.StringToDbObject(maxRowfromMaxPosition?.KeyDataSource))
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnValueDataSource(False), StringManip.StringToDbObject(maxRowfromMaxPosition?.ValueDataSource))
            e.rowManagerForNewRow.UpdateFieldIfFound(schema.FnPosition(False), If(maxRowfromMaxPosition?.Position, 0) + 10)

        Catch ex As Exception
            ' Errors are shown on this form instead of being propagated back into the grid's add
            ' event.
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Find the max row in the collection of data rows based on the highest position value
    ''' </summary>
    ''' <returns>DTO for given row or nothing if no rows exist.</returns>
    ''' <remarks></remarks>
    Private Function TryGetMaxRowByPosition() As Unique.DTO.Table.CALTETIXConfigFileDataEntry.DTOBasic
        ' Starting from 0 with a strict greater-than means rows with position 0, a negative
        ' position or a non-numeric position are never picked. When positions tie, the first row
        ' found wins; for 10, 30, 30, 20 the first 30 row is returned.
        Dim maxPosition = 0
        Dim partialData = Me.m_treeDataEntry.PrimaryDataSet
        Dim tblType = partialData.Tables(0)
        Dim colPosition As DataColumn = tblType.Columns(Unique.CAIRS.Common.Schema.CALTETIXConfigFileDataEntry.Fields.Position.ToString)
        Dim rowMaxPos As DataRow = Nothing

        For Each dr As DataRow In tblType.Rows
            Dim maxRowPos = TryInteger(dr(colPosition))
            If maxRowPos IsNot Nothing Then
                If maxRowPos.Value > maxPosition Then
                    maxPosition = Math.Max(maxRowPos.Value, maxPosition)
                    rowMaxPos = dr
                End If
            End If
        Next

        '... If we have a row with a higher position number than 0, return that row otherwise return nothing.
        If rowMaxPos IsNot Nothing Then
            ' The winning row is copied into a DTOBasic so that callers can read typed fields
            ' through null-conditional access.
            Return Unique.CoreBase.DTO.Transfer.From.DataRow(Of Unique.DTO.Table.CALTETIXConfigFileDataEntry.DTOBasic)(rowMaxPos)
        Else
            Return Nothing
        End If
    End Function

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' Unsaved grid edits count as form changes, even when the header fields are untouched.
            Return MyBase.HasChanges OrElse Me.DataEntryHasChanges
        End Get
    End Property

    Private Function DataEntryHasChanges() As Boolean
        ' Before the controller exists, there are no grid changes to report.
        Return If(Me.m_treeDataEntry?.HasChanges, False)
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Me.DataEntryHasChanges Then
            ' Grid rows are saved only when something changed, and this happens before the base
            ' after-save result is returned.
            Me.m_treeDataEntry.SaveData()
        End If

        Return MyBase.SaveDetails_AfterSave
    End Function

    Friend Sub BuildFromXMLFile()
        Try
            ' A cancelled dialog returns an empty string, which ImportConfigFromXMLFile treats as
            ' nothing to import.
            Dim fileSelected As String = Me.SelectXMLFile
            Me.ImportConfigFromXMLFile(fileSelected)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Set during XML import so that each added row and field update does not rebuild the preview.
    ''' UpdatePreview returns straight away while it is True.
    ''' </summary>
    Private m_skipPreview As Boolean
    Private Sub UpdatePreview()
        Try
            If Me.m_skipPreview Then Exit Sub
            '... Start the process of creating the preview document
            Dim stpwatch = Stopwatch.StartNew()
            ' The configuration is built from the current header fields and grid rows, so any
            ' unsaved edits appear in the preview.
            Dim config = FileConfig.NewUsingFormData(Me.amcDetails.DisplayData, Me.m_treeDataEntry.PrimaryDataSet)
            ' The file is built twice with FileDataForPreview: first with the final argument True,
            ' for the text box with its timing header, and then with False for the XML viewer. The
            ' elapsed time covers only the first build.
            Dim configBuilder = FileBuilder.Build(config, New FileDataForPreview, True)
            stpwatch.Stop()
            Dim time As String = $"(Last updated {Date.Now.ToString} - Total time elapsed: {DateTimeManip.TimeSpanToString(stpwatch.Elapsed, True, False, True)})"
            Me.txtTextPreview.Text = time & vbCrLf & vbCrLf & configBuilder.XmlText

            configBuilder = FileBuilder.Build(config, New FileDataForPreview, False)
            Me.Viewer1.BindXMLfromText(configBuilder.XmlText)

        Catch ex As Exception
            '... We can't tell folks about a preview error, this function gets called when other changes are being made.  Confusing... so we show it in the text preview.
            Me.txtTextPreview.Text = ex.ToString()
        End Try
    End Sub
    ''' <summary>
    ''' Import the configuration items from the XML file into the form.
    '''   Take the common data, such as the File Name and File Encoding, into the file information.
    '''   Create a dataset from the parsed data entries and add each one as a new data entry row.
    ''' </summary>
    Private Sub ImportConfigFromXMLFile(ByVal fileSelected As String)
        ' Existing rows are kept. Each parsed entry is added as a new row, after the root tag and
        ' encoding are copied into the header.
        Dim parseResult As ParseResultSet
        Try
            If String.IsNullOrEmpty(fileSelected) Then Exit Sub
            Me.m_skipPreview = True
            parseResult = ConfigParser.ParseFromFile(fileSelected)
            Me(Unique.CAIRS.Common.Schema.CALTETIXConfigFile.Fields.Root_Tag.ToString, True, False) = parseResult.Config.FileDTO.RootTag
            Me(Unique.CAIRS.Common.Schema.CALTETIXConfigFile.Fields.CALTETIX_Config_File_XML_Encoding.ToString, True, False) = parseResult.Config.FileDTO.CALTETIXConfigFileXMLEncoding

            Dim ds = Unique.CoreBase.DTO.Transfer.To.CreateDataSet(parseResult.Config.DataEntryList)
            Dim tbl = ds.Tables(0)
            For Each dr As DataRow In tbl.Rows
                Dim row = Me.m_treeDataEntry.AddRow()
                For Each col As DataColumn In tbl.Columns
                    ' Guid columns are skipped so that new rows keep their own GUIDs and their
                    ' link to this record, not the IDs of the parsed entries.
                    If col.DataType Is GetType(Guid) Then Continue For

                    Dim val = dr(col)
                    ' DBNull values are skipped, leaving whatever the new row already holds for
                    ' that field.
                    If val Is DBNull.Value Then Continue For

                    row.UpdateFieldIfFound(col.ColumnName, val)
                Next
                ' The result of FinalizeAdd is not checked, so a row that cannot be finalized does
                ' not stop the rest of the import.
                row.FinalizeAdd(True)
            Next

            ' The flag is cleared before calling UpdatePreview, which would otherwise return
            ' without doing anything. The preview is rebuilt once, after all rows are in.
            Me.m_skipPreview = False
            Me.UpdatePreview()

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        Finally
            ' The flag is reset here as well, so a failed import cannot leave previews switched
            ' off.
            Me.m_skipPreview = False
        End Try
    End Sub

    Private Function SelectXMLFile() As String
        Using fileOpen As New OpenFileDialog
            fileOpen.Multiselect = False
            fileOpen.Title = "Select XML file to build configuration"
            fileOpen.CheckFileExists = True
            fileOpen.Filter = "XML Files (*.xml)|*.xml|All Files (*.*)|*.*"
            Dim result = fileOpen.ShowDialog(Me)

            ' Only Cancel is mapped to an empty string; any other result returns the chosen file
            ' name, which CheckFileExists requires to exist.
            If result = DialogResult.Cancel Then
                Return String.Empty
            Else
                Return fileOpen.FileName
            End If
        End Using
    End Function

    Friend Sub ExportConfigToFile()
    End Sub

    Private Sub m_treeDataEntry_AfterCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeDataEntry.AfterCellDataUpdated
        ' Every committed cell edit rebuilds the whole preview.
        Me.UpdatePreview()
    End Sub

    Private Sub m_treeDataEntry_AfterDataLoaded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeDataEntry.AfterDataLoaded
        ' Fires when the asynchronous load finishes, which produces the first preview for the
        ' loaded rows.
        Me.UpdatePreview()
    End Sub

    Private Sub m_treeDataEntry_ManageCustomDropdown(sender As Object, e As ControlUtilities.GridTreeController.ManageCustomDropdownEventArgs) Handles m_treeDataEntry.ManageCustomDropdown
        Try
            ' Only cells the event marks as applicable are considered, and only the
            ' ComparisonValue field gets a custom dropdown. Other fields are not marked handled
            ' and keep the default dropdown handling.
            If Not e.ShouldApplyToCell Then Exit Sub

            Dim fieldName As String = e.ModelState.HashTable("Field_Name").ToString
            Dim scheme As New Unique.DTO.Table.CALTETIXConfigFileDataEntry.SchemaName
            If fieldName <> scheme.FnComparisonValue(False) Then Exit Sub

            Unique.CAIRS.Common.Schema.CALTETIXConfigFileDataEntry.ComparisonValueDropdown.SetDropdown(fieldName, e.ModelState)
            e.Handled = True

        Catch ex As Exception
            Dim strMsg As String = "Could not resolve dropdown for selected comparison data source."
            ' The original error is wrapped so that the user sees which dropdown failed.
            Dim nstex As New ApplicationException(strMsg, ex)
            DisplayMessage.ShowErrorForm(Me, nstex)
        End Try
    End Sub

    Private Sub cntLiveTestData_DoubleClickRow(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles cntLiveTestData.DoubleClickRow
        ' The request carries the chosen device's GUID and the current configuration as JSON,
        ' built from form data so unsaved edits are included.
        Dim model As New ModelState("CALTETIXConfigFile.SELECT.LivePreview")
        model.HashTable("GUID") = ObjectToGuid(e.RowManager("GUID"))

        '... Get the view data and convert it to the config data prepared for the render action
        Dim config = FileConfig.NewUsingFormData(Me.amcDetails.DisplayData, Me.m_treeDataEntry.PrimaryDataSet)
        model.HashTable("JsonData") = JsonConvert.SerializeObject(config)

        ' The transfer runs asynchronously, and LiveDataGenerationComplete receives the resulting
        ' model state.
        WinController.TransferControlAsync(model, AddressOf Me.LiveDataGenerationComplete, "Generating Preview from Live Data")
    End Sub

    Private Sub LiveDataGenerationComplete(ByVal sender As Object, ByVal e As ModelState)
        ' When the transfer returned an exception, no preview form is opened.
        If e.Exception IsNot Nothing Then Exit Sub

        Dim frm As New FrmCALTETIXConfigFileTestLiveData
        Main.PositionToMainForm(frm, True)

        '... Map the data from the model state into the form controls
        frm.txtPreview.Text = e.HashTable("CustomDTOValue").ToString
        frm.cntXmlViewer.BindXMLfromText(e.HashTable("CustomValueRaw").ToString)

        frm.Show()
    End Sub

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        ' The data-entry grid is added after the base objects, so exports include the child rows
        ' under the form's export caption.
        lstExport.Add(New ControlUtilities.Export.ExportableObject(Me.m_treeDataEntry, Me.ExportCaption))
    End Sub
End Class
