Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The client's record editor: one record (the first row of a table of a loaded DataSet or
''' ModelState) shown in a grid, as a card (field captions down the left, values beside them) or
''' as a row, with the field captions and editability the DataSet gives. It keeps the values
''' the user changes (CurrentFieldValue, HasChanges), checks the required fields and saves the
''' record through the client facade (Save).
''' </summary>
Partial Public Class AddModifyDisplayControl
    Inherits UserControl

#Region "Events"

    Public Class BeforeDropdownLoadedEventArgs
        Inherits System.ComponentModel.CancelEventArgs
        Public Sub New(ByVal p_columnKey As String)
            ColumnName = p_columnKey
        End Sub
        Public ReadOnly Property ColumnName As String
        ''' <summary>A handler that loads the list itself puts its table here under "DropDownSet".</summary>
        Public ReadOnly Property DropdownLoadModelState As New Unique.Utilities.ModelState("DropDownSet")
        ''' <summary>True when a handler supplied the list in DropdownLoadModelState.</summary>
        Public Property Handled As Boolean
    End Class

    Public Class AfterDropdownLoadedEventArgs
        Inherits EventArgs
        Public Sub New(ByVal p_columnKey As String, ByVal p_values As ValueList)
            ColumnName = p_columnKey
            Values = p_values
        End Sub
        Public Sub New(ByVal p_columnKey As String, ByVal p_values As ValueList, ByVal p_dropdownTable As DataTable, ByVal p_modelState As Unique.Utilities.ModelState)
            Me.New(p_columnKey, p_values)
            DropdownDataTable = p_dropdownTable
            ModelState = p_modelState
        End Sub
        Public ReadOnly Property ColumnName As String
        Public ReadOnly Property Values As ValueList
        ''' <summary>The table the list was built from; rows a handler adds to it are put in the list.</summary>
        Public ReadOnly Property DropdownDataTable As DataTable
        ''' <summary>The model state the list came with (the handler's drop-down load, else the record's).</summary>
        Public ReadOnly Property ModelState As Unique.Utilities.ModelState
    End Class

    Public Event GridAfterCellUpdate(ByVal e As CellEventArgs)
    Public Event GridBeforeCellUpdate(ByVal e As BeforeCellUpdateEventArgs)
    Public Event GridBeforeRowUpdate(ByVal e As CancelableRowEventArgs)
    Public Event GridAfterRowUpdate(ByVal e As RowEventArgs)
    Public Event GridCellChange(ByVal sender As Object, ByVal e As CellEventArgs)
    Public Event GridBeforeCellActivate(ByVal sender As Object, ByVal e As CancelableCellEventArgs)
    ''' <summary>Before the drop-down list of a field's cell opens; Cancel keeps it closed.</summary>
    Public Event GridBeforeCellListDropDown(ByVal sender As Object, ByVal e As CancelableCellEventArgs)
    Public Event GridHeaderClick(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs)
    Public Event GridCreated(ByVal sender As Object, ByVal grid As UltraGrid)
    Public Event GridOverrideCellEditMode(ByVal columnName As String, ByRef cellEditMode As Activation)
    Public Event DataFillLastValuesSaved(ByVal sender As Object, ByVal e As EventArgs)
    Public Event FocusChanged(ByVal sender As Object, ByVal e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs)
    Public Event BeforeDropdownLoaded(ByVal sender As Object, ByVal e As BeforeDropdownLoadedEventArgs)
    Public Event AfterDropdownLoaded(ByVal sender As Object, ByVal e As AfterDropdownLoadedEventArgs)

#End Region

    Private WithEvents m_grid As UltraGrid
    Private ReadOnly m_banner As New Label With {.Dock = DockStyle.Top, .Height = 28, .Visible = False, .ImageAlign = ContentAlignment.MiddleLeft, .TextAlign = ContentAlignment.MiddleLeft}
    Private m_modelState As Unique.Utilities.ModelState
    Private m_displayData As DataSet
    Private m_tableIndex As Integer
    Private m_displayTable As DataTable
    Private m_deleteActionKey As String
    Private m_hasChanges As Boolean
    Private m_isReadOnly As Boolean
    Private m_showCardView As Boolean = True
    Private m_readOnlyActivation As Activation = Activation.NoEdit
    Private m_loading As Boolean

    Public Sub New()
        MyBase.New()
        m_grid = New UltraGrid With {.Name = "TheGrid", .Dock = DockStyle.Fill}
        Me.Controls.Add(m_grid)
        Me.Controls.Add(m_banner)
        RaiseEvent GridCreated(Me, m_grid)
    End Sub

