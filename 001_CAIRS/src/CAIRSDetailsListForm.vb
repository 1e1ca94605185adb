' Displays the records that belong to one search GUID in a grid, and routes the edit, new and
' delete commands through keyed ModelState requests. LoadList builds a ModelState from the List
' action key, hands it to WinController.TransferControl, then binds the grid and search controls
' to that same ModelState. Edits open a FrmGenericEditMain built from the action keys, passing
' CloseCallBack and ExecuteDeleteRecord as delegates, so closing that form reloads this list.
' Subclasses customise the flow through the overridable LoadList_, EditRecord_ and grid-event
' hooks.
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities
Imports Unique.CAIRS.Common
Imports Microsoft.SqlServer.MessageBox
Public Class CAIRSDetailsListForm
  Inherits CAIRS.CAIRSDetailsFormBase

#Region " Class variables "
  ''' <summary>
  ''' Key of the parent whose records are listed; LoadList stores it, and both reload paths reuse it
  ''' through CloseCallBack and SearchGuid.
  ''' </summary>
  Protected m_searchGuid As Guid
  ''' <summary>
  ''' Set to False at the start of every LoadList and to True only when the whole load and the
  ''' AfterDataLoaded hook succeed.
  ''' </summary>
  Protected m_isLoaded As Boolean
  ''' <summary>
  ''' Replaced on every load; the grid, DataSetForList and the ValueInModelState properties all read
  ''' whatever the latest load left in its HashTable.
  ''' </summary>
  Protected m_modelState As ModelState
#End Region


#Region " Property: Settings "
  Protected m_Settings As TabListHelper
  ''' <summary>
  ''' Settings supplied by the creator of the form: the action keys for each operation, plus the
  ''' caption and banner image shown on the form.
  ''' </summary>
  Public Class TabListHelper
    Public Class TabActions
      ''' <summary>
      ''' Wraps the key string that identifies an operation when it is put into a ModelState or
      ''' passed to the edit form.
      ''' </summary>
      Public Class ActionItem
        Public Key As String
        Public Sub New(ByVal actionKey As String)
          Key = actionKey
        End Sub
      End Class

      Public InsertBegin As ActionItem
      Public Insert As ActionItem
      Public SelectRecord As ActionItem
      Public Update As ActionItem
      Public Delete As ActionItem
      Public List As ActionItem
    End Class

    Private m_Actions As New TabActions
    Public ReadOnly Property ActionItems() As TabActions
      Get
        Return m_Actions
      End Get
    End Property

    Public BannerImage As Image
    Public Caption As String
    Public ParentFieldName As String
    Public FormDisplayOptions As Long
    Public IsReadOnly As Boolean
  End Class
#End Region


#Region " Control: List "
#End Region

#Region " Property m_grid "
  ''' <summary>
  ''' Declared WithEvents so the BeforeRowsDeleted and DoubleClickRow handlers below are attached
  ''' once the constructor assigns the inner grid.
  ''' </summary>
  Public WithEvents m_grid As UltraGrid
#End Region

#Region " Properties: : ValueExistsInModelState, ValueInModelState "
  ''' <summary>
  ''' Reads an entry that the last load left in the model state; a missing key gives Nothing rather
  ''' than an error.
  ''' </summary>
  Friend ReadOnly Property ValueInModelState(ByVal stateKey As String) As Object
    Get
      Return m_modelState.HashTable(stateKey)
    End Get
  End Property

  Friend ReadOnly Property ValueExistsInModelState(ByVal stateKey As String) As Boolean
    Get
      Return (m_modelState.HashTable.Contains(stateKey))
    End Get
  End Property
#End Region

#Region " Constructors "
  Public Sub New(ByVal settings As TabListHelper)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    m_Settings = settings
    InitializeComponent()
    ' Must run after InitializeComponent, because GridControl1 and GridSearchControl1 only exist
    ' once it has run.
    m_grid = GridControl1.UltraGrid
    GridSearchControl1.BannerImage = m_Settings.BannerImage
    GridSearchControl1.BannerLabelText = m_Settings.Caption
    Me.Text = m_Settings.Caption
    'Add any initialization after the InitializeComponent() call.
  End Sub

  Private Sub New()
    InitializeComponent()
  End Sub
