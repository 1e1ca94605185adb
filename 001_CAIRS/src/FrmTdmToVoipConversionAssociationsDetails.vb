' Edits the set of field associations used to convert one switch's configuration into another's,
' showing one grid tab per field group. The constructor reads both switches by GUID and keeps
' their types. LoadDetails (or LoadFromExistingDataSet) fetches association rows and hands them to
' BuildTabs, which binds each group's table to a new grid with dropdowns and input handlers. Every
' bound table is kept in m_dtOriginals, so HasChanges and SaveDetails work from the tables' own
' change tracking. m_ReplaceAllItems picks between replacing the whole set and updating changed
' rows. A status bar tracks whether the companion lookup-items form holds spreadsheet data,
' refreshed on that form's PropertyChangedEvent.
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Unique.DTO.Table.Switch
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.Lib.Model.Constant
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Infragistics.Win

Public Class FrmTdmToVoipConversionAssociationsDetails
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Status bar texts; UpdateSpreadsheetStatus picks one of the two.
    ''' </summary>
    Private Const STATUSISLOADED As String = "A Lookup table has been Loaded"
    Private Const STATUSNOTLOADED As String = "A Lookup table HAS NOT been Loaded"

    ''' <summary>
    ''' Switch records read once in the constructor from the first row of each switch query;
    ''' LoadDetails sends their GUIDs with the association request.
    ''' </summary>
    Private m_ToSwitchDto As DTOBasic
    Private m_FromSwitchDto As DTOBasic

    ''' <summary>
    ''' Types cast from the switch records; m_ToSwitchType alone decides which group names, and so
    ''' which tabs, are built.
    ''' </summary>
    Private m_ToSwitchType As SwitchType
    Private m_FromSwitchType As SwitchType
    ''' <summary>
    ''' Key of the association set being edited, set by LoadDetails or LoadFromExistingDataSet; it
    ''' is sent with the lookup-items query and the replace command, and stamped into rows loaded
    ''' from an existing dataset.
    ''' </summary>
    Private m_TdmToVoipMainGuid As Guid


    ''' <summary>
    ''' WithEvents so HandleStatusChange runs whenever this form raises PropertyChangedEvent; it may
    ''' be Nothing, which UpdateSpreadsheetStatus allows for.
    ''' </summary>
    Private WithEvents m_SpreadSheetForm As FrmTdmToVoipLookupItemsDetails

    ''' <summary>
    ''' Every table bound to a grid tab; HasChanges, GetDtoListFromChangesInTables and SaveDetails
    ''' all walk this list.
    ''' </summary>
    Private m_dtOriginals As New List(Of DataTable)

    ''' <summary>
    ''' Translation tables as GUID-valued items with name display text, filled on the first
    ''' CreateDropDowns call and cloned into each grid's column.
    ''' </summary>
    Private m_TranslationTableValueList As New ValueList

    ''' <summary>
    ''' True after LoadFromExistingDataSet so the next save replaces the whole set; cleared only
    ''' after a successful save.
    ''' </summary>
    Private m_ReplaceAllItems As Boolean = False

    ''' <summary>
    ''' Both switch GUIDs must match existing records, since the first DTO of each query result is
    ''' taken without checking.
    ''' </summary>
    Public Sub New(ByVal InsertBeginKey As String, ByVal deleteFunction As DeleteRecordDelegate, ByVal toSwitchGuid As Guid, ByVal fromSwitchGuid As Guid, ByVal spreadSheetForm As FrmTdmToVoipLookupItemsDetails)
        ' This call is required by the designer.

        MyBase.New(InsertBeginKey, Nothing, Nothing, Nothing, deleteFunction, False)

        InitializeComponent()

        Dim toSwitchDt As DataTable = GetSwitchInformation(toSwitchGuid)
        Dim fromSwitchDt As DataTable = GetSwitchInformation(fromSwitchGuid)

        Dim dtoTransfer As New TransferFromDataSet(Of DTOBasic)
        m_ToSwitchDto = dtoTransfer.TransferFromDataTable(toSwitchDt)(0)
        m_FromSwitchDto = dtoTransfer.TransferFromDataTable(fromSwitchDt)(0)

        m_ToSwitchType = CType(m_ToSwitchDto.SwitchType, SwitchType)
        m_FromSwitchType = CType(m_FromSwitchDto.SwitchType, SwitchType)

        m_SpreadSheetForm = spreadSheetForm

        ' Sets the initial status text before any change event from the lookup form can arrive.
        UpdateSpreadsheetStatus()

    End Sub

    ''' <summary>
    ''' Sends a "Switch.SELECT" request keyed by GUID through WinController and returns the first
    ''' table of the DataSet it leaves in the hash table.
    ''' </summary>
    Private Function GetSwitchInformation(ByVal switchGuid As Guid) As DataTable
        Dim modelState As ModelState = New ModelState("Switch.SELECT")
        modelState.HashTable("GUID") = switchGuid

        WinController.TransferControl(modelState)

        Return CType(modelState.HashTable("DataSet"), DataSet).Tables(0)
    End Function

    ''' <summary>
    ''' Starts from the not-loaded text and switches to the loaded text only when the lookup form
    ''' exists and reports spreadsheet data.
    ''' </summary>
    Private Sub UpdateSpreadsheetStatus()
        spreadSheetStatusBar.Text = FrmTdmToVoipConversionAssociationsDetails.STATUSNOTLOADED
        If m_SpreadSheetForm IsNot Nothing Then
            If m_SpreadSheetForm.HasSpreadSheetData Then
                spreadSheetStatusBar.Text = FrmTdmToVoipConversionAssociationsDetails.STATUSISLOADED
            End If
        End If
    End Sub

    Private Sub HandleStatusChange() Handles m_SpreadSheetForm.PropertyChangedEvent
        UpdateSpreadsheetStatus()
    End Sub