#Region "Properties"

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public ReadOnly Property TheGrid As UltraGrid
        Get
            Return m_grid
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)>
    Public ReadOnly Property UGrid As UltraGrid
        Get
            Return m_grid
        End Get
    End Property

    ''' <summary>The ModelState the record was loaded (and is saved) with.</summary>
    Public Property ModelState As Unique.Utilities.ModelState
        Get
            Return m_modelState
        End Get
        Set(value As Unique.Utilities.ModelState)
            m_modelState = value
        End Set
    End Property

    ''' <summary>The DataSet of the record shown.</summary>
    Public Property DisplayData As DataSet
        Get
            Return m_displayData
        End Get
        Set(value As DataSet)
            If value Is Nothing Then
                m_displayData = Nothing
                m_grid.DataSource = Nothing
            Else
                Bind(value, m_tableIndex)
            End If
        End Set
    End Property

    ''' <summary>The table of the record shown.</summary>
    Public ReadOnly Property DisplayTable As DataTable
        Get
            If m_displayData Is Nothing OrElse m_tableIndex >= m_displayData.Tables.Count Then Return Nothing
            Return m_displayData.Tables(m_tableIndex)
        End Get
    End Property

    Public ReadOnly Property TableName As String
        Get
            Return If(DisplayTable Is Nothing, String.Empty, DisplayTable.TableName)
        End Get
    End Property

    ''' <summary>The data row of the record (Nothing before a record was loaded).</summary>
    Public ReadOnly Property PrimaryDataRow As DataRow
        Get
            If DisplayView IsNot Nothing AndAlso DisplayView.Table Is DisplayTable Then Return If(DisplayView.Count = 0, Nothing, DisplayView(0).Row)
            If DisplayTable Is Nothing OrElse DisplayTable.Rows.Count = 0 Then Return Nothing
            Return DisplayTable.Rows(0)
        End Get
    End Property

    ''' <summary>The grid row of the record.</summary>
    Public ReadOnly Property GridRow As UltraGridRow
        Get
            If m_grid.Rows.Count = 0 Then Return Nothing
            Return m_grid.Rows(0)
        End Get
    End Property

    ''' <summary>The grid cell of a field of the record.</summary>
    Public ReadOnly Property GridCell(ByVal fieldName As String) As UltraGridCell
        Get
            If GridRow Is Nothing OrElse Not GridRow.Band.Columns.Exists(fieldName) Then Return Nothing
            Return GridRow.Cells(fieldName)
        End Get
    End Property

    Public ReadOnly Property DataInitialized As Boolean
        Get
            Return PrimaryDataRow IsNot Nothing
        End Get
    End Property

    ''' <summary>True when the record is new (added, not yet saved).</summary>
    Public ReadOnly Property IsNewRecord As Boolean
        Get
            Return PrimaryDataRow IsNot Nothing AndAlso PrimaryDataRow.RowState = DataRowState.Added
        End Get
    End Property

    Public ReadOnly Property IsReadOnly As Boolean
        Get
            Return m_isReadOnly
        End Get
    End Property

    ''' <summary>True when the field cannot be edited: the whole record is read-only, or the field's cell does not allow editing (a field not shown counts as read-only).</summary>
    Public ReadOnly Property IsReadOnly(ByVal fieldName As String) As Boolean
        Get
            If m_isReadOnly Then Return True
            Dim cell As UltraGridCell = GridCell(fieldName)
            If cell Is Nothing Then Return True
            Return cell.Column.CellActivation <> Activation.AllowEdit
        End Get
    End Property

    ''' <summary>True when the user changed the record; updateData first commits the edit in progress to the record.</summary>
    Public ReadOnly Property HasChanges(ByVal updateData As Boolean) As Boolean
        Get
            If m_hasChanges Then Return True
            If updateData Then m_grid.UpdateData()
            Return PrimaryDataRow IsNot Nothing AndAlso PrimaryDataRow.RowState = DataRowState.Modified
        End Get
    End Property

    ''' <summary>True when the user changed the record since it was loaded or saved.</summary>
    Public Property HasChanges As Boolean
        Get
            If m_hasChanges Then Return True
            m_grid.UpdateData()
            Return PrimaryDataRow IsNot Nothing AndAlso PrimaryDataRow.RowState = DataRowState.Modified
        End Get
        Set(value As Boolean)
            m_hasChanges = value
        End Set
    End Property

    ''' <summary>The error of the last load (Nothing when it succeeded); the grid then shows it.</summary>
    Public Property LoadException As Exception

    Public Property Caption As String
        Get
            Return m_grid.Text
        End Get
        Set(value As String)
            m_grid.Text = value
        End Set
    End Property

    Public Property ShowCaption As Boolean = True

    ''' <summary>Shows the record as a card (fields down the left) rather than as a row.</summary>
    Public Property ShowCardView As Boolean
        Get
            Return m_showCardView
        End Get
        Set(value As Boolean)
            SetCardView(value)
        End Set
    End Property

    Public Property BannerImage As Image
        Get
            Return m_banner.Image
        End Get
        Set(value As Image)
            m_banner.Image = value
        End Set
    End Property

    Public Property BannerLabelText As String
        Get
            Return m_banner.Text
        End Get
        Set(value As String)
            m_banner.Text = value
        End Set
    End Property

    Public Property BannerVisible As Boolean
        Get
            Return m_banner.Visible
        End Get
        Set(value As Boolean)
            m_banner.Visible = value
        End Set
    End Property

    ''' <summary>The banner shows the caption as its text.</summary>
    Public Property ShowBannerCaption As Boolean

    ''' <summary>The display customization used when the user has none of their own.</summary>
    Public Property DefaultCustomDisplayDataset As DataSet

    ''' <summary>Fields whose drop-down lists are not loaded.</summary>
    Public Property DontRetrieveDropDown As List(Of String)

    ''' <summary>Only these fields are shown (Nothing: all of them).</summary>
    Public Property LstLimitFieldVisibility As List(Of String)

    ''' <summary>Validation checks only the fields in LstLimitFieldVisibility.</summary>
    Public Property IsValidateParticularFields As Boolean

    ''' <summary>Byte array fields show an image chooser.</summary>
    Public Property ShowImageSelectorOnByteField As Boolean = True

    ''' <summary>Changes of the column layout are not saved as the user's display customization.</summary>
    Public Property SuspendDisplayCustomizationChangeSaving As Boolean

    ''' <summary>No wait indicator is shown while loading.</summary>
    Public Property SkipLoadIndicator As Boolean

    ''' <summary>Disposing the control leaves its ModelState alone (the caller shares it); else the control disposes it.</summary>
    Public Property ProtectModelStateFromDispose As Boolean

    ''' <summary>True while ValidateAMCData checks the record (changes made then are not user edits).</summary>
    Public ReadOnly Property IsValidating As Boolean
        Get
            Return m_isValidating
        End Get
    End Property
    Private m_isValidating As Boolean

    ''' <summary>Shows the loading state: the wait cursor and the waiting circles in the control.</summary>
    Public Sub TurnOnWait()
        Me.UseWaitCursor = True
        RotatingCircleManager.TurnOnWaitingCircles(Me.Controls)
    End Sub

    ''' <summary>Ends the loading state: the wait cursor and any waiting circle in the control go away.</summary>
    Public Sub TurnOffWait()
        Me.UseWaitCursor = False
        RotatingCircleManager.TurnOffWaitingCircles(Me.Controls)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not ProtectModelStateFromDispose AndAlso m_modelState IsNot Nothing Then
            m_modelState.Dispose()
            m_modelState = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>The work order the record is edited for (Guid.Empty: none).</summary>
    Public Property WorkOrderGUID As Guid

    Public Property WorkOrderNumber As String