#End Region

#Region " List Management "
  ''' <summary>
  ''' Returns True when the data loaded and LoadList_AfterDataLoaded accepted it; any exception is
  ''' shown to the user and the result is False.
  ''' </summary>
  Public Overridable Function LoadList(ByVal searchGuid As Guid, Optional ByVal setExtendedProperties As Boolean = False, Optional ByVal editable As Boolean = False, Optional ByVal includeSwitchGUID As Boolean = False) As Boolean
    ' Stored before LoadList_BuildModelState because that method reads m_searchGuid to fill the
    ' "GUID" entry.
    m_searchGuid = searchGuid
    m_isLoaded = False
    LoadList_BuildModelState()

    Try
      ' Adds the same search GUID under a second key, "SwitchGUID", for lists that need it, after
      ' the model state has been rebuilt.
      If includeSwitchGUID Then
        m_modelState.HashTable.Add("SwitchGUID", searchGuid)
      End If

      ' Sends the List request; the grid and search controls below are initialised from this same
      ' model state object.
      WinController.TransferControl(m_modelState)

      LoadList_BeforeBindToGrid()

      GridControl1.InitControl(m_modelState, editable, setExtendedProperties, False)
      GridSearchControl1.InitControl(GridControl1, "", setExtendedProperties, False)

      ' The hook can veto the load; returning False leaves m_isLoaded False even though the grid
      ' is already bound.
      If LoadList_AfterDataLoaded(searchGuid) Then
        m_isLoaded = True
      End If

    Catch ue As UniqueException
      ' UniqueException is shown with a warning symbol, and any other exception with an error
      ' symbol; in both cases m_isLoaded stays False.
      DisplayMessage.ShowErrorForm(Me, ue, ExceptionMessageBoxSymbol.Warning, "")
    Catch e As Exception
      DisplayMessage.ShowErrorForm(Me, e, ExceptionMessageBoxSymbol.Error, "")
    End Try

    Return m_isLoaded
  End Function

  Protected Overridable Sub LoadList_BeforeBindToGrid()
  End Sub

  Protected Overridable Function LoadList_AfterDataLoaded(ByVal searchGuid As Guid) As Boolean
    Return True
  End Function

  ''' <summary>
  ''' A fresh ModelState with the List key, action logging off, and the search GUID under "GUID";
  ''' overrides can add entries before the transfer.
  ''' </summary>
  Protected Overridable Sub LoadList_BuildModelState()
    m_modelState = New ModelState(m_Settings.ActionItems.List.Key)
    m_modelState.LogAction = False
    m_modelState.HashTable.Add("GUID", m_searchGuid)
  End Sub

  ''' <summary>
  ''' Passed to the edit form as its close delegate, so closing that form reloads this list with
  ''' default LoadList options and raises the data-updated event.
  ''' </summary>
  Public Overridable Sub CloseCallBack()
    Me.LoadList(m_searchGuid)
    RaiseFormDataUpdatedEvent(Me)
  End Sub

  Public ReadOnly Property DataGrid() As UltraGrid
    Get
      Return m_grid
    End Get
  End Property

  Public ReadOnly Property SearchGuid() As Guid
    Get
      Return m_searchGuid
    End Get
  End Property


#End Region