#Region "Load / Save"


    ''' <summary>
    ''' The parent search GUID is not needed; loading depends only on the record GUID and the two
    ''' switches.
    ''' </summary>
    Public Overrides Function LoadDetails(detailRecordGuid As System.Guid, parentSearchGuid As System.Guid) As Boolean
        Return LoadDetails(detailRecordGuid)
    End Function

    ''' <summary>
    ''' m_guidDetails becomes the 'to' switch GUID, while the passed record GUID becomes the
    ''' association set key. The request carries both switch types and GUIDs. A failed transfer
    ''' returns False; a successful one with no rows in its first table throws instead.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid) As Boolean
        m_isLoaded = False

        m_guidDetails = m_ToSwitchDto.GUID
        m_TdmToVoipMainGuid = detailRecordGuid
        m_modelState = New ModelState("TdmToVoipConversionAssociations.LIST.GetAssociationItemsOrAddDefaultAssociationSetBySwitchGuids")

        m_modelState.HashTable("GUID") = m_TdmToVoipMainGuid
        m_modelState.HashTable("SwitchType") = m_ToSwitchType
        m_modelState.HashTable("SwitchType2") = m_FromSwitchType

        m_modelState.HashTable("ToSwitchGUID") = m_ToSwitchDto.GUID
        m_modelState.HashTable("FromSwitchGUID") = m_FromSwitchDto.GUID

        If WinController.TransferControl(m_modelState, Me, True) Then
            Dim associationDS As DataSet = CType(m_modelState.HashTable("DataSet"), DataSet)

            ' An empty first table is treated as an error rather than an empty set, so callers
            ' never see a form with no tabs from this path.
            If associationDS.Tables(0).Rows.Count < 1 Then
                Throw New System.Exception("No data returned")
            End If

            ' BuildTabs finds tables by group name, so the returned DataSet's table names must
            ' match the names of the group enum.
            BuildTabs(associationDS)

            m_isLoaded = True

        End If

        Return m_isLoaded

    End Function

    ''' <summary>
    ''' Takes group names from the enum chosen by the 'to' switch type, in the order Enum.GetValues
    ''' returns them, and builds a tab only for names that have a table in the DataSet; other names
    ''' are skipped. Each built table is also added to m_dtOriginals for change tracking. After the
    ''' loop the tab handler is attached and the banner set, which needs at least one tab to exist.
    ''' </summary>
    Private Sub BuildTabs(associationDS As DataSet, Optional acceptDtChanges As Boolean = True)
        Dim enumerator As Type = GetGroupNames()
        Dim groupNames As List(Of String) = LoadSwitchSpecificTabInformation(enumerator)

        For Each groupName As String In groupNames
            Dim associationDT As DataTable = associationDS.Tables(groupName)
            If associationDT Is Nothing Then
                Continue For
            End If

            m_dtOriginals.Add(associationDT)
            Dim currUi As New AddModifyDisplayControl
            Dim UltraGrid As New UltraWinGrid.UltraGrid
            UltraGrid.DataSource = associationDT

            ' The table name becomes the tab caption with underscores shown as spaces, for example
            ' "A_B" becomes "A B".
            AddTab(UltraGrid, ForDisplay(associationDT.TableName))
            SetColumnOrder(UltraGrid)

            SetupUltraGridForDisplay(UltraGrid)
            ' Dropdowns are added after the layout step because they walk the rows already bound
            ' to the grid.
            CreateDropDowns(UltraGrid)
            currUi.BringToFront()

            ' KeyUp drives keyboard navigation, AfterCellUpdate colours invalid From_Switch_Field
            ' entries, and CellChange commits Overwrite_Existing edits at once.
            AddHandler UltraGrid.KeyUp, AddressOf KeyCatcher
            AddHandler UltraGrid.AfterCellUpdate, AddressOf CellValidate
            AddHandler UltraGrid.CellChange, AddressOf Me.CellChanged

        Next

        CleanupTabs()

        ToggleSpreadSheetHeaderAndPageName(AssociationSetHasSpreadSheet)

    End Sub

    Private Sub SetColumnOrder(ByVal grid As UltraWinGrid.UltraGrid)

    End Sub

    ''' <summary>
    ''' Keeps the banner label in step with the selected tab; the padding widens the tab headers.
    ''' </summary>
    Private Sub CleanupTabs()
        AddHandler TabControl1.SelectedIndexChanged, AddressOf tabClicked
        TabControl1.Padding = New Point(12, 6)
    End Sub

    ''' <summary>
    ''' Chooses one of two schema GroupNames enums by 'to' switch type only; the 'from' type is not
    ''' consulted. Any other type shows a message and returns Nothing, and the enum read in
    ''' LoadSwitchSpecificTabInformation then throws.
    ''' </summary>
    Private Function GetGroupNames() As Type
        Dim enumerator As Type
        If m_ToSwitchType = SwitchType.Unified_Communications_Manager Then
            enumerator = GetType(Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco.GroupNames)
        ElseIf m_ToSwitchType = SwitchType.AS5300 Then
            enumerator = GetType(Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.GroupNames)
        Else ' something wrong happened, database and program out of sync
            MessageBox.Show("Conversion for switch type unhandled.  Please select a different 'To switch'.")
            Return Nothing
        End If
        Return enumerator
    End Function

    ''' <summary>
    ''' Turns each enum value into its name, which BuildTabs uses as the table name to look up.
    ''' </summary>
    Private Function LoadSwitchSpecificTabInformation(ByVal mainGroupNames As Type) As List(Of String)
        Dim switchSpecificTabInfo As New List(Of String)
        For Each x As Object In [Enum].GetValues(mainGroupNames)
            switchSpecificTabInfo.Add(x.ToString)
        Next
        Return switchSpecificTabInfo
    End Function

    ''' <summary>
    ''' Takes a DataSet whose first table holds rows from every group, gives every row a new GUID
    ''' and this set's main GUID, then splits that table into one table per distinct
    ''' To_Switch_Field_Group value named after the group. For example, rows with groups A, A, B
    ''' become table "A" with two rows and table "B" with one. BuildTabs then shows those whose
    ''' names match the group enum, and the next save replaces the whole set.
    ''' </summary>
    Friend Sub LoadFromExistingDataSet(ds As DataSet, detailedRec As Guid)
        m_isLoaded = False

        m_TdmToVoipMainGuid = detailedRec
        ' Stamping happens before the split so the per-group copies carry the new keys.
        Me.EnsureTheCorrectSetAssocMainGuid(ds)
        Dim eachTable As String

        ' ds.Tables.Clear below only detaches the tables from the set; this view keeps reading the
        ' original first table while the copies are made.
        Dim dv As New DataView(ds.Tables(0))
        ' ToTable with distinct=True gives one row per group value, each of which drives one pass
        ' of the loop.
        Dim eachKeyValueInCol As DataTable = dv.ToTable(True, TDMToVoipAssociationItems.Fields.To_Switch_Field_Group.ToString)
        ds.Tables.Clear()
        For Each row As DataRow In eachKeyValueInCol.Rows
            eachTable = row(0).ToString

            ' The filter keeps only one group's rows; ToTable(eachTable) copies them into a new
            ' table whose name BuildTabs later matches.
            dv.RowFilter = TDMToVoipAssociationItems.Fields.To_Switch_Field_Group.ToString & "='" & eachTable & "'"
            ds.Tables.Add(dv.ToTable(eachTable))

            dv.RowFilter = Nothing
        Next

        BuildTabs(ds, acceptDtChanges:=False)

        m_ReplaceAllItems = True

        m_isLoaded = True

    End Sub

    ''' <summary>
    ''' Works by column position: column 0 gets a fresh GUID and column 1 the set's main GUID, so
    ''' every table must have those two columns first.
    ''' </summary>
    Private Sub EnsureTheCorrectSetAssocMainGuid(ds As DataSet)
        For Each eachDt As DataTable In ds.Tables
            For Each row As DataRow In eachDt.Rows
                row.Item(0) = System.Guid.NewGuid
                row.Item(1) = m_TdmToVoipMainGuid
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows the selected tab's caption in the search control banner.
    ''' </summary>
    Private Sub ToggleSpreadSheetHeaderAndPageName(hasSpreadsheet As Boolean)
        GridSearchControl1.BannerLabelText = TabControl1.SelectedTab.Text
    End Sub

    ''' <summary>
    ''' Asks for lookup items of the current association set and reports whether the first returned
    ''' table has any row.
    ''' </summary>
    Private Function AssociationSetHasSpreadSheet() As Boolean
        Dim modelState As ModelState = New ModelState("TdmToVoipLookupItems.LIST.GetLookupItemsByGuid")
        modelState.HashTable("GUID") = m_TdmToVoipMainGuid
        WinController.TransferControl(modelState)

        Dim lookupItemsDS As DataSet
        lookupItemsDS = CType(modelState.HashTable("DataSet"), DataSet)

        If lookupItemsDS.Tables(0).Rows.Count > 0 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Runs on KeyUp. Enter opens the dropdown of a list cell not yet in edit mode, moves down from
    ''' a cell being edited (or to the next row from the last row), or else starts editing. Tab
    ''' moves to the next cell. Any other key except the four arrows starts editing when allowed, so
    ''' typing begins an edit without a click. For example, with five rows and row index 4 active
    ''' and editing, Enter performs NextRow instead of BelowCell.
    ''' </summary>
    Private Sub KeyCatcher(sender As Object, e As KeyEventArgs)
        Dim uiGrid As UltraWinGrid.UltraGrid = DirectCast(sender, UltraWinGrid.UltraGrid)
        If uiGrid.ActiveCell Is Nothing Then
            Return
        Else
            If e.KeyCode = Keys.Enter Then
                If uiGrid.ActiveCell.Column.ValueList IsNot Nothing AndAlso Not uiGrid.ActiveCell.IsInEditMode AndAlso uiGrid.ActiveCell.CanEnterEditMode Then
                    uiGrid.PerformAction(UltraGridAction.DropdownCell)
                ElseIf uiGrid.ActiveCell.IsInEditMode Then
                    If Not uiGrid.ActiveRow.Index = uiGrid.Rows.Count - 1 Then
                        uiGrid.PerformAction(UltraGridAction.BelowCell)
                    Else
                        uiGrid.PerformAction(UltraGridAction.NextRow)
                    End If
                Else
                    If uiGrid.ActiveCell.CanEnterEditMode Then
                        uiGrid.PerformAction(UltraGridAction.EnterEditMode)
                    End If
                End If
            ElseIf e.KeyCode = Keys.Tab Then
                uiGrid.PerformAction(UltraGridAction.NextCellByTab)
            ElseIf uiGrid.ActiveCell.CanEnterEditMode AndAlso Not e.KeyCode = Keys.Up AndAlso Not e.KeyCode = Keys.Down AndAlso Not e.KeyCode = Keys.Right AndAlso Not e.KeyCode = Keys.Left Then
                uiGrid.PerformAction(UltraGridAction.EnterEditMode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only non-empty From_Switch_Field values are checked, by AssociationValidation given the text
    ''' and column name. A failing value turns the cell HotPink with that validator's tooltip. Every
    ''' other case sets the cell back to white, which also clears an earlier highlight once the
    ''' value is fixed or emptied.
    ''' </summary>
    Private Sub CellValidate(sender As Object, e As CellEventArgs)
        Dim uigrid As UltraWinGrid.UltraGrid = DirectCast(sender, UltraWinGrid.UltraGrid)
        Dim value As Object = e.Cell.Value
        Select Case e.Cell.Column.ToString
            Case TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString
                If Not value.ToString = String.Empty Then
                    Dim av As New Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.AssociationValidation(value.ToString, e.Cell.Column.ToString)
                    If av.IsValidText() = False Then
                        e.Cell.Appearance.BackColor = Color.HotPink
                        e.Cell.ToolTipText = av.GetToolTipText
                        Dim x As New Infragistics.Win.UltraWinToolTip.UltraToolTipManager()

                    Else
                        e.Cell.Appearance.BackColor = Color.White
                    End If

                Else
                    e.Cell.Appearance.BackColor = Color.White
                End If
            Case Else
                e.Cell.Appearance.BackColor = Color.White
        End Select
    End Sub

    ''' <summary>
    ''' Leaving edit mode on each change of an Overwrite_Existing cell makes the new value apply
    ''' without the user moving to another cell.
    ''' </summary>
    Private Sub CellChanged(sender As Object, e As CellEventArgs)
        Dim uiGrid As UltraWinGrid.UltraGrid = DirectCast(sender, UltraWinGrid.UltraGrid)
        Select Case e.Cell.Column.ToString
            Case TDMToVoipAssociationItems.Fields.Overwrite_Existing.ToString
                uiGrid.PerformAction(UltraGridAction.ExitEditMode)
        End Select
    End Sub

    ''' <summary>
    ''' Each grid fills its own new page; TabStop is cleared on the tab control so the tab strip is
    ''' left out of the Tab-key order.
    ''' </summary>
    Private Sub AddTab(ByRef grid As UltraWinGrid.UltraGrid, ByVal tabName As String)
        Dim tab As New TabPage
        tab.Text = tabName
        tab.Controls.Add(grid)
        grid.Dock = DockStyle.Fill
        TabControl1.TabPages.Add(tab)
        TabControl1.TabStop = False
    End Sub

    ''' <summary>
    ''' Keeps the banner caption matching the newly selected tab.
    ''' </summary>
    Private Sub tabClicked(sender As Object, e As EventArgs)
        GridSearchControl1.BannerLabelText = DirectCast(sender, TabControl).SelectedTab.Text
    End Sub

    Private Sub SetupUltraGridForDisplay(ByRef UltraGrid1 As UltraWinGrid.UltraGrid)
        DoGridMainProperties(UltraGrid1)
        DoGridLayoutProperties(UltraGrid1)
    End Sub

    ''' <summary>
    ''' Applies the same fixed properties to every grid, including the same Name; with Dock set to
    ''' Fill, the location and size given here are overridden by the tab page.
    ''' </summary>
    Private Sub DoGridMainProperties(ultraGrid1 As UltraWinGrid.UltraGrid)
        ' 
        ' ultragrid1
        ' 
        ultraGrid1.Dock = DockStyle.Fill
        ultraGrid1.Font = (New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0)))
        ultraGrid1.Location = New Point(0, 36)
        ultraGrid1.Name = "UltraGrid1"
        ultraGrid1.Size = New Size(455, 515)
        ultraGrid1.TabIndex = 12
        ultraGrid1.Text = "UltraGrid1"
    End Sub

    ''' <summary>
    ''' Columns are looked up by name, so each bound table must contain all the fields named here.
    ''' GUID, main GUID and group columns are hidden; Translation_Main_Guid is captioned as the
    ''' translation table name because its dropdown shows names for GUID values. To_Switch_Field is
    ''' tinted and disabled, so users edit only the source field, default, overwrite flag and
    ''' translation. Rows cannot be added or deleted here.
    ''' </summary>
    Private Sub DoGridLayoutProperties(ultraGrid1 As UltraWinGrid.UltraGrid)
        With ultraGrid1.DisplayLayout
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.GUID.ToString).Hidden = True
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.TDMToVoipAssociationMainGuid.ToString).Hidden = True
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.To_Switch_Field_Group.ToString).Hidden = True
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Translation_Main_Guid.ToString).Header.Caption = ForDisplay(Unique.CAIRS.Common.Schema.TDMToVoipTranslationMain.Fields.Translation_Table_Name.ToString)

            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.To_Switch_Field.ToString).Header.Caption = ForDisplay(TDMToVoipAssociationItems.Fields.To_Switch_Field.ToString)
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString).Header.Caption = ForDisplay(TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString)

            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Default_Value.ToString).Header.Caption = ForDisplay(TDMToVoipAssociationItems.Fields.Default_Value.ToString)
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Overwrite_Existing.ToString).Header.Caption = ForDisplay(TDMToVoipAssociationItems.Fields.Overwrite_Existing.ToString)

            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.To_Switch_Field.ToString).Header.VisiblePosition = 1
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString).Header.VisiblePosition = 2
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Translation_Main_Guid.ToString).Header.VisiblePosition = 3
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Default_Value.ToString).Header.VisiblePosition = 4
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Overwrite_Existing.ToString).Header.VisiblePosition = 5

            .Bands(0).Override.FixedHeaderIndicator = FixedHeaderIndicator.Button

            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.To_Switch_Field.ToString).CellAppearance.BackColor = Drawing.Color.FromArgb(227, 239, 255)

            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.To_Switch_Field.ToString).CellActivation = Activation.Disabled
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString).CellActivation = Activation.AllowEdit
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Default_Value.ToString).CellActivation = Activation.AllowEdit

            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString).CellClickAction = CellClickAction.EditAndSelectText
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Default_Value.ToString).CellClickAction = CellClickAction.EditAndSelectText
            .Bands(0).Columns(TDMToVoipAssociationItems.Fields.Overwrite_Existing.ToString).CellClickAction = CellClickAction.EditAndSelectText

            .AutoFitStyle = AutoFitStyle.ResizeAllColumns
            .BorderStyle = UIElementBorderStyle.Solid

            .CaptionVisible = DefaultableBoolean.False

            .GroupByBox.BorderStyle = UIElementBorderStyle.Solid

            .MaxColScrollRegions = 1
            .MaxRowScrollRegions = 1
            .Override.AllowAddNew = AllowAddNew.No
            .Override.AllowColMoving = AllowColMoving.NotAllowed
            .Override.AllowColSwapping = AllowColSwapping.NotAllowed
            .Override.AllowDelete = DefaultableBoolean.False
            .Override.AllowUpdate = DefaultableBoolean.True

            .Override.BorderStyleCell = UIElementBorderStyle.Dotted

            .Override.BorderStyleRow = UIElementBorderStyle.Dotted

            .Override.CellClickAction = CellClickAction.RowSelect

            .Override.CellPadding = 0

            .Override.ColumnAutoSizeMode = ColumnAutoSizeMode.AllRowsInBand

            .Override.HeaderClickAction = HeaderClickAction.SortMulti

            .Override.HeaderStyle = HeaderStyle.WindowsXPCommand

            .Override.RowSelectors = DefaultableBoolean.False

            .Override.SelectTypeCell = SelectType.Single

            .Override.SelectTypeCol = SelectType.None

            .Override.SelectTypeRow = SelectType.None

            .ScrollBounds = ScrollBounds.ScrollToFill

            .ScrollStyle = ScrollStyle.Immediate

            .TabNavigation = TabNavigation.NextControl

            .UseFixedHeaders = True

            .ViewStyle = ViewStyle.SingleBand


            ' These two assignments come after the earlier selection settings, so single row
            ' selection is the value in effect.
            .Override.SelectTypeCell = SelectType.Single
            .Override.SelectTypeRow = SelectType.Single
        End With

    End Sub

    ''' <summary>
    ''' for more readable display
    ''' </summary>
    ''' <param name="fieldName"></param>
    ''' <returns></returns>
    Private Function ForDisplay(ByVal fieldName As String) As String
        ' For example "To_Switch_Field" becomes "To Switch Field".
        Return fieldName.Replace("_", " ")
    End Function


#End Region


#Region "DropDown"


    ''' <summary>
    ''' The field list is rebuilt for every grid, while the translation list is queried only while
    ''' it is still empty; a query returning no tables leaves it empty, so the next grid queries
    ''' again.
    ''' </summary>
    Private Sub CreateDropDowns(ByRef UltraGrid1 As UltraWinGrid.UltraGrid)
        Dim spreadSheetValueList As ValueList = Nothing
        spreadSheetValueList = CreateTdmDropdownList()

        If m_TranslationTableValueList.ValueListItems.Count = 0 Then
            CreateTranslationDropdownList()
        End If

        AddDropdownsToUiGrid(spreadSheetValueList, UltraGrid1)
    End Sub

    ''' <summary>
    ''' Visits every row so each row's current From_Switch_Field text can be added to the column's
    ''' list.
    ''' </summary>
    Private Sub AddDropdownsToUiGrid(tdmValueList As ValueList, ByRef UltraGrid1 As UltraWinGrid.UltraGrid)
        Dim rowListEnumerator As RowEnumerator = UltraGrid1.DisplayLayout.Rows.GetEnumerator
        While rowListEnumerator.MoveNext
            Dim currRow As UltraGridRow = rowListEnumerator.Current
            AddDropdownListToRow(currRow, tdmValueList, TDMToVoipAssociationItems.Fields.From_Switch_Field.ToString, UltraGrid1)
            AddTranslationTableDd(currRow)
        End While
    End Sub

    ''' <summary>
    ''' The column is shared by all rows, so each call replaces the previous list with a new clone
    ''' of the cached translation list; each grid gets its own instance rather than sharing the
    ''' cached one.
    ''' </summary>
    Private Sub AddTranslationTableDd(row As UltraGridRow)
        Dim col As UltraGridColumn = row.Band.Columns(TDMToVoipAssociationItems.Fields.Translation_Main_Guid.ToString)
        col.ValueList = m_TranslationTableValueList.Clone()
        col.Style = ColumnStyle.DropDown
        col.ButtonDisplayStyle = UltraWinGrid.ButtonDisplayStyle.Always
    End Sub

    Private Sub AddDropdownListToRow(row As UltraGridRow, valList As ValueList, field As String, ByRef UltraGrid1 As UltraWinGrid.UltraGrid)
        'Lets actually try to add the string to the value list if the string is not there...
        Dim col As UltraGridColumn = row.Band.Columns(field)
        ' The column is shared by all rows of the band, so the list is cloned once, on the first
        ' row, and each row then adds its own value.
        If row.Index = 0 OrElse col.ValueList Is Nothing Then col.ValueList = CType(valList.Clone(), ValueList)
        ' Hidden columns get no extra value.
        If col.Hidden = False Then AddToDropDownValueListWhenNotPresent(col.ValueList, Convert.ToString(row.Cells(row.Band.Columns.Item(field)).Value))
        ' DropDown style, unlike DropDownList, leaves the cell editable as free text as well as
        ' pickable.
        col.Style = ColumnStyle.DropDown
        col.ButtonDisplayStyle = UltraWinGrid.ButtonDisplayStyle.Always
    End Sub

    ''' <summary>
    ''' Collects field names from eight sources in a fixed order, wrapping each as
    ''' "&lt;&lt;name&gt;&gt;" and skipping GUID. Duplicates across sources are dropped by display
    ''' text, keeping the position of the first occurrence; for example a name present in two
    ''' sources yields one "&lt;&lt;name&gt;&gt;" item.
    ''' </summary>
    Private Function CreateTdmDropdownList() As ValueList
        Dim valList As New ValueList
        For Each field As String In [Enum].GetNames(GetType(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields))
            AppendToValueList(field, valList)
        Next

        For Each field As String In SpecializedSwitchField.Fields
            AppendToValueList(field, valList)
        Next

        For Each field As String In Unique.Lib.Model.Constant.Assignment.Fields
            AppendToValueList(field, valList)
        Next

        For Each field As String In ConfiguredSetButton.Fields
            AppendToValueList(field, valList)
        Next
        For Each field As String In Unique.Lib.Model.Constant.SetButtonBFTN.Fields
            AppendToValueList(field, valList)
        Next

        For Each field As String In Unique.Lib.Model.Constant.BilledAssignment.Fields
            AppendToValueList(field, valList)
        Next

        For Each field As String In BilledAssignmentAccount.Fields
            AppendToValueList(field, valList)
        Next


        For Each field As String In Unique.Lib.Model.Constant.EquipmentServiceAssignedItem.Fields
            AppendToValueList(field, valList)
        Next

        Return valList
    End Function

    ''' <summary>
    ''' Each item stores the translation table's GUID as its value and shows its name, so the
    ''' Translation_Main_Guid cell holds the GUID while showing the name.
    ''' </summary>
    Private Sub CreateTranslationDropdownList()
        Dim modelState As ModelState = New ModelState("TdmToVoipTranslation.LIST")
        WinController.TransferControl(modelState)

        For Each row As DataRow In CType(modelState.HashTable("DataSet"), DataSet).Tables(0).Rows
            Dim displayValue As Object = row(Unique.CAIRS.Common.Schema.TDMToVoipTranslationMain.Fields.Translation_Table_Name.ToString)
            Dim databaseValue As Object = row(Unique.CAIRS.Common.Schema.TDMToVoipTranslationMain.Fields.GUID.ToString)
            Dim item As New ValueListItem(databaseValue, displayValue.ToString)
            m_TranslationTableValueList.ValueListItems.Add(item)
        Next

    End Sub

    ''' <summary>
    ''' appends to value list for standard Configured set assignments as dictated below
    ''' </summary>
    ''' <param name="field"></param>
    ''' <param name="valueList"></param>
    ''' <remarks>'i hate how i am handling this, who would think I could add item to this valuelist by passing it into the append function?</remarks>
    Private Sub AppendToValueList(ByVal field As String, ByRef valueList As ValueList)
        ' GetValuelistItem returns Nothing for names to exclude; FindString checks display text,
        ' so an item already present is not added twice.
        Dim item As ValueListItem = GetValuelistItem(field)
        If item Is Nothing Then
            Return
        End If
        If valueList.FindString(item.DisplayText) = -1 Then
            valueList.ValueListItems.Add(item)
        End If
    End Sub

    ''' <summary>
    ''' decides what the valuelist display item will be.
    ''' returns nothing if item should not be in the valuelist
    ''' </summary>
    ''' <param name="field"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetValuelistItem(ByVal field As String) As ValueListItem
        ' The comparison is case-insensitive, so "Guid" and "GUID" are both excluded; any other
        ' name, for example "Name", becomes the item "<<Name>>".
        If field.ToUpper = "GUID" Then
            Return Nothing
        End If
        Return New ValueListItem(String.Format("<<{0}>>", field))
    End Function


    ''' <summary>
    ''' The display text defaults to the value itself. Blank or whitespace-only values and values
    ''' already found are skipped. New items go in at index 0, so values taken from rows appear
    ''' ahead of the standard placeholders, newest first: rows holding "a" then "b" give a list
    ''' starting b, a, then the &lt;&lt;...&gt;&gt; items.
    ''' </summary>
    Private Sub AddToDropDownValueListWhenNotPresent(ByVal p_ValueList As ValueList, ByVal p_strValueToAdd As String, Optional ByVal displayText As String = "")
        If displayText = String.Empty Then
            displayText = p_strValueToAdd
        End If
        With p_ValueList
            If CBool(.FindString(p_strValueToAdd) = -1) AndAlso Not p_strValueToAdd.Trim = String.Empty Then
                Dim newItem As Infragistics.Win.ValueListItem = .ValueListItems.Insert(0, p_strValueToAdd, displayText)
                If p_strValueToAdd.Contains(" *** ") Then
                    Dim activeIndexForValueListItem As Integer = p_ValueList.ValueListItems.IndexOf(newItem)
                End If
            End If
        End With
    End Sub

