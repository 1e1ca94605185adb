Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' A menu form that lists the records of one kind (the List action of its MenuListHelper) in a
''' grid, and creates, opens and deletes them with the kind's actions: a new or double-clicked
''' record opens in the kind's edit window (CreateNewEditForm), which calls back to reload the
''' list after a save.
''' </summary>
Public Class CAIRSMenuListForm
    Inherits CAIRSMenuForm

#Region "MenuListHelper"

    ''' <summary>
    ''' The settings of a list form: the kind's actions (list, new, open, update, delete and
    ''' custom action groups), the banner, the caption, the images of the actions and the views.
    ''' </summary>
    Public Class MenuListHelper

        ''' <summary>When an action can be run: always, or only with a record selected.</summary>
        Public Enum EnableForRecordState
            Always
            SelectedRow
        End Enum

        ''' <summary>The actions of a list form.</summary>
        Public Class MenuActions

            ''' <summary>Where a custom action group's button stands.</summary>
            Public Enum LeftToRight
                Left
                Right
            End Enum

            ''' <summary>One action: its key, the index of its image and an own caption.</summary>
            Public Class ActionItem
                Public Key As String
                Public ImageIndex As Integer = -1
                Public CustomCaption As String
                Public EnableFor As EnableForRecordState = EnableForRecordState.Always

                Public Sub New(ByVal actionKey As String, Optional ByVal p_imageIndex As Integer = -1, Optional ByVal p_customCaption As String = Nothing)
                    Key = actionKey
                    ImageIndex = p_imageIndex
                    CustomCaption = p_customCaption
                End Sub

                Public Sub New(ByVal actionKey As String, ByVal p_enableFor As EnableForRecordState)
                    Me.New(actionKey)
                    EnableFor = p_enableFor
                End Sub
            End Class

            ''' <summary>A custom group of actions (its own list, add, modify and delete keys) shown as one action.</summary>
            Public Class ActionGroup
                Public Group As UniqueActionSet
                Public ImageIndex As Integer = -1
                Public Placement As LeftToRight = LeftToRight.Left

                Public Sub New(ByVal p_group As UniqueActionSet, Optional ByVal p_imageIndex As Integer = -1)
                    Group = p_group
                    ImageIndex = p_imageIndex
                End Sub

                Public Sub New(ByVal p_group As UniqueActionSet, ByVal p_placement As LeftToRight)
                    Me.New(p_group)
                    Placement = p_placement
                End Sub
            End Class

            Public InsertBegin As ActionItem
            Public Insert As ActionItem
            Public SelectRecord As ActionItem
            Public Update As ActionItem
            Public Delete As ActionItem
            Public List As ActionItem
            Public SummaryList As ActionItem
            Public ReadOnly CustomActionGroups As New List(Of ActionGroup)
        End Class

        Private ReadOnly m_actionItems As New MenuActions
        Private ReadOnly m_basicActions As IActionBasic

        Public BannerImage As Image
        Public Caption As String
        Public ImageList As ImageList
        ''' <summary>The column keys the list can be grouped by (its views).</summary>
        Public ReadOnly ViewList As New List(Of String)
        ''' <summary>Offer every column of the list as a view.</summary>
        Public ShowAllViews As Boolean
        ''' <summary>Offer the simple list view.</summary>
        Public IncludeSimpleView As Boolean

        Public Sub New()
        End Sub

        ''' <summary>The list, new, open, update and delete actions are the kind's basic actions, and the summary list its IActionSummaryList key.</summary>
        Public Sub New(ByVal basicActions As IActionBasic)
            m_basicActions = basicActions
            If basicActions Is Nothing Then Exit Sub
            With m_actionItems
                .List = New MenuActions.ActionItem(basicActions.ListKey)
                .InsertBegin = New MenuActions.ActionItem(basicActions.InsertBeginKey)
                .Insert = New MenuActions.ActionItem(basicActions.InsertKey)
                .SelectRecord = New MenuActions.ActionItem(basicActions.SelectKey, EnableForRecordState.SelectedRow)
                .Update = New MenuActions.ActionItem(basicActions.UpdateKey)
                .Delete = New MenuActions.ActionItem(basicActions.DeleteKey, EnableForRecordState.SelectedRow)
                Dim summaryActions As IActionSummaryList = TryCast(basicActions, IActionSummaryList)
                If summaryActions IsNot Nothing Then .SummaryList = New MenuActions.ActionItem(summaryActions.ListSummaryKey)
            End With
        End Sub

        Public ReadOnly Property ActionItems As MenuActions
            Get
                Return m_actionItems
            End Get
        End Property

        ''' <summary>The kind's basic actions (Nothing when the settings name the keys one by one).</summary>
        Public ReadOnly Property BasicActions As IActionBasic
            Get
                Return m_basicActions
            End Get
        End Property

        ''' <summary>The keys of the actions as an action set, for the edit window.</summary>
        Public Function CreateActionSet() As ActionSetBase
            Dim actionSet As New ActionSetBase
            actionSet.ListActionKey = KeyOf(m_actionItems.List)
            actionSet.AddBeginActionKey = KeyOf(m_actionItems.InsertBegin)
            actionSet.AddActionKey = KeyOf(m_actionItems.Insert)
            actionSet.SelectActionKey = KeyOf(m_actionItems.SelectRecord)
            actionSet.ModifyActionKey = KeyOf(m_actionItems.Update)
            actionSet.DeleteActionKey = KeyOf(m_actionItems.Delete)
            actionSet.CustomCaption = Caption
            Return actionSet
        End Function

        Friend Shared Function KeyOf(ByVal item As MenuActions.ActionItem) As String
            If item Is Nothing Then Return String.Empty
            Return If(item.Key, String.Empty)
        End Function
    End Class

#End Region

#Region "Construction"

    Protected m_Settings As MenuListHelper
    ''' <summary>The view the list was loaded with last.</summary>
    Protected m_lastViewLoaded As String
    Protected WithEvents grdPickList As GridControl
    ''' <summary>The search box above the list (its banner shows the list's caption and image); it
    ''' searches the list's grid, or the tree of a tree list. The voice commands search through it.</summary>
    Friend WithEvents GridSearchControl1 As GridSearchControl

    Public Sub New()
        Me.New(Nothing, Nothing)
    End Sub

    Public Sub New(ByVal settings As MenuListHelper, ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        m_Settings = If(settings, New MenuListHelper)
        grdPickList = New GridControl With {.Name = "grdPickList", .Dock = DockStyle.Fill}
        grdPickList.SelectTypeReadOnlyRow = SelectType.Single
        Me.Controls.Add(grdPickList)
        GridSearchControl1 = New GridSearchControl With {.Name = "GridSearchControl1", .Dock = DockStyle.Top, .Height = 36}
        GridSearchControl1.BannerLabelText = m_Settings.Caption
        GridSearchControl1.BannerImage = m_Settings.BannerImage
        Me.Controls.Add(GridSearchControl1)
        If Not String.IsNullOrEmpty(m_Settings.Caption) Then Me.Text = m_Settings.Caption
        If m_Settings.BannerImage IsNot Nothing Then Me.Icon = UI.Utilities.IconHelper.GetIcon(m_Settings.BannerImage)
    End Sub

    Public Overrides ReadOnly Property Settings As MenuListHelper
        Get
            Return m_Settings
        End Get
    End Property

#End Region

#Region "Loading"

    ''' <summary>The key of the list action the form shows.</summary>
    Protected ReadOnly Property ListActionKey As String
        Get
            Return MenuListHelper.KeyOf(m_Settings.ActionItems.List)
        End Get
    End Property

    ''' <summary>The action keys the user needs to open this form (its list).</summary>
    Public Overridable ReadOnly Property ActionKeysRequired As List(Of String)
        Get
            Dim keys As New List(Of String)
            If ListActionKey <> String.Empty Then keys.Add(ListActionKey)
            Return keys
        End Get
    End Property

    Public Overrides Sub LoadData()
        InitForm()
    End Sub

    ''' <summary>Loads the list; False when it could not be loaded (the grid shows why).</summary>
    Protected Overridable Function InitForm() As Boolean
        If ListActionKey = String.Empty Then Return False
        If Not InitForm_DoInit(ListActionKey, DisplayOptionForForm.ToString()) Then Return False
        If m_lastViewLoaded IsNot Nothing Then DoViewGrouping(m_lastViewLoaded)
        Return grdPickList.LoadException Is Nothing
    End Function

    ''' <summary>Loads the list action for the form's display option (its DisplayOptionForForm as text); the same list for every option by default.</summary>
    Protected Overridable Overloads Function InitForm_DoInit(ByVal listActionKey As String, ByVal displayOption As String) As Boolean
        Return InitForm_DoInit(listActionKey)
    End Function

    ''' <summary>Loads the list action; False when it could not be loaded.</summary>
    Protected Overridable Overloads Function InitForm_DoInit(ByVal listActionKey As String) As Boolean
        Return InitForm_DoInit_InitGrid(listActionKey)
    End Function

    ''' <summary>Gives the grid the list action and loads its rows; a form may narrow the list with search criteria first.</summary>
    Protected Overridable Function InitForm_DoInit_InitGrid(ByVal listActionKey As String) As Boolean
        InitForm_DoInit_InitGrid_InitControl(New Unique.Utilities.ModelState(listActionKey), True)
        Return True
    End Function

    ''' <summary>Gives the grid the list ModelState; loadDataOnInit loads the rows now.</summary>
    Protected Overridable Sub InitForm_DoInit_InitGrid_InitControl(ByVal modelList As Unique.Utilities.ModelState, ByVal loadDataOnInit As Boolean)
        grdPickList.InitControl(modelList, False, True, loadDataOnInit)
        GridSearchControl1.InitControl(grdPickList, "", True, True)
    End Sub

    Public Overrides Function GetUltraGrid() As UltraGrid
        Return grdPickList.UltraGrid
    End Function

    Public Overrides Function GetImageListForActionItems() As ImageList
        Return m_Settings.ImageList
    End Function

    ''' <summary>The list's views: the view list of the settings, or every shown column with ShowAllViews.</summary>
    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        If testOnly Then Return m_Settings.ViewList.Count > 0 OrElse m_Settings.ShowAllViews
        Dim table As DataTable = grdPickList.GridPrimaryDataTable
        Dim keys As IEnumerable(Of String) = m_Settings.ViewList
        If m_Settings.ShowAllViews AndAlso table IsNot Nothing Then
            keys = table.Columns.Cast(Of DataColumn).Where(Function(c) c.DataType IsNot GetType(Guid)).Select(Function(c) c.ColumnName)
        End If
        For Each key As String In keys
            If table IsNot Nothing AndAlso table.Columns.Contains(key) Then
                SetView(key, table.Columns(key).Caption)
            Else
                SetViews_ViewKeyNotInTable(key, table IsNot Nothing)
            End If
        Next
        Return True
    End Function

    ''' <summary>A view whose column is not in the loaded list is offered under its key.</summary>
    Protected Overridable Sub SetViews_ViewKeyNotInTable(ByVal viewKey As String, ByVal dataIsAvailable As Boolean)
        SetView(viewKey, Unique.Utilities.StringManip.FormatVariableNameForDisplay(viewKey))
    End Sub

    Public Overrides ReadOnly Property IncludeSimpleView As Boolean
        Get
            Return m_Settings.IncludeSimpleView
        End Get
    End Property

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        m_lastViewLoaded = columnName
        MyBase.DoViewGrouping(columnName)
    End Sub

    ''' <summary>
    ''' The chosen view is recorded before the form groups or loads for it: forms that pick their
    ''' list and search by m_lastViewLoaded read it in their own DoViewGrouping.
    ''' </summary>
    Public Overrides Sub ChangeView(ByVal viewKey As String)
        m_lastViewLoaded = viewKey
        MyBase.ChangeView(viewKey)
    End Sub

#End Region

#Region "Actions"

    ''' <summary>The new, open and delete actions of the settings, then the custom action groups.</summary>
    Public Overrides Sub SetDefaultActions()
        With m_Settings.ActionItems
            If AddSupported Then SetDefaultActions_Add(.InsertBegin)
            If ShowEditAction Then SetDefaultActions_Add(.SelectRecord)
            SetDefaultActions_Add(.Delete)
        End With
        SetDefaultActions_AddCustomActionGroups()
    End Sub

    ''' <summary>The custom action groups of the settings (a form that sets its own actions adds them with this).</summary>
    Protected Sub SetDefaultActions_AddCustomActionGroups()
        For Each group In m_Settings.ActionItems.CustomActionGroups
            If group.Group Is Nothing Then Continue For
            SetAction(group.Group.PrimaryActionKey, True, group.ImageIndex, group.Group.CustomCaption)
        Next
    End Sub

    Private Sub SetDefaultActions_Add(ByVal item As MenuListHelper.MenuActions.ActionItem)
        If item Is Nothing OrElse String.IsNullOrEmpty(item.Key) Then Exit Sub
        Dim enabled As Boolean = item.EnableFor = MenuListHelper.EnableForRecordState.Always OrElse SelectedRow() IsNot Nothing
        SetAction(item.Key, enabled, item.ImageIndex, item.CustomCaption)
    End Sub

    Public Overrides Sub DoAction(ByVal actionKey As String)
        With m_Settings.ActionItems
            If actionKey = MenuListHelper.KeyOf(.InsertBegin) Then
                CreateNewRecord()
            ElseIf actionKey = MenuListHelper.KeyOf(.SelectRecord) Then
                EditSelectedRecord()
            ElseIf actionKey = MenuListHelper.KeyOf(.Delete) Then
                DeleteSelectedRecord()
            Else
                Dim group = .CustomActionGroups.FirstOrDefault(Function(g) g.Group IsNot Nothing AndAlso g.Group.PrimaryActionKey = actionKey)
                If group IsNot Nothing Then
                    DoAction_ProcessActionGroup(group.Group)
                Else
                    DoAction_ManageCustomActionKey(actionKey)
                End If
            End If
        End With
    End Sub

    ''' <summary>A custom action group opens a list window of its records for the selected record.</summary>
    Protected Overridable Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
        Dim caption As String = If(actionSet.CustomCaption, Me.Text)
        Dim frm As New FrmGenericListMain(AddressOf CallBack, New ControlUtilities.UltraToolbar.ToolHelper(caption, DisplayOptionForForm), actionSet)
        frm.ShowForm(SelectedGuid())
    End Sub

    ''' <summary>An action of the form's own; the base list form has none besides its settings' actions.</summary>
    Protected Overridable Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        DisplayMessage.ShowMessage("The action " & actionKey & " is not available on this list.", MsgBoxStyle.Information)
    End Sub

    ''' <summary>A ribbon tool of the list runs the action with the tool's key.</summary>
    Protected Overridable Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        DoAction(e.Tool.Key)
    End Sub

    Public Overrides ReadOnly Property DeleteSupported As Boolean
        Get
            Dim key As String = MenuListHelper.KeyOf(m_Settings.ActionItems.Delete)
            Return key <> String.Empty AndAlso Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(key)
        End Get
    End Property

    ''' <summary>
    ''' The limits a menu view of this list over the given schema gets from the user's security
    ''' (ownership, work center); Nothing when the list puts no limit on its records.
    ''' </summary>
    Public Overridable Function GetMenuSecurityMetadata(ByVal schemaKey As String) As List(Of Unique.Meta.Menu.SecurityMenuLimitAssociation)
        Return Nothing
    End Function

    ''' <summary>A new, empty list of menu security limits (for GetMenuSecurityMetadata overrides).</summary>
    Protected Shared Function CreateMenuSecurityMetadataList() As List(Of Unique.Meta.Menu.SecurityMenuLimitAssociation)
        Return New List(Of Unique.Meta.Menu.SecurityMenuLimitAssociation)
    End Function

    ''' <summary>Adds a new menu security limit to the list and returns it, to be filled in by the caller.</summary>
    Protected Shared Function AddNewMenuSecurityMetadataItem(ByVal list As List(Of Unique.Meta.Menu.SecurityMenuLimitAssociation)) As Unique.Meta.Menu.SecurityMenuLimitAssociation
        Dim item As New Unique.Meta.Menu.SecurityMenuLimitAssociation
        list.Add(item)
        Return item
    End Function

    ''' <summary>Whether the list offers adding a record: its settings name an insert action the user may run.</summary>
    Public Overridable ReadOnly Property AddSupported As Boolean
        Get
            Dim key As String = MenuListHelper.KeyOf(m_Settings.ActionItems.InsertBegin)
            Return key <> String.Empty AndAlso Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(key)
        End Get
    End Property

    ''' <summary>The Add New button of the main window creates a record of this list's kind, when the user may.</summary>
    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        If Not AddSupported Then Return New CAIRSMenuActionHelper()
        Return New CAIRSMenuActionHelper(m_Settings.BannerImage, If(m_Settings.Caption, Me.Text), AddressOf CreateNewRecord)
    End Function

#End Region

#Region "Records"

    ''' <summary>
    ''' Whether the menu metadata generator (FrmMetadataActionsMenu) makes a menu item of this list;
    ''' a list that is no menu of its own turns it off.
    ''' </summary>
    Public Property ShouldGenerateMenuItem As Boolean = True

    ''' <summary>
    ''' The list as last loaded: a copy of its list model state with the loaded rows under
    ''' "DataSet" (Nothing before the list was given its action).
    ''' </summary>
    Public Overridable ReadOnly Property CurrentModelState As Unique.Utilities.ModelState
        Get
            If grdPickList.OriginalModelState Is Nothing Then Return Nothing
            Dim model As Unique.Utilities.ModelState = grdPickList.OriginalModelState.ShallowCopy()
            model.HashTable("DataSet") = grdPickList.GridDataset
            Return model
        End Get
    End Property

    ''' <summary>How many rows are selected in the list's grid.</summary>
    Protected Function SelectedRowsInGrid() As Integer
        Return GetUltraGrid().Selected.Rows.Count
    End Function

    ''' <summary>The row selected in the list (else the active row; Nothing when none).</summary>
    Protected Function SelectedRow() As UltraGridRow
        Dim grid As UltraGrid = grdPickList.UltraGrid
        If grid.Selected.Rows.Count > 0 Then Return grid.Selected.Rows(0)
        Return grid.ActiveRow
    End Function

    ''' <summary>The table of the list's rows (the grid's primary table).</summary>
    Protected Overridable ReadOnly Property ListPrimaryDataTable As DataTable
        Get
            Return grdPickList.GridPrimaryDataTable
        End Get
    End Property

    ''' <summary>The name of the field with the record's key: the key field of the list's table (KeyFieldNameOf).</summary>
    Protected Overridable ReadOnly Property PrimaryKeyFieldName As String
        Get
            Return KeyFieldNameOf(ListPrimaryDataTable)
        End Get
    End Property

    ''' <summary>The key field of a table of the list: its key column (a GUID one for GUID keys), else its GUID column, else its first GUID column.</summary>
    Protected Function KeyFieldNameOf(ByVal table As DataTable) As String
        If table Is Nothing Then Return String.Empty
        If table.PrimaryKey.Length = 1 AndAlso (Not PrimaryKeyIsGuid OrElse table.PrimaryKey(0).DataType Is GetType(Guid)) Then Return table.PrimaryKey(0).ColumnName
        If table.Columns.Contains("GUID") Then Return "GUID"
        Dim col As DataColumn = table.Columns.Cast(Of DataColumn).FirstOrDefault(Function(c) c.DataType Is GetType(Guid))
        Return If(col Is Nothing, String.Empty, col.ColumnName)
    End Function

    ''' <summary>The field with the key of a row's record: PrimaryKeyFieldName (a tree form keys a child band's row by its band's table).</summary>
    Protected Overridable Function KeyFieldNameInRow(ByVal row As UltraGridRow) As String
        Return PrimaryKeyFieldName
    End Function

    ''' <summary>Whether the record's key is a GUID.</summary>
    Protected Overridable ReadOnly Property PrimaryKeyIsGuid As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>The key of the record in a row (Guid.Empty when the row has none).</summary>
    Protected Function SelectedGuidInRow(ByVal row As UltraGridRow) As Guid
        Dim keyField As String = If(row Is Nothing, String.Empty, KeyFieldNameInRow(row))
        If keyField = String.Empty OrElse Not row.Band.Columns.Exists(keyField) Then Return Guid.Empty
        Return Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(keyField).Value)
    End Function

    ''' <summary>The key of the n-th selected row (Guid.Empty when there is no such row).</summary>
    Protected Function SelectedGuidInRow(ByVal selectedIndex As Integer) As Guid
        Dim selected = GetUltraGrid().Selected.Rows
        If selectedIndex < 0 OrElse selectedIndex >= selected.Count Then Return Guid.Empty
        Return SelectedGuidInRow(selected(selectedIndex))
    End Function

    Protected Function SelectedGuid() As Guid
        Return SelectedGuidInRow(SelectedRow())
    End Function

    ''' <summary>The key of the record in a row: its GUID for GUID keys, else the key field's value (Nothing when the row has none).</summary>
    Public Overridable Function SelectedPrimaryKeyValueInRow(ByVal row As UltraGridRow) As Object
        Dim keyField As String = If(row Is Nothing, String.Empty, KeyFieldNameInRow(row))
        If keyField = String.Empty OrElse Not row.Band.Columns.Exists(keyField) Then Return Nothing
        If PrimaryKeyIsGuid Then Return SelectedGuidInRow(row)
        Return row.Cells(keyField).Value
    End Function

    ''' <summary>The edit window of this list's records; it reloads the list after a save.</summary>
    Protected Overridable Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmGenericEditMain(AddressOf CallBack, m_Settings.CreateActionSet(), New ControlUtilities.UltraToolbar.ToolHelper(If(m_Settings.Caption, Me.Text), DisplayOptionForForm), AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>Opens a new record in the edit window.</summary>
    Protected Overridable Sub CreateNewRecord()
        Dim frm As FrmGenericEditMain = CreateNewEditForm()
        If frm IsNot Nothing Then frm.ShowForm(Guid.Empty)
    End Sub

    ''' <summary>Opens the selected record in the edit window.</summary>
    Protected Overridable Sub EditSelectedRecord()
        Dim row As UltraGridRow = SelectedRow()
        If row Is Nothing Then
            DisplayMessage.ShowMessage("Please select a record first.", MsgBoxStyle.Information)
            Exit Sub
        End If
        EditSelectedRecord_CreateAndShowEditForm(row)
    End Sub

    Protected Overridable Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraGridRow)
        If Not PrimaryKeyIsGuid Then
            ' A record keyed by another value (a level number) is loaded by that value under its field's name.
            Dim recordValue As Object = SelectedPrimaryKeyValueInRow(row)
            If recordValue Is Nothing OrElse recordValue Is DBNull.Value Then Exit Sub
            Dim editForm As FrmGenericEditMain = CreateNewEditForm()
            If editForm IsNot Nothing Then editForm.ShowForm(recordValue, PrimaryKeyFieldName)
            Exit Sub
        End If
        Dim recordGuid As Guid = SelectedGuidInRow(row)
        If recordGuid = Guid.Empty Then Exit Sub
        Dim frm As FrmGenericEditMain = CreateNewEditForm()
        If frm IsNot Nothing Then frm.ShowForm(recordGuid)
    End Sub

    ''' <summary>A double-clicked row (the selected one) opens as the menu's open does: EditSelectedRecord, which a menu may override.</summary>
    Private Sub grdPickList_DoubleClickRow(ByVal sender As Object, ByVal e As DoubleClickRowEventArgs) Handles grdPickList.DoubleClickRow
        If e.Row Is Nothing Then Exit Sub
        Try
            EditSelectedRecord()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub grdPickList_AfterSelectChange(ByVal sender As Object, ByVal e As AfterSelectChangeEventArgs) Handles grdPickList.AfterSelectChange
        Dim hasRow As Boolean = SelectedRow() IsNot Nothing
        For Each item In {m_Settings.ActionItems.SelectRecord, m_Settings.ActionItems.Delete}
            If item IsNot Nothing AndAlso item.EnableFor = MenuListHelper.EnableForRecordState.SelectedRow AndAlso MenuActions.ContainsKey(MenuListHelper.KeyOf(item)) Then SetActionEnabled(item.Key, hasRow)
        Next
    End Sub

    ''' <summary>Deletes the selected record.</summary>
    Public Overrides Sub DeleteSelectedRecord()
        If Not PrimaryKeyIsGuid Then
            Dim recordValue As Object = SelectedPrimaryKeyValueInRow(SelectedRow())
            If recordValue Is Nothing OrElse recordValue Is DBNull.Value Then
                DisplayMessage.ShowMessage("Please select a record to delete.", MsgBoxStyle.Information)
                Exit Sub
            End If
            ExecuteDeleteRecord(recordValue, Me, True)
            Exit Sub
        End If
        Dim recordGuid As Guid = SelectedGuid()
        If recordGuid = Guid.Empty Then
            DisplayMessage.ShowMessage("Please select a record to delete.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ExecuteDeleteRecord(recordGuid, Me, True)
    End Sub

    ''' <summary>
    ''' Deletes a record of this list's kind: after the user agrees (showWarning), the record is
    ''' loaded with the kind's Select action and sent back deleted with its Delete action; the list
    ''' then reloads. The edit window deletes through this too.
    ''' </summary>
    ''' <summary>Lets a list add what its delete action needs to the delete ModelState (GUID and DataSet are set) before it is sent.</summary>
    Protected Overridable Sub BeforeDeleteModelTransfer(ByVal modState As Unique.Utilities.ModelState)
    End Sub

    ''' <summary>The delete of this list (ExecuteDeleteRecord) as the delegate an edit window deletes its record through.</summary>
    Protected Function ExecuteDeleteAddressPointer() As FrmGenericEditDetails.DeleteRecordDelegate
        Return AddressOf ExecuteDeleteRecord
    End Function

    ''' <summary>Deletes a record by the key value of its row (SelectedPrimaryKeyValueInRow); a GUID key is deleted as above.</summary>
    Protected Overridable Overloads Function ExecuteDeleteRecord(ByVal recordValue As Object, ByVal ownerForm As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        Return ExecuteDeleteRecord(Unique.Utilities.GuidHelper.ObjectToGuid(recordValue), ownerForm, showWarning)
    End Function

    Protected Overridable Overloads Function ExecuteDeleteRecord(ByVal recordGuid As Guid, ByVal ownerForm As Form, Optional ByVal showWarning As Boolean = True) As Boolean
        Dim deleteKey As String = MenuListHelper.KeyOf(m_Settings.ActionItems.Delete)
        Dim selectKey As String = MenuListHelper.KeyOf(m_Settings.ActionItems.SelectRecord)
        If deleteKey = String.Empty OrElse selectKey = String.Empty Then
            DisplayMessage.ShowMessage("The delete option is not available from this form.", MsgBoxStyle.Information)
            Return False
        End If
        If showWarning AndAlso DisplayMessage.Show("Are you sure you want to delete the selected record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return False

        Dim selectModel As New Unique.Utilities.ModelState(selectKey)
        selectModel.HashTable("GUID") = recordGuid
        If Not WinController.TransferControl(selectModel, ownerForm, True) Then Return False
        Dim record As DataSet = TryCast(selectModel.HashTable("DataSet"), DataSet)
        If record Is Nothing OrElse record.Tables.Count = 0 OrElse record.Tables(0).Rows.Count = 0 Then
            DisplayMessage.ShowMessage("No data found to delete.", MsgBoxStyle.Exclamation, "Delete Error")
            Return False
        End If
        record.Tables(0).Rows(0).Delete()

        Dim deleteModel As New Unique.Utilities.ModelState(deleteKey)
        deleteModel.HashTable("GUID") = recordGuid
        deleteModel.HashTable("DataSet") = record.GetChanges()
        BeforeDeleteModelTransfer(deleteModel)
        If Not WinController.TransferControl(deleteModel, ownerForm, True) Then Return False
        Callback_Execute()
        Return True
    End Function

    ''' <summary>Called by the edit window after it saved or deleted: the list reloads.</summary>
    Public Sub CallBack()
        Callback_Execute()
    End Sub

    Protected Overridable Sub Callback_Execute()
        If Me.IsDisposed Then Exit Sub
        LoadData()
    End Sub

#End Region

End Class