#Region " Edit Click  "
  Public Overridable Sub EditSelectedRecord()

    ' Read-only lists refuse editing before the selection is checked; otherwise exactly one
    ' selected data row is needed, and group-by rows are rejected.
    If m_Settings.IsReadOnly Then
      DisplayMessage.ShowMessage("This information is not editable", MsgBoxStyle.Information, Nothing)
    Else
      'Edit the selected item if there is one
      If GridControl1.uGrid.Selected.Rows.Count = 0 Then
        'If not editing, display a message telling the user
        DisplayMessage.ShowMessage("Please select a record to edit from the list.", MsgBoxStyle.Information, Nothing)
      ElseIf GridControl1.uGrid.Selected.Rows.Count = 1 AndAlso GridControl1.uGrid.Selected.Rows(0).IsDataRow Then
        Dim recordGuid As Guid = SelectedGuidInRow(GridControl1.uGrid.Selected.Rows(0))
        EditRecord(recordGuid)
      Else
        'If they have choosen more than one visit, forget it
        DisplayMessage.ShowMessage("Please select a single record to edit from the list.", MsgBoxStyle.Information, Nothing)
      End If
    End If

  End Sub

  Protected Overridable Function EditRecord(ByVal recordGuid As Guid) As Boolean
    If Not EditRecord_Precheck(recordGuid) Then
      Return False
    End If
    Return EditRecord_DoEdit(recordGuid)
  End Function

  ''' <summary>
  ''' Rejects editing when no SelectRecord action exists and blocks rows added locally but not yet
  ''' saved; Guid.Empty, which NewRecord passes, goes straight to True without the new-row lookup.
  ''' </summary>
  Protected Overridable Function EditRecord_Precheck(ByVal recordGuid As Guid) As Boolean
    If m_Settings.ActionItems.SelectRecord Is Nothing Then
      DisplayMessage.ShowMessage("This record is not editable.", MsgBoxStyle.Information, Nothing)
      Return False
    ElseIf recordGuid = Guid.Empty Then

    ElseIf Me.IsNewRecord(recordGuid) Then
      DisplayMessage.ShowMessage("Before editing this record, all changes must be saved.", MsgBoxStyle.Information, Nothing)
      Return False
    End If
    Return True
  End Function

  Protected Overridable Function EditRecord_DoEdit(ByVal recordGuid As Guid) As Boolean

    Dim frmEdit As FrmGenericEditMain = CreateNewEditForm()
    ' An empty ParentFieldName opens the edit form on its own; otherwise the search GUID is passed
    ' as the parent value of that field.
    If m_Settings.ParentFieldName = String.Empty Then
      Return frmEdit.ShowForm(recordGuid)
    Else
      Return frmEdit.ShowForm(recordGuid, m_searchGuid, m_Settings.ParentFieldName, False)
    End If
  End Function

  Protected Overridable Function CreateNewEditForm() As FrmGenericEditMain
    Dim actionItems As TabListHelper.TabActions = m_Settings.ActionItems
    ' The edit form gets the insert, select and update keys plus this form's delete routine, so
    ' deleting from that form uses the same confirmation and Delete request.
    Return New FrmGenericEditMain(AddressOf CloseCallBack, actionItems.InsertBegin.Key, actionItems.Insert.Key, actionItems.SelectRecord.Key, actionItems.Update.Key, AddressOf ExecuteDeleteRecord, New UltraToolbar.ToolHelper(m_Settings.Caption, m_Settings.FormDisplayOptions))
  End Function
#End Region

