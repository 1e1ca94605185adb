' Edits the items of one TDM-to-VoIP lookup set by importing an .xlsx worksheet and mapping its
' header columns onto the set's item fields. LoadDetails fetches the set's items through a
' ModelState request and builds an empty "MappingTable" from the items table's schema, one column
' per mappable field, each backed by a DropDown_ table of header names. Importing a workbook
' clears that state, parses the file on a BackgroundWorker and, when parsing ends, rebuilds the
' drop-downs. Each committed row of the mapping grid then regenerates the items table from the
' worksheet, and SaveDetails sends the field-to-header mapping as JSON with a copy of that table.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.WPF
Imports Unique.CoreBase.Binding.General
Imports Unique.DataFile.XLSX.Reader
Imports Unique.Utilities
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports Unique.CAIRS.UI
Public Class FrmTdmToVoipLookupItemsDetails
    Inherits FrmGenericEditDetails
    Implements INotifyPropertyChanged

    Private Const MAPPINGTABLENAME As String = "MappingTable"
    Private Const LOOKUPTABLEITEMS As String = "LookupTableItems"
    ''' <summary>
    ''' Maps a mapping-table column name (an item field) to the worksheet header chosen for it;
    ''' SaveDetails serializes it and the constructor reads it back.
    ''' </summary>
    Private m_ColMappingFieldValues As Dictionary(Of String, String)
    ''' <summary>
    ''' Rows pairing a header name with itself; each DropDown_ table is a copy of it, so it must be
    ''' filled before LoadColumnMapping runs.
    ''' </summary>
    Private m_DropDownMasterDt As New DataTable
    Private m_AssocSetGuid As Guid
    Private m_HasSpreadsheetData As Boolean = False
    ''' <summary>
    ''' Implements INotifyPropertyChanged.PropertyChanged under another name; only the
    ''' HasSpreadSheetData setter raises it.
    ''' </summary>
    Event PropertyChangedEvent(sender As System.Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Public Sub New(ByVal InsertBeginKey As String, ByVal deleteFunction As DeleteRecordDelegate, fieldAssociations As String, Optional showAssociations As Boolean = True)
        MyBase.New(InsertBeginKey, Nothing, Nothing, Nothing, deleteFunction, False)
        InitializeComponent()

        m_ColMappingFieldValues = New Dictionary(Of String, String)
        ' The JSON must be an object of string pairs; the mapping grid stays disabled until
        ' FinishedParsing enables it after a workbook loads.
        If fieldAssociations IsNot Nothing AndAlso fieldAssociations <> String.Empty AndAlso showAssociations Then
            m_ColMappingFieldValues = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(fieldAssociations)
            amcGridCol.Enabled = False
        ElseIf Not showAssociations Then
            ' With associations hidden, the first dock pane is closed and the stored mapping is
            ' not loaded.
            UltraDockManager1.ControlPanes(0).Close()
        End If

        ' Must follow the deserialization, because the template rows are built from the
        ' dictionary's values.
        m_DropDownMasterDt = BuildingMapTemplateTable()

        ' Points the base class's details component at the mapping grid, so LoadColumnMapping
        ' writes initial values into amcGridCol.
        Me.amcDetails = Me.amcGridCol
    End Sub

    Public Property HasSpreadSheetData As Boolean
        Get
            Return m_HasSpreadsheetData
        End Get
        Set(value As Boolean)
            m_HasSpreadsheetData = value
            ' Only this setter notifies; SetInitialMappingAndSpreadSheetValues writes the field
            ' directly and raises nothing.
            RaiseEvent PropertyChangedEvent(Me, New PropertyChangedEventArgs("HasSpreadSheetData"))
        End Set
    End Property

    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Every later items row takes this Guid in its second column.
        m_AssocSetGuid = detailRecordGuid
        'load grid data
        m_MsSpreadSheetData = New ModelState("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid")
        m_MsSpreadSheetData.HashTable("GUID") = m_AssocSetGuid
        WinController.TransferControl(m_MsSpreadSheetData)
        ' The order matters: the mapping table must exist before LoadColumnMapping adds its
        ' drop-downs, and the items table must be named before the view looks it up by name.
        SetInitialMappingAndSpreadSheetValues()
        LoadColumnMapping()
        ReloadSpreadSheetView()
        Return True
    End Function

    Private Sub SetInitialMappingAndSpreadSheetValues()
        Dim ds As DataSet = CType(m_MsSpreadSheetData.HashTable("DataSet"), DataSet)
        ' Copies only the schema of the items table (the first returned table on the first load),
        ' then drops its first two columns,
        ' which UpdateSpreadsheetView fills with a new Guid and the set Guid. What remains is the
        ' list of mappable fields.
        Dim itemsTable As DataTable = If(ds.Tables.Contains(LOOKUPTABLEITEMS), ds.Tables(LOOKUPTABLEITEMS), ds.Tables(0))
        Dim mappingtable As DataTable = itemsTable.Clone()
        mappingtable.Columns.RemoveAt(1)
        mappingtable.Columns.RemoveAt(0)
        mappingtable.TableName = MAPPINGTABLENAME
        itemsTable.TableName = LOOKUPTABLEITEMS
        ' Reads the table renamed just above, so it works whether or not the server named it.
        m_HasSpreadsheetData = ds.Tables(LOOKUPTABLEITEMS).Rows.Count > 0

        If ds.Tables.Contains(MAPPINGTABLENAME) Then
            ' Replacing rather than adding avoids a duplicate-name error when this runs again from
            ' ResetMappingsAndSpreadsheet.
            ds.Tables.Remove(MAPPINGTABLENAME)
        End If

        ds.Tables.Add(mappingtable)
    End Sub

    Private Function BuildingMapTemplateTable() As DataTable
        Dim t As New DataTable
        t.Columns.Add("ValueKEY")
        t.Columns.Add("DataVALUE")

        Dim drKey As DataRow
        If m_ColMappingFieldValues.Count > 0 Then
            For Each colName In m_ColMappingFieldValues.Keys
                drKey = t.NewRow
                Dim colValue As String = m_ColMappingFieldValues(colName)
                drKey(0) = colValue
                ' For example, an association "F" to "Col A" yields one row "Col A"/"Col A";
                ' repeated values give repeated rows.
                drKey(1) = colValue
                t.Rows.Add(drKey)
            Next
        End If

        Return t
    End Function

    Private Sub ReloadSpreadSheetView()
        Dim ds As DataSet = CType(m_MsSpreadSheetData.HashTable("DataSet"), DataSet)
        gridSpreadsheet.InitControl(ds, False, ds.Tables.IndexOf(LOOKUPTABLEITEMS), True)
    End Sub

    Private Sub LoadColumnMapping()
        Dim ds As DataSet = CType(m_MsSpreadSheetData.HashTable("DataSet"), DataSet)
        ds = AddDropDownTables(ds)
        amcGridCol.Initialize(m_MsSpreadSheetData, ds.Tables.IndexOf(MAPPINGTABLENAME), Nothing)
        For Each col As DataColumn In ds.Tables(MAPPINGTABLENAME).Columns
            If m_ColMappingFieldValues.ContainsKey(col.ColumnName) Then
                ' Preselects each field whose name appears in the saved mapping; fields with no
                ' entry stay blank.
                amcDetails.CurrentFieldValue(col.ColumnName, False, False, False) = m_ColMappingFieldValues.Item(col.ColumnName)
            End If
        Next
    End Sub

    Private Function AddDropDownTables(ds As DataSet) As DataSet
        For Each col As DataColumn In ds.Tables(MAPPINGTABLENAME).Columns
            Properties.ColumnIsDropdown(col) = True

            ' DataSet.Tables.Add throws on a duplicate name, so these DropDown_ tables must be
            ' removed before this runs again.
            Dim objDs As DataTable = m_DropDownMasterDt.Copy()
            objDs.TableName = String.Format("DropDown_{0}", col.ToString())
            ds.Tables.Add(objDs)
        Next

        Return ds
    End Function

    ''' <summary>
    ''' The ModelState whose "DataSet" entry holds the tables the methods below share; it is created
    ''' in LoadDetails, which therefore must run first.
    ''' </summary>
    Private m_MsSpreadSheetData As ModelState
    ''' <summary>
    ''' The imported worksheet, one column per header; it is assigned only in
    ''' ResetMappingsAndSpreadsheet and filled by ParseXml.
    ''' </summary>
    Private m_SpreadsheetTable As DataTable
    Private Sub btnAddSpreadsheet_Click(sender As System.Object, e As System.EventArgs) Handles btnAddSpreadsheet.Click
        Dim path As String
        Using openFileDlg As New OpenFileDialog
            openFileDlg.CheckFileExists = True
            openFileDlg.Multiselect = False
            openFileDlg.Filter = "Microsoft Excel Files (New format only - *.xlsx)|*.xlsx"
            If (openFileDlg.ShowDialog <> DialogResult.OK) Then Return

            path = openFileDlg.FileName
        End Using

        ' Clears the previous worksheet's headers, mapping and drop-downs before the new file is
        ' read.
        Me.ResetMappingsAndSpreadsheet()
        Try
            ' The Catch only covers starting the worker; on success the circles stay on until
            ' FinishedParsing turns them off.
            RotatingCircleManager.TurnOnWaitingCircles(Controls)
            BuildFromXlsxFile(path)
        Catch ex As Exception
            RotatingCircleManager.TurnOffWaitingCircles(Controls)
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub ResetMappingsAndSpreadsheet()
        m_DropDownMasterDt.Rows.Clear()
        m_SpreadsheetTable = New DataTable()

        SetInitialMappingAndSpreadSheetValues()
        Dim ds As DataSet = CType(m_MsSpreadSheetData.HashTable("DataSet"), DataSet)
        ' Walks backwards so removing a table does not shift the indexes still to be visited.
        For x As Integer = ds.Tables.Count - 1 To 0 Step -1
            Dim objRemove As DataTable = ds.Tables(x)
            If objRemove.TableName.Contains("DropDown_") Then
                ds.Tables.Remove(objRemove)
            End If
        Next
    End Sub

    Private Sub BuildFromXlsxFile(ByVal path As String)
        Dim bw As New BackgroundWorker
        bw.WorkerReportsProgress = True
        ' ParseXml runs on a worker thread; its exceptions arrive as e.Error in FinishedParsing,
        ' not in the click handler's Catch.
        AddHandler bw.DoWork, AddressOf ParseXml
        AddHandler bw.RunWorkerCompleted, AddressOf FinishedParsing
        bw.RunWorkerAsync(path)
    End Sub

    Private Sub FinishedParsing(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try
            'Parsing is finished. Remove wait circle
            If e.Error IsNot Nothing Then
                amcGridCol.Enabled = False
                HasSpreadSheetData = False
                ' A parse failure leaves the mapping grid disabled and notifies listeners that no
                ' worksheet data is present.
                DisplayMessage.ShowErrorForm(Me, e.Error, CType(3, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), "")
                Return
            End If
            Try
                ' Rebuilds the drop-downs from the headers ParseXml collected; any failure here is
                ' treated as "no data".
                LoadColumnMapping()
                amcGridCol.Enabled = True
                HasSpreadSheetData = True
            Catch ex As Exception
                'No data just disable the column mapping component
                amcGridCol.Enabled = False
                HasSpreadSheetData = False
            End Try
        Finally
            RotatingCircleManager.TurnOffWaitingCircles(Controls)
        End Try

    End Sub

    Private Sub ParseXml(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim path As String = CStr(e.Argument.ToString())

        Using xlsxReader As New XLSXReader(path)

            Try
                xlsxReader.Open()
            Catch ex As Exception
                Throw New Exception("The system could not open the specified file.", ex)
            End Try

            ' A workbook with no rows stops here, and the message reaches FinishedParsing as
            ' e.Error.
            If Not xlsxReader.NextRow() Then Throw New ApplicationException("The selected file has no data.")

            For col As Integer = 0 To xlsxReader.TotalColumns - 1
                Dim sheetCell As SheetCell = xlsxReader.HeaderCell(col)
                ' Repeated header text makes Columns.Add throw a DuplicateNameException, which
                ' fails the whole import.
                m_SpreadsheetTable.Columns.Add(sheetCell.ToString())

                Dim dr As DataRow = m_DropDownMasterDt.NewRow
                ' Stores the header cell as both key and value, so each field's drop-down lists
                ' the worksheet headers.
                dr(0) = sheetCell
                dr(1) = sheetCell
                m_DropDownMasterDt.Rows.Add(dr)
            Next

            Try
                While xlsxReader.NextRow()
                    Dim currentRow As IEnumerable(Of SheetCell) = xlsxReader.CurrentRow.Cells
                    Dim drSpreadsheet As DataRow = m_SpreadsheetTable.NewRow()
                    For Each resultsSheet As SheetCell In currentRow
                        ' Values land by cell index, so skipped cells stay DBNull; an index past
                        ' the header count throws.
                        drSpreadsheet(resultsSheet.CellIndex) = resultsSheet.GetValue()
                    Next
                    m_SpreadsheetTable.Rows.Add(drSpreadsheet)
                End While
            Catch ex As Exception
                Throw
            Finally

            End Try

        End Using
    End Sub

    Private Sub amcGridCol_GridAfterRowUpdate(e As RowEventArgs) Handles amcGridCol.GridAfterRowUpdate
        UpdateSpreadsheetView()
        m_Changes = True
    End Sub

    Private Sub amcGridCol_UpdateCell(sender As Object, e As CellEventArgs) Handles amcGridCol.GridCellChange
        Try
            ' Pushes the pending edit into the bound mapping table at once, instead of waiting for
            ' the row to be left.
            amcGridCol.TheGrid.UpdateData()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, CType(3, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), "")
        End Try
        m_Changes = True
    End Sub

    Private Sub gridSpreadsheet_CellUpdate(Sender As Object, e As TargetCellUpdatedEventArgs) Handles gridSpreadsheet.AfterTargetCellUpdate
        m_Changes = True
    End Sub

    Private Sub UpdateSpreadsheetView()
        Dim ds As DataSet = CType(m_MsSpreadSheetData.HashTable("DataSet"), DataSet)
        Dim dt As DataTable = ds.Tables(MAPPINGTABLENAME)
        ' The mapping table starts as an empty clone, so nothing is rebuilt until the grid has
        ' added a row.
        If dt.Rows.Count <= 0 Then Return

        m_ColMappingFieldValues.Clear()
        For Each col As DataColumn In dt.Columns
            ' Only the first row holds the mapping; an empty cell means the field is unmapped and
            ' is left out of the dictionary.
            Dim strValue As String = dt.Rows(0).Item(col.ColumnName).ToString()
            If strValue = String.Empty Then Continue For

            m_ColMappingFieldValues(col.ColumnName) = strValue
        Next

        Dim objLookupItemsTable As New DataTable
        objLookupItemsTable.TableName = LOOKUPTABLEITEMS

        Dim em As New TDMToVoipLookupItems
        For Each field As DBField In em.DBFields
            ' Columns come from the field list of TDMToVoipLookupItems, so mapped keys must match
            ' those field names or the row assignment throws.
            objLookupItemsTable.Columns.Add(field.PermName)
        Next

        For Each row As DataRow In m_SpreadsheetTable.Rows
            Dim drSpreadsheet As DataRow = objLookupItemsTable.NewRow
            For Each key As String In m_ColMappingFieldValues.Keys
                ' The Guid columns are set inside the key loop; with no field mapped the loop
                ' never runs and each row is added with every column empty. With F mapped to
                ' header H, each new row's F takes that worksheet row's H value.
                drSpreadsheet(0) = Guid.NewGuid
                drSpreadsheet(1) = m_AssocSetGuid
                drSpreadsheet(key) = row(m_ColMappingFieldValues.Item(key))
            Next
            objLookupItemsTable.Rows.Add(drSpreadsheet)
        Next

        'set the selected information in the model
        ds.Tables.RemoveAt(ds.Tables.IndexOf(LOOKUPTABLEITEMS))
        ds.Tables.Add(objLookupItemsTable)
        ReloadSpreadSheetView()
    End Sub

    Private m_Changes As Boolean = False
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return m_Changes
        End Get
    End Property

    Public Overloads Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        ' Produces the same string-pair JSON the constructor reads back as fieldAssociations.
        Dim associations As String = JsonConvert.SerializeObject(m_ColMappingFieldValues, Formatting.Indented)

        Dim ms As ModelState = New ModelState("TdmToVoipLookupItems.UPDATE.UpdateLookupItems")
        ms.HashTable("Associations") = associations
        ms.HashTable("GUID") = m_AssocSetGuid

        Dim lookupItemsCollection As DataSet = New DataSet
        ' Copies the table, since a DataTable can belong to only one DataSet and the original
        ' stays bound to the spreadsheet grid.
        lookupItemsCollection.Tables.Add(CType(m_MsSpreadSheetData.HashTable("DataSet"), DataSet).Tables(LOOKUPTABLEITEMS).Copy())
        ms.HashTable("DataSet") = lookupItemsCollection
        WinController.TransferControl(ms)
        ' Clears the flag the edit handlers set, so HasChanges reports False until the next edit.
        m_Changes = False
        Return True
    End Function

End Class