#End Region

#Region "Loading"

    ''' <summary>Shows the record of a loaded ModelState (its DataSet, table tableIndex); False when the load failed or brought no such table.</summary>
    Public Function Initialize(ByVal p_modelState As Unique.Utilities.ModelState, Optional ByVal tableIndex As Integer = 0, Optional ByVal displayTable As DataTable = Nothing) As Boolean
        m_modelState = p_modelState
        m_displayTable = displayTable
        Dim ds As DataSet = If(p_modelState Is Nothing, Nothing, TryCast(p_modelState.HashTable("DataSet"), DataSet))
        Bind(ds, tableIndex)
        Return p_modelState IsNot Nothing AndAlso p_modelState.Exception Is Nothing AndAlso ds IsNot Nothing AndAlso tableIndex >= 0 AndAlso tableIndex < ds.Tables.Count
    End Function

    ''' <summary>Shows the record of a loaded ModelState; deleteActionKey deletes it.</summary>
    Public Sub Initialize(ByVal p_modelState As Unique.Utilities.ModelState, ByVal deleteActionKey As String)
        m_deleteActionKey = deleteActionKey
        Initialize(p_modelState, 0, Nothing)
    End Sub

    ''' <summary>Shows the first record of table tableIndex of a DataSet; isReadOnly shows it without editing.</summary>
    Public Sub Initialize(ByVal ds As DataSet, Optional ByVal tableIndex As Integer = 0, Optional ByVal isReadOnly As Boolean = False)
        m_modelState = Nothing
        Bind(ds, tableIndex)
        If isReadOnly Then MakeReadOnly(Activation.NoEdit)
    End Sub

    ''' <summary>Shows the first record of a table of the DataSet.</summary>
    Public Sub Initialize(ByVal ds As DataSet, ByVal displayTable As DataTable, Optional ByVal p_modelState As Unique.Utilities.ModelState = Nothing)
        m_modelState = p_modelState
        Bind(ds, ds.Tables.IndexOf(displayTable))
    End Sub

    ''' <summary>Shows the rows of a view of the record table (its row filter picks the records shown).</summary>
    Public Sub Initialize(ByVal ds As DataSet, ByVal view As DataView, ByVal tableIndex As Integer)
        DisplayView = view
        Bind(ds, tableIndex)
    End Sub

    ''' <summary>The view of the record table that the control shows; Nothing shows the whole table.</summary>
    Public Property DisplayView As DataView

    Private Sub Bind(ByVal ds As DataSet, ByVal tableIndex As Integer)
        m_loading = True
        Try
            m_displayData = ds
            m_tableIndex = tableIndex
            m_hasChanges = False
            If ds Is Nothing OrElse tableIndex >= ds.Tables.Count Then
                m_grid.DataSource = Nothing
                If LoadException IsNot Nothing Then m_grid.Text = LoadException.Message
                Exit Sub
            End If
            If DisplayView IsNot Nothing AndAlso DisplayView.Table Is ds.Tables(tableIndex) Then
                m_grid.DataSource = DisplayView
            Else
                ' An empty table is a new record (an INSERT.BEGIN's): the control adds the row that the form fills, with a new
                ' key in its GUID column (the record's key, which the insert stores); its required fields are checked before the save.
                If ds.Tables(tableIndex).Rows.Count = 0 Then
                    ds.EnforceConstraints = False
                    Dim newRow As DataRow = ds.Tables(tableIndex).NewRow()
                    If ds.Tables(tableIndex).Columns.Contains("GUID") AndAlso ds.Tables(tableIndex).Columns("GUID").DataType Is GetType(Guid) Then newRow("GUID") = Guid.NewGuid()
                    ds.Tables(tableIndex).Rows.Add(newRow)
                End If
                m_grid.DataSource = ds.Tables(tableIndex)
            End If
            FormatColumns()
            SetCardView(m_showCardView)
            If ShowBannerCaption AndAlso Not String.IsNullOrEmpty(Caption) Then BannerLabelText = Caption
        Finally
            m_loading = False
        End Try
    End Sub

    ''' <summary>
    ''' Captions from the table; the fields of the display table (or LstLimitFieldVisibility) are
    ''' shown, else those the display properties show (ColumnVisible) but the record's key; a shown
    ''' field gets its drop-down list when the record's DataSet holds one; read-only columns (and
    ''' all of them when the control is read-only) cannot be edited, unless the form overrides it
    ''' (GridOverrideCellEditMode).
    ''' </summary>
    Private Sub FormatColumns()
        Dim table As DataTable = DisplayTable
        If table Is Nothing OrElse m_grid.DisplayLayout.Bands.Count = 0 Then Exit Sub
        Dim band As UltraGridBand = m_grid.DisplayLayout.Bands(0)
        Dim visibleFields As HashSet(Of String) = ShownFields()
        For Each dc As DataColumn In table.Columns
            If Not band.Columns.Exists(dc.ColumnName) Then Continue For
            Dim col As UltraGridColumn = band.Columns(dc.ColumnName)
            col.Header.Caption = dc.Caption
            col.Hidden = If(visibleFields Is Nothing, Not Unique.CAIRS.Common.Display.Properties.ColumnVisible(dc, True) OrElse table.PrimaryKey.Contains(dc) OrElse dc.ColumnName = "GUID", Not visibleFields.Contains(dc.ColumnName))
            ' A shown field takes its list from the record's DataSet (its DropDown_ table); a text field's list only offers texts, the field still takes what is typed (a new site's name).
            If Not col.Hidden AndAlso Displays.CheckForAndSetupDropdownIfFound(dc, m_displayData, m_grid, col, Nothing) AndAlso dc.DataType Is GetType(String) Then col.Style = ColumnStyle.DropDown
            Dim mode As Activation = If(m_isReadOnly, m_readOnlyActivation, If(dc.ReadOnly OrElse dc.AutoIncrement, Activation.NoEdit, Activation.AllowEdit))
            RaiseEvent GridOverrideCellEditMode(dc.ColumnName, mode)
            col.CellActivation = mode
        Next
    End Sub

    Private Function ShownFields() As HashSet(Of String)
        If LstLimitFieldVisibility IsNot Nothing AndAlso LstLimitFieldVisibility.Count > 0 Then Return New HashSet(Of String)(LstLimitFieldVisibility, StringComparer.OrdinalIgnoreCase)
        If m_displayTable Is Nothing OrElse m_displayTable.Columns.Count = 0 Then Return Nothing
        Dim nameColumn As DataColumn = If(m_displayTable.Columns.Contains("FieldNameInView"), m_displayTable.Columns("FieldNameInView"), m_displayTable.Columns(0))
        Return New HashSet(Of String)(m_displayTable.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(nameColumn))), StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>Shows the record as a card (True) or as a row.</summary>
    Public Sub SetCardView(ByVal cardView As Boolean)
        m_showCardView = cardView
        If m_grid.DisplayLayout.Bands.Count = 0 Then Exit Sub
        m_grid.DisplayLayout.Bands(0).CardView = cardView
    End Sub

    ''' <summary>Makes every field read-only with this activation (NoEdit, ActivateOnly, Disabled).</summary>
    Public Sub MakeReadOnly(ByVal activation As Activation)
        m_isReadOnly = True
        m_readOnlyActivation = activation
        FormatColumns()
    End Sub

