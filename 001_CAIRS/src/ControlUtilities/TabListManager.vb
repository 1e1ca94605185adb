' Shows a list of records as a search bar over a grid on a details form, and can stack up to four
' such lists in a parent–child chain on the same form. A manager either creates its own
' GridSearchControl and GridControl and lays them out on every form Resize, or uses controls the
' form already has and leaves layout alone; a child must make the same choice as its parent.
' LoadList builds a ModelState from the list action key and a search GUID and hands it to the
' grid. Selecting a parent row reloads the child with that row's GUID; a child that shares the
' parent's search GUID is reloaded by the parent's LoadList instead. Edits open a
' FrmGenericEditMain wired back to CloseCallBack, which reloads the list with the stored search
' settings and passes the reload down the chain.
Namespace ControlUtilities
Public Class TabListManager
    Implements IDisposable

    Public Event CallbackInvoked()

    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents GridControl1 As CAIRS.GridControl
    ''' <summary>
    ''' Set only when the edit-details form's amcDetails is used as a preview of the selected row;
    ''' layout then places it under the grid, and row selection fills it.
    ''' </summary>
    Private WithEvents amcPreview As CAIRS.AddModifyDisplayControl

    Protected m_frmDetails As FrmGenericEditDetails
    Private WithEvents m_frmTab As CAIRS.CAIRSDetailsFormBase
    ''' <summary>
    ''' The form's detail control. While it is set, ManageResizeEvent gives it the top third of the
    ''' form and leaves the rest for the grids.
    ''' </summary>
    Private m_amcDetails As CAIRS.AddModifyDisplayControl
    Protected m_settings As CAIRS.CAIRSDetailsListForm.TabListHelper
    ''' <summary>
    ''' The next four fields hold the arguments of the last LoadList, so CloseCallBack and
    ''' DeleteSelectedRecord can repeat that load.
    ''' </summary>
    Private m_searchGuid As Guid
    Private m_searchGuidIsParentGuid As Boolean
    Private m_fieldNameProvidingParent As String
    ''' <summary>
    ''' List action key of the last load. It stays empty until the first LoadList, and CloseCallBack
    ''' reloads nothing while it is empty.
    ''' </summary>
    Private m_LastListActionPerformed As String
    Protected m_modelState As Unique.Utilities.ModelState
    ''' <summary>
    ''' True when the grid and search controls came from the form. Such a manager never resizes or
    ''' positions them.
    ''' </summary>
    Private m_ControlsProvidedByForm As Boolean
    Private m_useSameSearchGuidAsParent As Boolean
    Private m_hasChild As Boolean
    ''' <summary>
    ''' The single child list. Its presence makes this manager skip its own Resize layout, because
    ''' the child's layout also positions its ancestors.
    ''' </summary>
    Private m_childManager As TabListManager

    Private m_parentTabListManager As TabListManager

    Public Sub New(ByVal frm As FrmGenericEditDetails, ByVal settings As CAIRS.CAIRSDetailsListForm.TabListHelper, Optional ByVal amcIsPreviewForList As Boolean = False)
        If amcIsPreviewForList Then
            Me.amcPreview = frm.amcDetails
            ' The preview shares the details control with m_amcDetails, which Initialize assigns
            ' below, so one control is both sized and positioned as the preview.
            Me.amcPreview.Caption = settings.Caption & " (Preview)"
        End If
        Initialize(frm, settings)
    End Sub

    Public Sub New(ByVal frm As CAIRS.CAIRSDetailsFormBase, ByVal settings As CAIRS.CAIRSDetailsListForm.TabListHelper, Optional ByVal existingGridControl As GridControl = Nothing, Optional ByVal existingGridSearchControl As GridSearchControl = Nothing)
        If Not existingGridControl Is Nothing Then
            ' Layout is skipped for form-provided controls. The search control is taken as given,
            ' even when only the grid was passed.
            m_ControlsProvidedByForm = True
            Me.GridSearchControl1 = existingGridSearchControl
            Me.GridControl1 = existingGridControl
        End If
        Initialize(frm, settings)
    End Sub
    Public Sub New(ByVal parentList As TabListManager, ByVal settings As CAIRS.CAIRSDetailsListForm.TabListHelper, Optional ByVal p_useSameSearchGuidAsParent As Boolean = False, Optional ByVal existingGridControl As GridControl = Nothing, Optional ByVal existingGridSearchControl As GridSearchControl = Nothing)

        ' The generation count of the parent is 0 to 2 here, so a chain holds at most four
        ' managers (counts 0 to 3), and the leaf lays out four grids at most.
        If parentList.ParentGenerationCount > 2 Then
            Throw New System.Exception("Too many lists created for one form")
        End If

        ' A child must match its parent on ControlsProvidedByForm in both directions, because
        ' layout of a chain is driven from its leaf through every ancestor.
        If Not existingGridControl Is Nothing Then
            If Not parentList.ControlsProvidedByForm Then
                Throw New System.Exception("TabListManager objects cannot be provided with controls from the form if the parent object that controls them does not have controls provided by the form.")
            End If
            If parentList.FrmTab Is Nothing Then
                Throw New System.Exception("Binding to an existing grid control and grid search control is only allowed from a CAIRSTabForm")
            End If
            m_ControlsProvidedByForm = True
            Me.GridSearchControl1 = existingGridSearchControl
            Me.GridControl1 = existingGridControl
        Else
            If parentList.ControlsProvidedByForm Then
                Throw New System.Exception("TabListManager objects must be provided with controls from the form if the parent object that controls them has controls provided by the form.")
            End If
        End If
        m_useSameSearchGuidAsParent = p_useSameSearchGuidAsParent
        m_parentTabListManager = parentList
        ' The parent is marked before this manager is initialized. From then on the parent's own
        ' Resize handling exits, and this manager's layout positions the parent's grids as well.
        m_parentTabListManager.SetHasChild(Me)

        ' An edit-details parent is preferred over a tab-form parent. A manager initialized on
        ' FrmGenericEditDetails has both properties set, so its child follows the same route.
        If Not m_parentTabListManager.FrmEdit Is Nothing Then
            Initialize(Me.m_parentTabListManager.FrmEdit, settings)
        ElseIf Not m_parentTabListManager.FrmTab Is Nothing Then
            Initialize(Me.m_parentTabListManager.FrmTab, settings)
        Else
            Throw New System.Exception("There is no form defined for managing the TabListManager component.")
        End If

    End Sub

    Private Sub Initialize(ByVal frm As FrmGenericEditDetails, ByVal settings As CAIRSDetailsListForm.TabListHelper)
        frm.SuspendLayout()
        m_amcDetails = frm.amcDetails
        m_amcDetails.Dock = DockStyle.None

        Initialize_AddGridControls(frm, settings)

        ' Both form fields point at the same form. FrmEdit and FrmTab are therefore both set, and
        ' the WithEvents field hooks this form's Resize.
        m_frmTab = frm
        m_frmDetails = frm

        ' Laid out once now. Later layouts come from the Resize handler.
        ManageResizeEvent(frm, Nothing, Nothing)

        frm.ResumeLayout(False)
    End Sub

    Private Sub Initialize(ByVal frm As CAIRS.CAIRSDetailsFormBase, ByVal settings As CAIRSDetailsListForm.TabListHelper)
        If m_ControlsProvidedByForm Then
            m_settings = settings
            m_frmTab = frm
        Else
            frm.SuspendLayout()
            Initialize_AddGridControls(frm, settings)

            m_frmTab = frm
            ' The handler reads m_frmTab, so it can only be called after the field above is
            ' assigned.
            m_frmTab_Resize(Nothing, Nothing)
            frm.ResumeLayout(False)
        End If

    End Sub

    ''' <summary>
    ''' Creates fresh search and grid controls and adds them to the form, replacing any control
    ''' references already held. Their size and position are set later by DoGridAndSearchResize.
    ''' </summary>
    Private Sub Initialize_AddGridControls(ByVal frm As Form, ByVal settings As CAIRSDetailsListForm.TabListHelper)
        m_settings = settings

        Me.GridSearchControl1 = New CAIRS.GridSearchControl
        Me.GridControl1 = New CAIRS.GridControl

        Me.GridSearchControl1.BannerImage = m_settings.BannerImage
        Me.GridSearchControl1.BannerLabelText = m_settings.Caption
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.TabIndex = 2
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing

        Me.GridControl1.GridDataset = Nothing
        Me.GridControl1.Name = "GridControl1"

        Me.GridControl1.TabIndex = 3
        frm.Controls.Add(Me.GridControl1)
        frm.Controls.Add(Me.GridSearchControl1)

    End Sub

    Public ReadOnly Property ControlsProvidedByForm As Boolean
        Get
            Return m_ControlsProvidedByForm
        End Get
    End Property
    Friend ReadOnly Property UseSameSearchGuidAsParent As Boolean
        Get
            Return m_useSameSearchGuidAsParent
        End Get
    End Property

    Public ReadOnly Property FrmEdit As FrmGenericEditDetails
        Get
            Return m_frmDetails
        End Get
    End Property

    Public ReadOnly Property FrmTab As CAIRS.CAIRSDetailsFormBase
        Get
            Return m_frmTab
        End Get
    End Property

    Private Sub m_frmTab_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_frmTab.Resize
        ManageResizeEvent(m_frmTab, sender, e)
    End Sub

    ''' <summary>
    ''' Runs only for a manager that owns its controls and has no child, that is, the leaf of a
    ''' chain. For example, with a 900-pixel client height and a details control, the details
    ''' control takes 300 pixels and the grids share the 600 below it (top 300).
    ''' </summary>
    Private Sub ManageResizeEvent(ByVal frm As Form, ByVal sender As Object, ByVal e As System.EventArgs)
        If m_ControlsProvidedByForm Then Exit Sub
        If HasChild Then Exit Sub

        Dim totalHeight As Int32
        Dim defaultTop As Int32

        If m_amcDetails Is Nothing Then
            totalHeight = frm.ClientSize.Height
            defaultTop = 0
        Else
            m_amcDetails.Size = New System.Drawing.Size(frm.ClientSize.Width, frm.ClientSize.Height \ 3)
            totalHeight = frm.ClientSize.Height - m_amcDetails.Size.Height
            defaultTop = m_amcDetails.Size.Height
        End If
        ' The leaf sits last in its area, so the area count and its own position are equal. For
        ' example, a grandchild has generation count 2, so it is position 3 of 3.
        Dim gridsInArea As Byte = ParentGenerationCount + 1
        DoGridAndSearchResize(totalHeight, defaultTop, gridsInArea, gridsInArea, frm)
    End Sub
    ''' <summary>
    ''' Lays out one search bar and grid within an equal slice of the area, after first recursing to
    ''' the parent with position minus one, so that the chain fills the slices top to bottom. The
    ''' first grid is shortened by 35 pixels and later search bars are raised by 35 to take up that
    ''' space; the last grid regains 35. Example with 600 pixels and 3 grids (slice 200): search
    ''' bars at 0, 165 and 365, grids at 35 (height 130), 200 (height 165) and 400 (height 200).
    ''' </summary>
    Friend Sub DoGridAndSearchResize(ByVal totalAreaHeight As Integer, _
                               ByVal areaTop As Integer, _
                               ByVal totalGridsInArea As Byte, _
                               ByVal positionInArea As Byte, _
                               ByVal frm As Form)

        Dim ClientWidth As Int32
        ClientWidth = frm.ClientSize.Width
        If Not m_parentTabListManager Is Nothing Then _
            m_parentTabListManager.DoGridAndSearchResize(totalAreaHeight, areaTop, totalGridsInArea, CType(positionInArea - 1, Byte), frm)

        Dim positionShift As Int32
        Dim heightShift As Int32

        If totalGridsInArea = 1 Then
            positionShift = 0
        Else
            If positionInArea = 1 Then
                positionShift = -35
            Else
                heightShift = -35
                If positionInArea = totalGridsInArea Then positionShift = 35
            End If
        End If

        ' With a preview, the grids start at the top of the form and the preview is placed
        ' directly below the last grid laid out, ignoring the top given for the details control.
        If Not amcPreview Is Nothing Then areaTop = 0

        GridSearchControl1.Size = New System.Drawing.Size(ClientWidth, 35)
        ' The slice height uses integer division, so any remainder pixels below the last grid are
        ' left unused.
        Dim SearchTop As Int32 = heightShift + areaTop + ((positionInArea - 1) * (totalAreaHeight \ totalGridsInArea))
        GridSearchControl1.Location = New System.Drawing.Point(0, SearchTop)

        Dim gridHeight As Integer = positionShift + (totalAreaHeight \ totalGridsInArea) - GridSearchControl1.Size.Height

        GridControl1.Location = New System.Drawing.Point(0, GridSearchControl1.Location.Y + GridSearchControl1.Size.Height)
        GridControl1.Size = New System.Drawing.Size(ClientWidth, gridHeight)

        If Not amcPreview Is Nothing Then
            amcPreview.Location = New System.Drawing.Point(0, GridControl1.Location.Y + GridControl1.Size.Height)
        End If


    End Sub
    ''' <summary>
    ''' Throws if a child is already registered, so each manager has at most one child.
    ''' </summary>
    Friend Sub SetHasChild(ByVal child As TabListManager)
        If m_hasChild Then
            Throw New System.Exception("Only one child list is allowed for a parent list")
        End If
        m_childManager = child
        m_hasChild = True
    End Sub
    Public ReadOnly Property HasChild As Boolean
        Get
            Return m_hasChild
        End Get
    End Property

    ''' <summary>
    ''' Counts ancestors by walking the parent chain: 0 for a root list, 1 for its child, and so on.
    ''' </summary>
    Friend ReadOnly Property ParentGenerationCount As Byte
        Get
            If m_parentTabListManager Is Nothing Then
                Return 0
            Else
                Return m_parentTabListManager.ParentGenerationCount + 1
            End If
        End Get
    End Property

    Friend ReadOnly Property ParentTabListManager As TabListManager
        Get
            Return m_parentTabListManager
        End Get
    End Property

    Friend ReadOnly Property ListSettings As CAIRS.CAIRSDetailsListForm.TabListHelper
        Get
            Return m_settings
        End Get
    End Property

    ''' <summary>
    ''' Selects the first row only when the grid holds exactly one row. SelectTopRow does so
    ''' whenever there is at least one row.
    ''' </summary>
    Public Sub SelectOnlyRow()
        If GridControl1.uGrid.Rows.Count = 1 Then GridControl1.uGrid.Rows(0).Selected = True
    End Sub

    Public Sub SelectTopRow()
        If GridControl1.uGrid.Rows.Count > 0 Then _
            GridControl1.uGrid.Rows(0).Selected = True

    End Sub

    Public Overridable Function LoadList(ByVal searchGuid As Guid) As Boolean
        Return LoadList(searchGuid, True, String.Empty)
    End Function

    ''' <summary>
    ''' The search arguments are stored before anything can fail, so a later reload repeats them
    ''' even after a failed load. Both exception kinds are shown to the user and make the result
    ''' False.
    ''' </summary>
    Public Overridable Function LoadList(ByVal searchGuid As Guid, ByVal searchGuidIsParentGuid As Boolean, ByVal fieldNameProvidingParent As String) As Boolean
        m_searchGuid = searchGuid
        m_searchGuidIsParentGuid = searchGuidIsParentGuid
        m_fieldNameProvidingParent = fieldNameProvidingParent
        Dim ret As Boolean = False
        m_LastListActionPerformed = m_settings.ActionItems.List.Key
        LoadList_BuildModelState()
        Try
            ' A grid failure skips the search-control setup, and it also keeps a shared-GUID child
            ' from being loaded.
            GridControl1.InitControl(m_modelState, False, True, True)
            GridSearchControl1.InitControl(GridControl1, "", True, False)

            ret = True
        Catch Uni As Unique.Utilities.UniqueException
            DisplayMessage.Show(Uni.Message, My.Resources.Messages.UserActionError, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(FrmEdit, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
        If ret Then
            If HasChild Then
                If m_childManager.UseSameSearchGuidAsParent Then
                    ' Only a child that shares the search GUID is loaded here. Other children load
                    ' when a parent row is selected (see BeforeSelectChange), and the child's
                    ' result becomes this call's result.
                    ret = m_childManager.LoadList(searchGuid, searchGuidIsParentGuid, fieldNameProvidingParent)
                End If
            End If
        End If
        Return ret
    End Function

    Protected Overridable Sub LoadList_BuildModelState()
        ' The model state carries only the list action key and the search GUID under "GUID".
        ' DataSetForList and ValueInModelState read from this same object afterwards.
        m_modelState = New Unique.Utilities.ModelState(m_settings.ActionItems.List.Key)

        m_modelState.HashTable.Add("GUID", m_searchGuid)
    End Sub

    ''' <summary>
    ''' Passed to FrmGenericEditMain as its close callback. After disposal, or once the grid is
    ''' disposed, it only raises CallbackInvoked. Before any load it does nothing, not even raise
    ''' the event.
    ''' </summary>
    Public Sub CloseCallBack()
        If disposedValue OrElse GridControl1.IsDisposed Then
            RaiseEvent CallbackInvoked()
        ElseIf m_LastListActionPerformed = String.Empty Then
        Else
            ' LoadList reads the list key from the shared settings, so the key of the last load is
            ' swapped in for the reload. Finally restores the settings even when the reload
            ' throws.
            Dim swapActionKey As String = m_settings.ActionItems.List.Key
            m_settings.ActionItems.List.Key = m_LastListActionPerformed

            Try
                LoadList(m_searchGuid, m_searchGuidIsParentGuid, m_fieldNameProvidingParent)
            Finally
                m_settings.ActionItems.List.Key = swapActionKey
            End Try
            ' Raised after this list is reloaded and before the child's callback, so handlers see
            ' the parent already refreshed.
            RaiseEvent CallbackInvoked()
            If HasChild Then
                m_childManager.CloseCallBack()
            End If
        End If
    End Sub


    Public ReadOnly Property SearchGuid As System.Guid
        Get
            Return m_searchGuid
        End Get
    End Property


    Private Sub GridControl1_BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles GridControl1.BeforeSelectChange
        BeforeSelectChange(sender, e)
    End Sub

    Private Sub GridControl1_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles GridControl1.DoubleClickRow
        EditSelectedRecord()
    End Sub

    ''' <summary>
    ''' Editing needs exactly one selected data row (not a group-by row). The record GUID is read
    ''' from that row's GUID cell.
    ''' </summary>
    Public Overridable Sub EditSelectedRecord()
        If m_settings.IsReadOnly Then
            DisplayMessage.ShowMessage("This information is not editable", MsgBoxStyle.Information, Nothing)
        Else
            If GridControl1.uGrid.Selected.Rows.Count = 0 Then
                DisplayMessage.ShowMessage("Please select a record to edit from the list.", MsgBoxStyle.Information, Nothing)
            ElseIf GridControl1.uGrid.Selected.Rows.Count = 1 AndAlso GridControl1.uGrid.Selected.Rows(0).IsDataRow Then
                EditRecord(GridControl1.uGrid.Selected.Rows(0).Cells(Unique.CoreBase.DataModelKey.Record.GUID.ToString).Value)
            Else
                DisplayMessage.ShowMessage("Please select a single record to edit from the list.", MsgBoxStyle.Information, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles row selections only and uses the first newly selected row. A cancelled selection
    ''' leaves the previous row selected.
    ''' </summary>
    Protected Overridable Sub BeforeSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs)
        If e.Type Is GetType(Infragistics.Win.UltraWinGrid.UltraGridRow) Then
            If e.NewSelections.Rows.Count > 0 Then
                Dim newGuid As Guid
                If Not m_childManager Is Nothing OrElse Not amcPreview Is Nothing Then
                    Dim selectedRow As Infragistics.Win.UltraWinGrid.UltraGridRow = e.NewSelections.Rows(0)
                    newGuid = selectedRow.Cells(Unique.CoreBase.DataModelKey.Record.GUID.ToString).Value
                End If
                If Not m_childManager Is Nothing Then
                    If Not m_childManager.UseSameSearchGuidAsParent Then
                        ' The one-argument LoadList marks the GUID as the parent GUID. When the
                        ' child's load fails, the parent's selection is cancelled, so the parent
                        ' never shows a row whose child list did not load.
                        If m_childManager.LoadList(newGuid) = False Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If

                If Not amcPreview Is Nothing Then
                    ' Copy brings the schema and the rows; clearing the first table keeps its
                    ' columns. Only the rows whose GUID matches are then imported, so the preview
                    ' shows the selected record as read-only columns.
                    Dim preDataSet As System.Data.DataSet = DataSetForList.Copy
                    Dim model As System.Data.DataTable = preDataSet.Tables(0)
                    model.Clear()
                    For Each c As System.Data.DataColumn In model.Columns
                        c.ReadOnly = True
                    Next
                    Dim selectedRows As System.Data.DataRow() = DataSetForList.Tables(0).Select(Unique.Utilities.ADOMod.SQLExpr(Unique.CoreBase.DataModelKey.Record.GUID, newGuid.ToString, True, "=", False, "", True))
                    For Each r As System.Data.DataRow In selectedRows
                        model.ImportRow(r)
                    Next
                    amcPreview.Initialize(preDataSet, 0, False)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' EditRecord_Precheck can stop the edit with a message and False. Otherwise the result of
    ''' EditRecord_DoEdit is returned.
    ''' </summary>
    Protected Overridable Function EditRecord(ByVal recordGuid As Guid) As Boolean
        If EditRecord_Precheck(recordGuid) = False Then
            Return False
        End If
        Return EditRecord_DoEdit(recordGuid)
    End Function

    Protected Overridable Function EditRecord_Precheck(ByVal recordGuid As Guid) As Boolean
        If m_settings.ActionItems.SelectRecord Is Nothing Then
            DisplayMessage.ShowMessage("This record is not editable.", MsgBoxStyle.Information, Nothing)
            Return False
        Else
            ' Guid.Empty means "add new" (see NewRecord). An existing row counts as new when its
            ' RowState is Added, meaning it was added to the list and not saved.
            If recordGuid = Guid.Empty Then
                'this is fine for a new record
            ElseIf Me.IsNewRecord(recordGuid) Then
                DisplayMessage.ShowMessage("Before editing this record, all changes must be saved.", MsgBoxStyle.Information, Nothing)
                Return False
            End If
            Return True
        End If

    End Function

    Protected Overridable Function EditRecord_DoEdit(ByVal recordGuid As Guid) As Boolean
        Dim editForm As FrmGenericEditMain = CreateNewEditForm()
        ' Without a parent field, the edit form needs only the record GUID. Otherwise a parent
        ' GUID has to be found for it.
        If m_settings.ParentFieldName = String.Empty Then
            Return editForm.ShowForm(recordGuid)
        Else
            Dim parentGuid As Guid
            If m_searchGuidIsParentGuid Then
                ' A list loaded through LoadList(Guid) sets the parent flag, so its search GUID is
                ' the parent of every record in it.
                parentGuid = m_searchGuid
            Else
                If recordGuid = Guid.Empty Then
                    Return editForm.ShowAddNewForm(m_searchGuid, String.Empty)
                Else
                    ' Reads the parent GUID from the m_fieldNameProvidingParent column of the
                    ' record's row in the grid's first table.
                    parentGuid = Unique.Utilities.ADOMod.ExecuteScalarOnDataTable(Me.GridControl1.GridDataset.Tables(0), Unique.Utilities.ADOMod.SQLExpr(Unique.CoreBase.DataModelKey.Record.GUID, recordGuid.ToString, True, "=", False, "", True), m_fieldNameProvidingParent, False)
                End If
            End If
            Return editForm.ShowForm(recordGuid, parentGuid, m_settings.ParentFieldName, False)
        End If
    End Function

    Protected Overridable Function CreateNewEditForm() As FrmGenericEditMain
        With m_settings.ActionItems
            ' CloseCallBack is wired in as the close callback, so the list reloads after the edit
            ' form closes. ExecuteDeleteRecord is the form's delete handler.
            Return New FrmGenericEditMain(AddressOf CloseCallBack, .InsertBegin.Key, .Insert.Key, .SelectRecord.Key, .Update.Key, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf ExecuteDeleteRecord), CreateNewEditForm_CreateToolHelper)
        End With
    End Function

    Protected Overridable Function CreateNewEditForm_CreateToolHelper() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim th As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        th = New CAIRS.ControlUtilities.UltraToolbar.ToolHelper(m_settings.Caption, m_settings.FormDisplayOptions)
        Return th
    End Function

    ''' <summary>
    ''' Default property, so Me(recordGuid) also reads it. It looks up the record's row in the
    ''' list's first table and checks whether its RowState is Added.
    ''' </summary>
    Default Protected ReadOnly Property IsNewRecord(ByVal recordGuid As Guid) As Boolean
        Get
            Dim dt As System.Data.DataTable = Me.DataSetForList.Tables(0)
            Dim drFound As System.Data.DataRow() = dt.Select(Unique.Utilities.ADOMod.SQLExpr(Unique.CoreBase.DataModelKey.Record.GUID, recordGuid.ToString, True, "=", False, "", True))
            Return drFound(0).RowState = System.Data.DataRowState.Added
        End Get
    End Property

    ''' <summary>
    ''' The record with this GUID was added or changed in the list and not saved yet (False when the
    ''' list holds no such row).
    ''' </summary>
    Protected ReadOnly Property HasChanges(ByVal recordGuid As Guid) As Boolean
        Get
            Dim dt As System.Data.DataTable = Me.DataSetForList.Tables(0)
            ' DataTable.Select without a row-state filter returns current rows only, so a deleted
            ' row that has not been saved is not found here.
            Dim drFound As System.Data.DataRow() = dt.Select(Unique.Utilities.ADOMod.SQLExpr(Unique.CoreBase.DataModelKey.Record.GUID, recordGuid.ToString, True, "=", False, "", True))
            Return drFound.Any(Function(row) row.RowState <> System.Data.DataRowState.Unchanged)
        End Get
    End Property

    Public Overridable Function NewRecord() As Boolean
        Return EditRecord(Guid.Empty)
    End Function

    Public ReadOnly Property DataSetForList As System.Data.DataSet
        Get
            ' Reads the "DataSet" entry of the model state built by the last LoadList.
            Return m_modelState.HashTable("DataSet")
        End Get
    End Property
    Public Overridable Function DeleteSelectedRecord(ByVal frmOwner As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        ' SelectedGuid is Guid.Empty unless exactly one row is selected, so selecting none or
        ' several rows gives the same message.
        Dim recordGuid As Guid = Me.SelectedGuid()
        If recordGuid = Guid.Empty Then
            DisplayMessage.Show("Please select an item to delete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Dim ret As Boolean = ExecuteDeleteRecord(recordGuid, frmOwner, showWarning)
        ' After a successful delete, the list is reloaded with the arguments of the last load.
        If ret Then LoadList(m_searchGuid, m_searchGuidIsParentGuid, m_fieldNameProvidingParent)
        Return ret
    End Function
    Friend Overridable Function ExecuteDeleteRecord(ByVal recordGuid As Guid, ByVal ownerForm As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        If showWarning = True Then
            ' Answering No returns False without sending anything. With showWarning False, the
            ' delete is sent without asking.
            If DisplayMessage.Show("Are you sure you want to delete the selected " & LCase(m_settings.Caption) & "?", "Delete " & m_settings.Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If
        Dim m As New Unique.Utilities.ModelState(m_settings.ActionItems.Delete.Key)
        m.HashTable.Add("GUID", recordGuid)

        ' m_frmDetails is only set when the manager was initialized on a FrmGenericEditDetails;
        ' for tab-form lists it is Nothing here.
        Return WinController.TransferControl(m, m_frmDetails, True)
    End Function

    Public ReadOnly Property SelectedRowNumberInGrid As Int32
        Get
            Return GridControl1.UltraGrid.Selected.Rows.Count
        End Get
    End Property
    Public ReadOnly Property SelectedRowsInGrid As Infragistics.Win.UltraWinGrid.SelectedRowsCollection
        Get
            Return GridControl1.UltraGrid.Selected.Rows
        End Get
    End Property

    ''' <summary>
    ''' The loop returns on its first row. When the count is not 1, the function ends without a
    ''' Return and yields the default Guid, Guid.Empty.
    ''' </summary>
    Public Function SelectedGuid() As Guid
        If SelectedRowNumberInGrid() = 1 Then
            For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In SelectedRowsInGrid
                Return SelectedGuidInRow(r)
            Next
        End If
    End Function

    Public Function SelectedGuidInRow(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Guid
        Return CType(row.Cells(Unique.CoreBase.DataModelKey.Record.GUID.ToString).Value, Guid)
    End Function

    Friend ReadOnly Property ValueInModelState(ByVal stateKey As String) As Object
        Get
            Return m_modelState.HashTable.Item(stateKey)
        End Get
    End Property

    Friend ReadOnly Property ValueExistsInModelState(ByVal stateKey As String) As Boolean
        Get
            Return m_modelState.HashTable.Contains(stateKey)
        End Get
    End Property

#Region "IDisposable Support"
    Private disposedValue As Boolean = False ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag is set before the cascade, so repeated calls do nothing. Disposal goes down the
        ' chain to the child but never up to the parent.
        If Not Me.disposedValue Then
            Me.disposedValue = True
            If disposing Then
                m_amcDetails = Nothing
                If Not m_childManager Is Nothing Then
                    m_childManager.Dispose(True)
                End If
                m_frmDetails = Nothing
                m_frmTab = Nothing
                ' Assigning Nothing to a Boolean sets it to False, so the manager no longer counts
                ' as having a child.
                m_hasChild = Nothing
                m_LastListActionPerformed = Nothing
                m_modelState = Nothing
                m_parentTabListManager = Nothing
                m_searchGuid = Nothing
                m_settings = Nothing
            End If
        End If
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

End Namespace