#Region " New Click "
  Protected Default ReadOnly Property IsNewRecord(ByVal recordGuid As Guid) As Boolean
    Get
      Dim dt As DataTable = DataSetForList.Tables(0)
      ' Filters the first table of the list dataset by the GUID column and reports whether the
      ' first match has the Added row state, meaning it exists only in the local dataset.
      Return dt.Select(ADOMod.SQLExpr(GuidFieldNameInGrid, recordGuid.ToString, True, "=", False, "", True))(0).RowState = DataRowState.Added

    End Get
  End Property


  ''' <summary>
  ''' Uses the edit path with Guid.Empty, which the precheck lets through as a new record.
  ''' </summary>
  Public Overridable Function NewRecord() As Boolean
    Return EditRecord(Guid.Empty)
  End Function
#End Region

#Region " Delete Click "
  Public ReadOnly Property DataSetForList() As DataSet
    Get
      ' Reads the "DataSet" entry of the current model state; it is Nothing if the last load did
      ' not set that key.
      Return DirectCast(m_modelState.HashTable("DataSet"), DataSet)
    End Get
  End Property

  Public Overridable Function DeleteSelectedRecord(ByVal frmOwner As Form, Optional ByVal showWarning As Boolean = True) As Boolean
    Dim recordGuid As Guid = SelectedGuid()
    If recordGuid = Guid.Empty Then
      DisplayMessage.Show("Please select an item to delete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
      Return False
    Else
      Dim b As Boolean = ExecuteDeleteRecord(recordGuid, frmOwner, showWarning)
      If b Then
        ' A successful delete reloads the list with the stored search GUID and default options.
        LoadList(SearchGuid)
      End If
      Return b
    End If
  End Function

  Friend Overridable Function ExecuteDeleteRecord(ByVal recordGuid As Guid, ByVal ownerForm As Form, Optional ByVal showWarning As Boolean = True) As Boolean
    If showWarning Then
      ' With Caption "Visit", this asks "Are you sure you want to delete the selected visit?"; a
      ' No answer returns False without sending any request.
      If DisplayMessage.Show("Are you sure you want to delete the selected " & LCase(m_Settings.Caption) & "?", "Delete " & m_Settings.Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
        Return False
      End If
    End If

    ' The Delete request carries just the record key under "GUID", in a new ModelState separate
    ' from the list's.
    Dim modelState As New ModelState(m_Settings.ActionItems.Delete.Key)
    modelState.HashTable.Add("GUID", recordGuid)

    Return WinController.TransferControl(modelState, ownerForm, True)
  End Function

  Public ReadOnly Property SelectedRowNumberInGrid() As Integer
    Get
      Return GridControl1.UltraGrid.Selected.Rows.Count
    End Get
  End Property

  Public ReadOnly Property SelectedRowsInGrid() As SelectedRowsCollection
    Get
      Return GridControl1.UltraGrid.Selected.Rows
    End Get
  End Property

  ''' <summary>
  ''' Returns Guid.Empty unless exactly one row is selected, since the function result is otherwise
  ''' never assigned.
  ''' </summary>
  Public Function SelectedGuid() As Guid
    'Return the guid from the selected row.

    If SelectedRowNumberInGrid = 1 Then
      'There should be only one item in the collection.   If there is more, this row will not be processed.
      For Each col As Infragistics.Win.UltraWinGrid.UltraGridRow In SelectedRowsInGrid
        SelectedGuid = SelectedGuidInRow(col)
        Exit For
      Next col
    End If
  End Function

  Public Overridable Function SelectedGuidInRow(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Guid
    ' Casts the cell value directly to Guid, so the column named by GuidFieldNameInGrid must hold
    ' Guid values.
    Return DirectCast(row.Cells(GuidFieldNameInGrid).Value, Guid)
  End Function

  ''' <summary>
  ''' Overridable so that grids whose key column has another name still work with selection,
  ''' IsNewRecord and editing.
  ''' </summary>
  Public Overridable Function GuidFieldNameInGrid() As String
    Return "GUID"
  End Function

  Public ReadOnly Property Settings() As TabListHelper
    Get
      Return m_Settings
    End Get
  End Property

#End Region

#Region " Grid Event Handlers "
  Protected Overridable Sub RowDeletedViaKeyboard(ByVal sender As Object, ByVal e As BeforeRowsDeletedEventArgs)

  End Sub

  ''' <summary>
  ''' Forwards the grid's delete event to an overridable hook, which does nothing unless a subclass
  ''' overrides it.
  ''' </summary>
  Private Sub m_grid_BeforeRowsDeleted(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs) Handles m_grid.BeforeRowsDeleted
    RowDeletedViaKeyboard(sender, e)
  End Sub
#End Region

#Region " Double Click Row "
  Private Sub m_grid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_grid.DoubleClickRow
    DoubleClickRow(sender, e)
  End Sub

  Protected Overridable Sub DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs)
    ' Double-clicks on non-data rows, such as group-by rows, are ignored.
    If e.Row.IsDataRow Then
      EditSelectedRecord()
    End If
  End Sub
#End Region

#Region "Export"

  Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
    MyBase.GetExportObjects_AddObjects(lstExport)
    ' Adds this list's grid, labelled with the caption, after whatever export objects the base
    ' form supplies.
    lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(GridControl1.uGrid, m_Settings.Caption))
  End Sub
#End Region

  ''' <summary>
  ''' Stored and exposed for other code; nothing shown in this form reads the value.
  ''' </summary>
  Private m_UnloadOnRefresh As Boolean

  Public Property UnloadOnRefresh() As Boolean
    Get
      Return m_UnloadOnRefresh
    End Get
    Set(value As Boolean)
      m_UnloadOnRefresh = value
    End Set
  End Property
End Class