#End Region


    ''' <summary>
    ''' True when any bound table has rows added, changed or deleted since its last AcceptChanges;
    ''' GetChanges returns Nothing when there are none, which counts as no change.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            For Each dt As DataTable In m_dtOriginals
                Dim changes As DataTable = dt.GetChanges
                If changes IsNot Nothing Then
                    If changes.Rows.Count > 0 Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The replace command also carries the set's main GUID, while the update command relies on the
    ''' DTOs alone. Change tracking is cleared only after a successful transfer, so HasChanges turns
    ''' false and the same rows are not sent again; after a failure the changes stay for another
    ''' attempt and the method returns False.
    ''' </summary>
    Public Overrides Function SaveDetails(Optional manageErrorsInternally As Boolean = True, Optional validateData As Boolean = True) As Boolean
        If m_ReplaceAllItems Then
            m_modelState = New ModelState("TdmToVoipConversionAssociations.UPDATE.ReplaceAssocations")
            m_modelState.HashTable("GUID") = m_TdmToVoipMainGuid
        Else
            m_modelState = New ModelState("TdmToVoipConversionAssociations.UPDATE.UpdateAssociations")
        End If
        Dim successful As Boolean
        Dim dtoToSend As List(Of Unique.DTO.Table.TDMToVoipAssociationItems.DTOBasic) = GetDtoListFromChangesInTables()

        m_modelState.HashTable("DTOList") = dtoToSend

        If WinController.TransferControl(m_modelState, Me, True) Then
            For Each dt As DataTable In m_dtOriginals
                dt.AcceptChanges()
            Next
            m_ReplaceAllItems = False
            successful = True
        Else
            ' Return false if fail
        End If

        Return successful

    End Function

    ''' <summary>
    ''' Gathers changed rows from every bound table into one list, converting each row on its own;
    ''' with no changes the list is empty.
    ''' </summary>
    Private Function GetDtoListFromChangesInTables() As List(Of Unique.DTO.Table.TDMToVoipAssociationItems.DTOBasic)
        Dim dto As New List(Of Unique.DTO.Table.TDMToVoipAssociationItems.DTOBasic)
        For Each dt As DataTable In m_dtOriginals
            Dim changedRows As DataTable = dt.GetChanges
            If changedRows IsNot Nothing Then
                For Each row As DataRow In changedRows.Rows
                    dto.Add(ConvertToDto(row))
                Next
            End If
        Next

        Return dto
    End Function

    Private Function ConvertToDto(dtToConvert As DataTable) As List(Of Unique.DTO.Table.TDMToVoipAssociationItems.DTOBasic)
        Dim transfer As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.TDMToVoipAssociationItems.DTOBasic)
        Return transfer.TransferFromDataTable(dtToConvert)
    End Function

    ''' <summary>
    ''' Converts one changed row into an association item DTO through the shared DataSet transfer
    ''' helper.
    ''' </summary>
    Private Function ConvertToDto(drToConvert As DataRow) As Unique.DTO.Table.TDMToVoipAssociationItems.DTOBasic
        Dim transfer As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.TDMToVoipAssociationItems.DTOBasic)
        Return transfer.TransferFromDataRow(drToConvert)
    End Function

    Private Sub UltraGrid1_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs)

        Dim oRowView As DataRowView = CType(e.Row.ListObject, DataRowView)
        Dim oRow As DataRow = oRowView.Row

    End Sub

End Class