#End Region

#Region "Values"

    ''' <summary>
    ''' The value of a field of the record. Setting it changes the record: setHasChangesOnSet marks
    ''' the record changed, suppressEvents raises no cell events, allowEditDefaultValue also sets
    ''' a field the user cannot edit.
    ''' </summary>
    Public Property CurrentFieldValue(ByVal fieldName As String, Optional ByVal setHasChangesOnSet As Boolean = True, Optional ByVal suppressEvents As Boolean = False, Optional ByVal allowEditDefaultValue As Boolean = False) As Object
        Get
            m_grid.UpdateData()
            Dim row As DataRow = PrimaryDataRow
            If row Is Nothing OrElse Not row.Table.Columns.Contains(fieldName) Then Return Nothing
            Return row(fieldName)
        End Get
        Set(value As Object)
            Dim row As DataRow = PrimaryDataRow
            If row Is Nothing Then Throw New InvalidOperationException("No record is loaded.")
            If Not row.Table.Columns.Contains(fieldName) Then Throw New ArgumentException("The record has no field " & fieldName & ".", NameOf(fieldName))
            Dim col As DataColumn = row.Table.Columns(fieldName)
            If col.ReadOnly AndAlso Not allowEditDefaultValue Then Throw New InvalidOperationException("The field " & fieldName & " cannot be changed.")
            ' Writing the value the field holds changes nothing and raises no cell event (the vendor invoice's cell handlers write back the values they read).
            If Equals(row(fieldName), If(value, DBNull.Value)) Then Exit Property
            Dim wasReadOnly As Boolean = col.ReadOnly
            col.ReadOnly = False
            m_loading = suppressEvents
            Try
                row(fieldName) = If(value, DBNull.Value)
            Finally
                col.ReadOnly = wasReadOnly
                m_loading = False
            End Try
            If setHasChangesOnSet Then m_hasChanges = True
            If Not suppressEvents AndAlso GridCell(fieldName) IsNot Nothing Then RaiseEvent GridAfterCellUpdate(New CellEventArgs(GridCell(fieldName)))
        End Set
    End Property

    ''' <summary>The value in the cell being edited (else the record's value).</summary>
    Public Property CurrentCellValue(ByVal fieldName As String) As Object
        Get
            Dim cell As UltraGridCell = GridCell(fieldName)
            If cell IsNot Nothing AndAlso cell Is m_grid.ActiveCell AndAlso cell.IsInEditMode Then Return cell.Text
            Return CurrentFieldValue(fieldName)
        End Get
        Set(value As Object)
            ' Setting it writes the record's field, which the grid shows.
            CurrentFieldValue(fieldName) = value
        End Set
    End Property

    ''' <summary>Sets the key of a record the record refers to (e.g. its parent); allowEdit lets the user change it.</summary>
    Public Sub UpdateReferenceFieldValue(ByVal fieldName As String, ByVal value As Guid, Optional ByVal allowEdit As Boolean = False)
        If PrimaryDataRow Is Nothing OrElse Not PrimaryDataRow.Table.Columns.Contains(fieldName) Then Exit Sub
        CurrentFieldValue(fieldName, True, True, True) = Unique.Utilities.GuidHelper.GuidToDbObject(value)
        Dim cell As UltraGridCell = GridCell(fieldName)
        If cell IsNot Nothing Then cell.Column.CellActivation = If(allowEdit, Activation.AllowEdit, Activation.NoEdit)
    End Sub

    ''' <summary>The most characters a text field may have (Nothing when it has no limit or is not in the record).</summary>
    Public ReadOnly Property FieldMaxLength(ByVal fieldName As String) As Integer?
        Get
            If DisplayTable Is Nothing OrElse Not DisplayTable.Columns.Contains(fieldName) Then Return Nothing
            Dim length As Integer = DisplayTable.Columns(fieldName).MaxLength
            If length <= 0 Then Return Nothing
            Return length
        End Get
    End Property

    Public ReadOnly Property FieldExistsInPrimaryTable(ByVal fieldName As String) As Boolean
        Get
            Return DisplayTable IsNot Nothing AndAlso DisplayTable.Columns.Contains(fieldName)
        End Get
    End Property

    ''' <summary>True when every required field has a value.</summary>
    Public Function AllRequiredFieldsHaveValue() As Boolean
        Return MissingRequiredFields().Count = 0
    End Function

    Private Function MissingRequiredFields() As List(Of String)
        Dim missing As New List(Of String)
        Dim row As DataRow = PrimaryDataRow
        If row Is Nothing Then Return missing
        Dim limit As HashSet(Of String) = If(IsValidateParticularFields AndAlso LstLimitFieldVisibility IsNot Nothing, New HashSet(Of String)(LstLimitFieldVisibility, StringComparer.OrdinalIgnoreCase), Nothing)
        For Each dc As DataColumn In row.Table.Columns
            ' A field is required when its column allows no nulls or is marked required (SetColumnRequired, an admin's display customization).
            If Not Unique.Utilities.Extenders.DataObject.Properties.ColumnRequired(dc) OrElse dc.AutoIncrement OrElse dc.DefaultValue IsNot DBNull.Value Then Continue For
            If limit IsNot Nothing AndAlso Not limit.Contains(dc.ColumnName) Then Continue For
            If row.IsNull(dc) OrElse (dc.DataType Is GetType(String) AndAlso CStr(row(dc)).Trim() = String.Empty) Then missing.Add(dc.Caption)
        Next
        Return missing
    End Function

    ''' <summary>Commits the edit in progress (the active cell's typed value) to the record, so a save or check sees it.</summary>
    Public Sub UpdateActiveCell()
        m_grid.UpdateData()
    End Sub

    ''' <summary>Checks the record before a save: the required fields must have values. showErrors tells the user which are missing, after errorMessage when the caller gives one.</summary>
    Public Function ValidateAMCData(Optional ByVal showErrors As Boolean = True, Optional ByVal errorMessage As String = Nothing) As Boolean
        m_isValidating = True
        Try
            m_grid.UpdateData()
        Finally
            m_isValidating = False
        End Try
        Dim missing As List(Of String) = MissingRequiredFields()
        If missing.Count = 0 Then Return True
        If showErrors Then DisplayMessage.ShowMessage(If(String.IsNullOrEmpty(errorMessage), "", errorMessage & vbCrLf & vbCrLf) & "The following fields require a value: " & String.Join(", ", missing), MsgBoxStyle.Exclamation, "Cannot save")
        Return False
    End Function

    ''' <summary>
    ''' Saves the record's changes with this action key through the client facade. validateData
    ''' checks the required fields first; manageErrorsInternally shows a failure to the user
    ''' (else it is thrown). Returns True when saved or when there was nothing to save.
    ''' </summary>
    Public Function Save(ByVal actionKey As String, Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        m_grid.UpdateData()
        If m_displayData Is Nothing Then Return False
        If Not m_displayData.HasChanges() AndAlso Not m_hasChanges Then Return True
        If validateData AndAlso Not ValidateAMCData(manageErrorsInternally) Then Return False
        ' An empty Guid in a field the record does not require (an optional key) is saved as no value, as the lists' save check stores it (Binding.ADONet.Validation).
        Dim record As DataRow = PrimaryDataRow
        If record IsNot Nothing AndAlso record.RowState <> DataRowState.Deleted Then
            For Each dc As DataColumn In record.Table.Columns
                If dc.DataType Is GetType(Guid) AndAlso Not Unique.Utilities.Extenders.DataObject.Properties.ColumnRequired(dc) AndAlso Unique.Utilities.GuidHelper.IsGuidValueEmpty(record(dc)) Then CurrentFieldValue(dc.ColumnName, False, True, True) = DBNull.Value
            Next
        End If

        Dim saveModel As New Unique.Utilities.ModelState(actionKey)
        If m_modelState IsNot Nothing Then
            For Each key As Object In m_modelState.HashTable.Keys
                If Not Equals(key, "DataSet") Then saveModel.HashTable(key) = m_modelState.HashTable(key)
            Next
        End If
        saveModel.HashTable("DataSet") = If(m_displayData.GetChanges(), m_displayData)
        Try
            WinController.TransferControlNoUI(saveModel)
        Catch ex As Exception
            If Not manageErrorsInternally Then Throw
            DisplayMessage.ShowErrorForm(Me.FindForm(), ex)
            Return False
        End Try

        m_modelState = saveModel
        ' The record shown stays shown, with its lists (the save's copy holds none of their rows), as the windows keep the DataSet they loaded (FrmGenericEditDetails.SaveDetails).
        AcceptChanges()
        Return True
    End Function

    ''' <summary>Marks the record's values as saved.</summary>
    Public Sub AcceptChanges()
        If m_displayData IsNot Nothing Then m_displayData.AcceptChanges()
        m_hasChanges = False
    End Sub

    ''' <summary>Loads the drop-down list of a field from the record's DataSet's drop-down table for it (unless DontRetrieveDropDown names it).</summary>
    Public Sub LoadDropDown(ByVal fieldName As String, ByVal forceReload As Boolean)
        If DontRetrieveDropDown IsNot Nothing AndAlso DontRetrieveDropDown.Contains(fieldName) Then Exit Sub
        Dim cell As UltraGridCell = GridCell(fieldName)
        If cell Is Nothing Then Exit Sub
        Dim before As New BeforeDropdownLoadedEventArgs(fieldName)
        RaiseEvent BeforeDropdownLoaded(Me, before)
        If before.Cancel Then Exit Sub
        Dim values As ValueList = TryCast(cell.Column.ValueList, ValueList)
        Dim tableName As String = Displays.DropDownTableName(fieldName)
        Dim table As DataTable = If(m_displayData IsNot Nothing AndAlso m_displayData.Tables.Contains(tableName), m_displayData.Tables(tableName), Nothing)
        Dim loadState As Unique.Utilities.ModelState = m_modelState
        If before.Handled Then
            loadState = before.DropdownLoadModelState
            table = TryCast(loadState.HashTable("DropDownSet"), DataTable)
            values = Displays.BuildDropdownFromDataTable(table)
            cell.Column.ValueList = values
        ElseIf values Is Nothing OrElse forceReload Then
            values = Displays.BuildDropdownFromDataTable(table)
            cell.Column.ValueList = values
        End If
        Dim rowCount As Integer = If(table Is Nothing, 0, table.Rows.Count)
        RaiseEvent AfterDropdownLoaded(Me, New AfterDropdownLoadedEventArgs(fieldName, values, table, loadState))
        If table IsNot Nothing AndAlso table.Rows.Count <> rowCount Then cell.Column.ValueList = Displays.BuildDropdownFromDataTable(table)
    End Sub

    Public Sub LoadDropDown(ByVal cell As UltraGridCell, ByVal forceReload As Boolean)
        LoadDropDown(cell.Column.Key, forceReload)
    End Sub

    ''' <summary>Loads every drop-down list already loaded again from the record's DataSet (after its drop-down tables changed).</summary>
    Public Sub RefreshDropdowns()
        If m_grid.DisplayLayout.Bands.Count = 0 Then Exit Sub
        For Each column As UltraGridColumn In m_grid.DisplayLayout.Bands(0).Columns
            If column.ValueList IsNot Nothing Then LoadDropDown(column.Key, True)
        Next
    End Sub

    ''' <summary>Drops a field's loaded drop-down list, so that the next LoadDropDown loads it again.</summary>
    Public Sub ResetDropdown(ByVal fieldName As String)
        Dim cell As UltraGridCell = GridCell(fieldName)
        If cell Is Nothing Then Exit Sub
        cell.Column.ValueList = Nothing
    End Sub

#End Region

#Region "Grid events"

    Private Sub m_grid_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_grid.AfterCellUpdate
        If m_loading Then Exit Sub
        m_hasChanges = True
        RaiseEvent GridAfterCellUpdate(e)
    End Sub

    Private Sub m_grid_BeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs) Handles m_grid.BeforeCellUpdate
        If Not m_loading Then RaiseEvent GridBeforeCellUpdate(e)
    End Sub

    Private Sub m_grid_AfterRowUpdate(ByVal sender As Object, ByVal e As RowEventArgs) Handles m_grid.AfterRowUpdate
        If Not m_loading Then RaiseEvent GridAfterRowUpdate(e)
    End Sub

    Private Sub m_grid_BeforeCellListDropDown(ByVal sender As Object, ByVal e As CancelableCellEventArgs) Handles m_grid.BeforeCellListDropDown
        RaiseEvent GridBeforeCellListDropDown(Me, e)
        If Not e.Cancel Then LoadListAsItDropsDown(e.Cell)
    End Sub

    ''' <summary>
    ''' Loads a field's list as it drops down, as the list grids do (UniqueGridTreeController's LoadDropdown): unless the
    ''' record brought it filled (ColumnDropdownIsPreloaded), it is a custom list or DontRetrieveDropDown names it,
    ''' DropDownList.LIST with the field, its schema and the record's filter fields fills the record's drop-down table and
    ''' the list; a list with no filter is then marked preloaded (a filtered one is loaded again, as the record's values may
    ''' have changed).
    ''' </summary>
    Private Sub LoadListAsItDropsDown(ByVal cell As UltraGridCell)
        Dim dc As DataColumn = If(DisplayTable IsNot Nothing AndAlso DisplayTable.Columns.Contains(cell.Column.Key), DisplayTable.Columns(cell.Column.Key), Nothing)
        If dc Is Nothing OrElse Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(dc) OrElse (DontRetrieveDropDown IsNot Nothing AndAlso DontRetrieveDropDown.Contains(dc.ColumnName)) Then Exit Sub
        Dim schemaName As String = Unique.CAIRS.Common.Display.Properties.SourceTable(dc)
        If schemaName = String.Empty Then schemaName = dc.Table.TableName
        Dim schema As Unique.Utilities.IClsDataDefinition = Unique.CAIRS.Common.Schema.Utility.GetDataDefinition(schemaName)
        Dim dbField As Unique.Utilities.DBField = If(schema Is Nothing, Nothing, schema.DataFields(dc.ColumnName))
        If dbField Is Nothing OrElse (dbField.DropdownManager IsNot Nothing AndAlso dbField.CustomDropDown) Then Exit Sub
        Dim ms As New Unique.Utilities.ModelState("DropDownList.LIST")
        ms.HashTable("Field_Name") = dc.ColumnName
        ms.HashTable("SchemaName") = schemaName
        Dim filter As Unique.Utilities.DBField.SchemaRelationshipFilter = dbField.SchemaRelateFilter
        If filter IsNot Nothing AndAlso filter.TypeOfFilter <> Unique.Utilities.DBField.SchemaRelationshipFilter.FilterType.Custom_Use_Only Then
            For Each field As Unique.Utilities.DBField.FilterField In filter.FilterFields
                Dim name As String = If(field.EditFieldName.Contains("."), field.EditFieldName.Split("."c)(1), field.EditFieldName)
                If dc.Table.Columns.Contains(name) Then ms.HashTable(name) = PrimaryDataRow(name)
            Next
        End If
        If Not WinController.TransferControl(ms, FindForm()) Then Exit Sub
        Dim dds As DataTable = TryCast(ms.HashTable("DropDownSet"), DataTable)
        If dds Is Nothing Then Exit Sub
        If m_displayData.Tables.Contains(dds.TableName) Then m_displayData.Tables(dds.TableName).Rows.Clear()
        m_displayData.Merge(dds, False, MissingSchemaAction.Add)
        cell.Column.ValueList = Displays.BuildDropdownFromDataTable(m_displayData.Tables(dds.TableName), TryCast(cell.Column.ValueList, ValueList))
        If filter Is Nothing Then Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(dc) = True
    End Sub

    Private Sub m_grid_BeforeCellActivate(ByVal sender As Object, ByVal e As CancelableCellEventArgs) Handles m_grid.BeforeCellActivate
        RaiseEvent GridBeforeCellActivate(Me, e)
    End Sub

    Private Sub m_grid_BeforeRowUpdate(ByVal sender As Object, ByVal e As CancelableRowEventArgs) Handles m_grid.BeforeRowUpdate
        If Not m_loading Then RaiseEvent GridBeforeRowUpdate(e)
    End Sub

    Private Sub m_grid_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles m_grid.Enter
        RaiseEvent FocusChanged(Me, New Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs(Me, True))
    End Sub

    Private Sub m_grid_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles m_grid.Leave
        RaiseEvent FocusChanged(Me, New Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs(Me, False))
    End Sub

    Private Sub m_grid_CellChange(ByVal sender As Object, ByVal e As CellEventArgs) Handles m_grid.CellChange
        If Not m_loading Then RaiseEvent GridCellChange(Me, e)
    End Sub

    Private Sub m_grid_DoubleClickHeader(ByVal sender As Object, ByVal e As DoubleClickHeaderEventArgs) Handles m_grid.DoubleClickHeader
        If GridRow IsNot Nothing Then RaiseEvent GridHeaderClick(Me, New DoubleClickRowEventArgs(GridRow, RowArea.Cell))
    End Sub

#End Region

End Class
