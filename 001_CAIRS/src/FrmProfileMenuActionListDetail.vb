' Edits which menus and which actions one profile may use, loading both association sets from the
' server in one batched request and saving them back through separate update requests. The menu
' side walks the application's menu tree into one model state and one grid band per depth, with a
' row per menu holding the profile's flags; a menu without a stored association gets a new pending
' row. The action side builds one group row per action class and security interface, folds the
' profile's stored per-action flags into those rows, and shows them either for the selected menu's
' subtree or for all classes. Edits in the action grid are written back into the group rows, and
' saving spreads each changed group flag onto the individual action-key rows it stands for.
' LoadData must run before the grid events and saves, since they share the menu dictionaries,
' model states and action caches it sets.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Utilities.Menu
Imports Infragistics.Win

Public Class FrmProfileMenuActionListDetail
    Inherits CAIRS.CAIRSDetailsFormBase
    Implements IStandardDataForm

    ''' <summary>
    ''' Child model state of the last load for the profile's stored action associations; its DataSet
    ''' table 0 holds one row per stored action key. SaveData_Actions edits that same table and
    ''' resends this object under the update action key, so it must come from LoadData before any
    ''' save.
    ''' </summary>
    Private m_modelActions As ModelState
    ''' <summary>
    ''' Menu key the action grid was last built for; the view-option toggle and the reload after a
    ''' successful action save rebuild from it. It starts as Nothing, which Visual Basic string
    ''' comparison treats as equal to String.Empty.
    ''' </summary>
    Private m_lastActiveMenuKey As String
    ''' <summary>
    ''' Sent as the SystemID filter of the menu select; BuildMenuData writes a literal 0 into
    ''' SystemID of the rows it creates, so both agree only while this stays 0.
    ''' </summary>
    Private Const mc_SystemIDCairsDotNet As Integer = 0

    ''' <summary>
    ''' Sets up the grids and the two view options; the default option is checked while
    ''' m_lastActiveMenuKey is still empty, so any ValueChanged raised then reloads nothing.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()

        ' Set shortcut grid references for two child grids, since they're used more than once
        Me.m_ugrdMenu = Me.grdMenu.UltraGrid
        ' Assigning the WithEvents fields is what attaches the Handles-clause handlers further
        ' down to the two inner grids; the menu grid field is set just above.
        Me.m_ugrdActions = Me.grdActions.UltraGrid

        ' Items appear in the order added, and only the first passes True, so the per-menu view is
        ' checked at start.
        Me.AddActionViewOption(ActionViewType.Actions_For_Selected_Menu, True) ' default
        Me.AddActionViewOption(ActionViewType.All_Actions, False)
    End Sub
#Region "Action View Options"
    ''' <summary>
    ''' The numeric values are stored as each option item's DataValue and cast back by
    ''' SelectedActionViewOption.
    ''' </summary>
    Private Enum ActionViewType
        Actions_For_Selected_Menu = 0
        All_Actions = 1
    End Enum
    Private Sub AddActionViewOption(ByVal viewType As ActionViewType, ByVal setDefault As Boolean)
        ' The item's display text is the enum member name passed through
        ' StringManip.FormatVariableNameForDisplay.
        Dim vliItem As New Infragistics.Win.ValueListItem(viewType, StringManip.FormatVariableNameForDisplay(viewType.ToString))

        Me.optSetActionView.Items.Add(vliItem)
        If setDefault = True Then Me.optSetActionView.CheckedItem = vliItem
    End Sub
#End Region

#Region "LoadData"
    ''' <summary>
    ''' Fetches both association sets for recordGuid in one PerformMultipleActions request, then
    ''' resets the action caches and rebuilds the menu tree. Returns False, leaving the grids as
    ''' they were, when TransferControl reports failure; m_profileGuid has already been replaced by
    ''' then.
    ''' </summary>
    Public Function LoadData(ByVal recordGuid As Guid) As Boolean Implements IStandardDataForm.LoadData
        Me.m_profileGuid = recordGuid

        Dim ms As New ModelState("Maintenance.PerformMultipleActions")

        ' Adding this option informs the action model on the server to throw an error
        ' if it encounters any invalid actions on the client.  Otherwise, it will quietly ignore the
        ' failed actions and run the others.
        ms.HashTable.Add("ThrowErrorForAllActions", True)

        ' Select menu associations
        Dim schMenu As New Schema.ProfileMenuAssociation
        Dim msSelectTree As New ModelState("Profiles.SELECT.SelectMenuAssociation")
        ' Menu associations are filtered by system and profile; these keys come from the schema's
        ' field names, while the action select below uses a literal GUID key.
        msSelectTree.HashTable.Add(schMenu.Fn(ProfileMenuAssociation.Fields.SystemID, False), mc_SystemIDCairsDotNet)
        msSelectTree.HashTable.Add(schMenu.Fn(ProfileMenuAssociation.Fields.GUID, False), Me.m_profileGuid)
        ms.ModelList.Add(msSelectTree)

        ' Select action associations
        Dim msSelectActions As New ModelState("Profiles.SELECT.SelectActionAssociation")
        msSelectActions.HashTable.Add("GUID", Me.m_profileGuid)
        ms.ModelList.Add(msSelectActions)

        If Not WinController.TransferControl(ms, Me, True) Then Return False

        ' Children are fetched back by action key, so these strings must match the ones added to
        ' ModelList above.
        Me.m_modelActions = ms.GetInternalModelStateByActionKey("Profiles.SELECT.SelectActionAssociation")
        ' Action groups are rebuilt from the newly loaded associations on the next action load.
        Me.m_dictDataActions = Nothing
        ' Clearing m_dsAllActions makes HasChanges and SaveData_Actions see no action edits until
        ' LoadDataForAction rebuilds it; the cleared dictionary just above is what triggers that
        ' rebuild.
        Me.m_dsAllActions = Nothing
        ' m_modelMenus must be set before LoadDataForMenu, because the tree initialisation clones
        ' and reads its DataSet.
        Me.m_modelMenus = ms.GetInternalModelStateByActionKey("Profiles.SELECT.SelectMenuAssociation")

        Me.LoadDataForMenu()

        Return True
    End Function
#Region "LoadData for tree"
    ' Load data for menu tree
    Private m_treeMenu As UniqueGridTreeController      ' object to hold grid tree info
    ''' <summary>
    ''' Shortcut to grdMenu's inner grid; as a WithEvents field its activation, cell and column
    ''' events drive action loading, value propagation and column-width syncing.
    ''' </summary>
    Private WithEvents m_ugrdMenu As UltraGrid    ' grid object

    ''' <summary>
    ''' Menu-association model state from LoadData; its DataSet is the schema that every tree level
    ''' clones and the row source for m_dictDataMenu.
    ''' </summary>
    Private m_modelMenus As ModelState      ' model state to hold menu associations
    ''' <summary>
    ''' Filled from the server rows, then extended with each row BuildMenuData creates for a menu
    ''' with no stored association, so a menu key maps to one row even when several requests ask for
    ''' it.
    ''' </summary>
    Private m_dictDataMenu As Dictionary(Of String, DataRow)    ' dictionary of menus from server, keyed by menu key
    ''' <summary>
    ''' Filled only while Initialize walks the whole menu, at every depth and without the favorites
    ''' menu; the per-menu tree load, the per-menu action view and the related-menu table all look
    ''' menus up here and throw on an unknown key.
    ''' </summary>
    Private m_dictObjMenu As Dictionary(Of String, MenuItem)    ' dictionary of menu objects, keyed by menu key (Key, not FullPath)
    ''' <summary>
    ''' Holds one ValueKEY/DataVALUE pair per menu key and menu name; a separate copy is added to
    ''' each level's DataSet after the walk.
    ''' </summary>
    Private m_dtMenuDropdown As DataTable    ' small table with valuelist for menu dropdown populated from server

    ' Menu tree-type datatable code entry point
    Private Sub LoadDataForMenu()
        ' The controller is given the menu-association select and update action keys.
        Dim ua As ControlUtilities.Generic.UniqueActionSet = New ControlUtilities.Generic.UniqueActionSet("Profiles.SELECT.SelectMenuAssociation", Nothing, Nothing, _
                                                                                    "Profiles.UPDATE.UpdateMenuAssociation", Nothing, Nothing)

        ' A reload for another profile replaces the controller, so the old one is disposed first.
        If Not Me.m_treeMenu Is Nothing Then Me.m_treeMenu.Dispose()
        ' LoadDataForMenuTree is the callback through which the controller asks for tree data; it
        ' tells the batched initial request from a single-menu request by ActionKey.
        Me.m_treeMenu = New UniqueGridTreeController(Me.grdMenu.UltraGrid, ua, _
                        AddressOf Me.LoadDataForMenuTree)
        Me.m_treeMenu.AllowSort = False

        ' First, load the menu tree datatable from the cairs.net menus
        If Me.m_treeMenu.LoadData Then
            ' GetAllChildBands includes the primary band itself, which is why it is singled out:
            ' only the top level keeps headers, pinned on top, and each nested level hides its
            ' own.
            Dim lstChildBand As List(Of ZenleMexBand) = Me.m_treeMenu.PrimaryBand.GetAllChildBands

            For Each ub As ControlUtilities.GridTreeController.ZenleMexBand In lstChildBand
                If ub Is Me.m_treeMenu.PrimaryBand Then
                    ub.GridBand.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.FixedOnTop
                Else
                    ub.GridBand.ColHeadersVisible = False
                End If

            Next

            ' update the grid display with menu values
            Me.m_treeMenu.FetchAllDataFromServer(Nothing, True)

            ' The grid wrapper is bound to the controller only after the bands and data exist.
            Me.grdMenu.InitControl(Me.m_treeMenu)
        Else
            ' On a failed load the controller is dropped, so TreeMenuHasChanges reports False and
            ' SaveData_MenuTree sends nothing.
            Me.m_treeMenu.Dispose()
            Me.m_treeMenu = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Dispatches controller requests by ActionKey. The batched key rebuilds every level from the
    ''' full menu walk; the menu-association select key fills one model state with the direct
    ''' children of the menu named by its MenuKEY entry, using an empty clone of the server DataSet
    ''' and calling BuildMenuData without recursion, so each child row is imported from, or added
    ''' to, m_dictDataMenu. Any other key throws.
    ''' </summary>
    Private Sub LoadDataForMenuTree(ByVal p_modelState As ModelState)
        If p_modelState.ActionKey = "Maintenance.PerformMultipleActions" Then
            ' call the code that initializes datasets for the menu loading tree
            Me.LoadDataForMenuTree_Initialize(p_modelState)
        ElseIf p_modelState.ActionKey = "Profiles.SELECT.SelectMenuAssociation" Then
            ' Then merge current model's rows with the rows generated for the parent model
            ' - This method is called recursively
            Dim schMenu As New ProfileMenuAssociation
            ' MenuKEY is the search column DoLoad adds to each nested band; the key must already
            ' be in m_dictObjMenu from the initial walk, or the lookup throws.
            Dim strMenuPrimaryKey As String = p_modelState.HashTable(schMenu.Fn(ProfileMenuAssociation.Fields.MenuKEY, False)).ToString
            Dim menuObject As Menu.MenuItem = Me.m_dictObjMenu(strMenuPrimaryKey)
            Dim ds As DataSet = CType(Me.m_modelMenus.HashTable("DataSet"), DataSet)
            ' Clone copies only the structure, so the model state ends up holding nothing but the
            ' child rows added below.
            Dim dsNew As DataSet = ds.Clone
            Dim dt As DataTable = dsNew.Tables(0) ' get datatable from first table
            p_modelState.HashTable("DataSet") = dsNew ' Replace dataset in model state with new areas model dataset

            Me.LoadDataForMenuTree_DoLoad_BuildMenuData(p_modelState, schMenu, menuObject, 0, dt, False)
        Else
            Throw New ApplicationException("Unrecognized action key for managing profile menu association: " & p_modelState.ActionKey)
        End If
    End Sub
    ' Initializes datasets with menu values for tree structure
    Private Sub LoadDataForMenuTree_Initialize(ByVal p_modelState As ModelState)
        ' Important: Must be MergeGrid style to be compatible with splitting tree grid
        Me.grdMenu.UltraGrid.DisplayLayout.ViewStyle = ViewStyle.MultiBand

        ' clear out existing model states and datatables
        p_modelState.ModelList.Clear()

        ' Get menu object
        Dim cairsMenu As New CAIRSMenu
        ' The menu is taken fresh from CAIRSMenu on each initialisation, starting at its root
        ' item, whose children become level 0.
        Dim menuObject As MenuItem = cairsMenu.Menu.RootMenu

        Dim schMenu As New ProfileMenuAssociation
        ' Both tables must exist before the walk, since BuildMenuData reads and extends the row
        ' dictionary and appends to the dropdown table.
        Me.LoadDataForMenuTree_Initialize_CreateMenuRowDictionary(schMenu)
        Me.LoadDataForMenuTree_Initialize_CreateMenuKeyDropdownTable(schMenu)
        ' Recreated on each initialisation so a repeated load does not trip its duplicate-key
        ' check.
        Me.m_dictObjMenu = New Dictionary(Of String, MenuItem)

        ' Beginning of recursive method that loads the whole tree.
        Me.LoadDataForMenuTree_DoLoad(p_modelState, menuObject, 0)

        ' When all datatables are initialized, copy the dropdown items list to all the datasets in the model list.
        Me.m_dtMenuDropdown.AcceptChanges()
        ' AcceptChanges just above marks the dropdown rows unchanged before they are copied, so
        ' they do not count as changes; each level gets its own Copy because a DataTable can
        ' belong to only one DataSet.
        For Each m As ModelState In p_modelState.ModelList()
            Dim ds As DataSet = CType(m.HashTable("DataSet"), DataSet)
            ds.Tables.Add(Me.m_dtMenuDropdown.Copy)
        Next
    End Sub

    ''' <summary>
    ''' Names the table with Properties.DropDownTableName applied to the MenuKEY column name;
    ''' ValueKEY carries the menu key and DataVALUE the menu name.
    ''' </summary>
    Private Sub LoadDataForMenuTree_Initialize_CreateMenuKeyDropdownTable(ByVal schMenu As ProfileMenuAssociation)
        ' Initialize menu dropdown memory table
        Me.m_dtMenuDropdown = New DataTable(Unique.CAIRS.Common.Display.Properties.DropDownTableName(schMenu.Fn(ProfileMenuAssociation.Fields.MenuKEY, False)))
        Me.m_dtMenuDropdown.Columns.Add("ValueKEY", GetType(String))
        Me.m_dtMenuDropdown.Columns.Add("DataVALUE", GetType(String))
    End Sub
    ''' <summary>
    ''' Indexes the server's menu-association rows by MenuKEY. Dictionary.Add throws on a repeated
    ''' key, so the server data must hold at most one row per menu key.
    ''' </summary>
    Private Sub LoadDataForMenuTree_Initialize_CreateMenuRowDictionary(ByVal schMenu As ProfileMenuAssociation)

        ' Init menu relationships datatable
        Dim dsMenu As DataSet = CType(Me.m_modelMenus.HashTable("DataSet"), DataSet)
        Dim dtMenu As DataTable = dsMenu.Tables(0)
        ' The column ordinal is resolved once and reused for every row.
        Dim intMenuKeyIndex As Integer = dtMenu.Columns(schMenu.Fn(ProfileMenuAssociation.Fields.MenuKEY, False)).Ordinal

        ' Create dictionary that converts menu keys to rows
        Me.m_dictDataMenu = New Dictionary(Of String, DataRow)
        For Each drMenu As DataRow In dtMenu.Rows
            Me.m_dictDataMenu.Add(drMenu(intMenuKeyIndex).ToString, drMenu)
        Next
    End Sub

    ''' <summary>
    ''' Registers rootMenu's children for depth levelIndex and recurses into each child at
    ''' levelIndex + 1. ModelList holds one model state per depth; a depth is reached only from the
    ''' depth above it, so a new level always has index ModelList.Count and the &gt;= test adds
    ''' exactly one. Example: root, File, File&gt;Open gives level 0 (File) and level 1 (Open); only
    ''' level 0 receives rows in this walk, and deeper tables start empty until filled per menu.
    ''' </summary>
    Private Sub LoadDataForMenuTree_DoLoad(ByVal p_modelState As ModelState, ByVal rootMenu As MenuItem, ByVal levelIndex As Integer)
        ' Add sub menu underneath current datatable.  Pseudo code for recursive method:
        ' - set iterative model state = p_modelState
        ' - For each item (menu) in the treeNode:
        '     - set iterative model state = clone of first parent model state
        '     - Then merge current model's rows with the rows generated for the parent model
        '     - call recursively until finished

        ' before doing anything, make sure menu has sub-menus:
        If rootMenu.SubMenu.Count = 0 Then Exit Sub   ' nothing more to do.

        Dim schMenu As New ProfileMenuAssociation
        ' Holds the MenuKEY column name, used below as the nested band's parent search column.
        Dim strParentMenuTreekey As String = schMenu.Fn(ProfileMenuAssociation.Fields.MenuKEY, False)

        ' Since dataset in model state might get recloned without being refilled, always refetch the tree datatable:
        Dim dsMenu As DataSet = CType(Me.m_modelMenus.HashTable("DataSet"), DataSet)
        Dim dsSub As DataSet
        Dim dt As DataTable

        If levelIndex >= p_modelState.ModelList.Count Then
            ' Generate a new sub-menus table
            Dim msNewSub As New ModelState("Profiles.SELECT.SelectMenuAssociation")
            ' An empty clone of the server DataSet gives every level the same schema, which
            ' SaveData_MenuTree relies on when merging their changes.
            dsSub = dsMenu.Clone
            msNewSub.HashTable("DataSet") = dsSub
            p_modelState.ModelList.Add(msNewSub)

            ' Level 0 uses the primary band; each deeper level adds one band under the current
            ' bottom band, so bands form a single chain, one per depth, sharing the primary band's
            ' action set.
            If levelIndex > 0 Then ' unless already at the top level of the model
                Dim ubParent As ControlUtilities.GridTreeController.ZenleMexBand = Me.m_treeMenu.PrimaryBand

                ' Get the bottom level data band, in which to add the menus grid
                Do While ubParent.HasChildBand
                    ubParent = ubParent.ChildBandList(0)
                Loop

                Dim ubMenus As ControlUtilities.GridTreeController.ZenleMexBand = ubParent.AddChildBand(Me.m_treeMenu.PrimaryBand.Actions, False)

                ' Add search column to sub-band
                ubMenus.ParentRowSearchColumns.Add(New UniqueModelStateItem(strParentMenuTreekey))
            End If
        Else
            ' On a later visit to a depth the existing level's DataSet is reused, so all menus at
            ' the same depth share one table.
            Dim msSub As ModelState = CType(p_modelState.ModelList.Item(levelIndex), ModelState)
            dsSub = CType(msSub.HashTable("DataSet"), DataSet)
        End If
        dt = dsSub.Tables(0)    ' get datatable from maintenance tree

        Me.LoadDataForMenuTree_DoLoad_BuildMenuData(p_modelState, schMenu, rootMenu, levelIndex, dt, True)
    End Sub
    ''' <summary>
    ''' Handles each child of rootMenu except the main menu's favorites item. With recurseSubMenus
    ''' True (the initial walk), it registers the child in m_dictObjMenu and the dropdown table and
    ''' recurses after handling it; rows are written only at level 0 or in a non-recursive per-menu
    ''' call. A menu key with no server row gets a new row, stored in m_dictDataMenu so a later
    ''' request for the same key imports that row instead of creating another with a different GUID.
    ''' </summary>
    Private Sub LoadDataForMenuTree_DoLoad_BuildMenuData(ByVal p_modelState As ModelState, ByVal schMenu As ProfileMenuAssociation, ByVal rootMenu As MenuItem, ByVal levelIndex As Integer, _
                                                         ByVal dtThisMenu As DataTable, ByVal recurseSubMenus As Boolean)
        For Each key As String In rootMenu.SubMenu.Keys
            Dim menuThis As MenuItem = rootMenu.SubMenu(key)

            ' Compared by reference, so only that exact item is skipped, together with its whole
            ' subtree, since no recursion happens for it.
            If menuThis Is rootMenu.MainMenu.FavoritesMenu Then
                ' Don't allow favorites to show up
            Else
                ' Add to dictionary (only at the top level)
                If recurseSubMenus Then
                    ' Dictionary.Add throws on a key seen earlier anywhere in the walk, and the
                    ' catch turns any failure in this block into an ApplicationException naming
                    ' the key.
                    Try
                        Me.m_dictObjMenu.Add(key, menuThis)

                        ' and update the dropdown list datatable here - recursive method may be called multiple times for a given menu key.
                        Me.m_dtMenuDropdown.Rows.Add(New Object() {key, menuThis.Name})
                    Catch ex As Exception
                        Throw New ApplicationException("There is a duplicate menu key in the system that must be changed:  " & key & ".  Internal error.")
                    End Try
                End If

                ' Copy rows back into child datatable that refer to this menu item
                If levelIndex = 0 OrElse Not recurseSubMenus Then
                    ' Handle the last call to the recursive method - must check if it is listed in the datatable without
                    ' this recursive call creating duplicates.
                    Dim drThis As DataRow
                    ' Example: the profile has a stored row for File but none for Help. File's row
                    ' is imported as a copy; Help gets a new row, enabled by default and flagged
                    ' as pending, and later calls for Help import that same row.
                    If Not Me.m_dictDataMenu.ContainsKey(key) Then
                        ' add a new row
                        drThis = dtThisMenu.NewRow()

                        drThis(schMenu.Fn(ProfileMenuAssociation.Fields.MenuKEY, False)) = key
                        drThis(schMenu.Fn(ProfileMenuAssociation.Fields.Enabled, False)) = True
                        drThis(schMenu.Fn(ProfileMenuAssociation.Fields.ProfileGUID, False)) = Me.m_profileGuid
                        drThis(schMenu.Fn(ProfileMenuAssociation.Fields.SystemID, False)) = 0
                        ' The new row is left in Added state, so GetChanges on its table includes
                        ' it and SaveData_MenuTree sends it.
                        drThis(schMenu.Fn(ProfileMenuAssociation.Fields.IsDataUpdatePending, False)) = True

                        ' And assign new pk 
                        drThis(schMenu.Fn(ProfileMenuAssociation.Fields.GUID, False)) = Guid.NewGuid

                        dtThisMenu.Rows.Add(drThis)

                        ' Recording the new row here is what keeps its GUID stable across later
                        ' imports.
                        Me.m_dictDataMenu.Add(key, drThis)
                    Else
                        Dim drExisting As DataRow = Me.m_dictDataMenu(key)

                        ' ImportRow copies values and row state into this level's table; the
                        ' original stays in the dictionary as the source for further imports.
                        dtThisMenu.ImportRow(drExisting)
                    End If
                End If

                ' Depth-first: a child's whole subtree is registered before its next sibling.
                If recurseSubMenus Then Me.LoadDataForMenuTree_DoLoad(p_modelState, menuThis, levelIndex + 1)
            End If
        Next

    End Sub

#End Region

#Region "LoadData for actions"
    ' Load data from the server for action.
    Private Sub LoadDataForAction(ByVal activeMenuRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' A missing row yields an empty key.
        Dim strMenuKey As String = Me.LoadDataForAction_GetMenuKey(activeMenuRow)

        Me.LoadDataForAction(strMenuKey)
    End Sub
    ''' <summary>
    ''' Builds the action grid for menuKey in the chosen view. Group rows are built lazily after
    ''' LoadData or a save has cleared m_dictDataActions. The grid always gets a dataset of its own,
    ''' so edits reach the shared group rows only through m_ugrdActions_AfterCellUpdate.
    ''' </summary>
    Private Sub LoadDataForAction(ByVal menuKey As String)

        ' Init actions datatable if needed
        If Me.m_dictDataActions Is Nothing Then Me.BuildDataActionGroupObjects()

        Dim dsLoad As DataSet

        If Me.SelectedActionViewOption = ActionViewType.Actions_For_Selected_Menu Then
            dsLoad = Me.LoadDataForAction_ReturnDataForMenu(menuKey)
        Else
            dsLoad = Me.m_dsAllActions.Copy    ' do not use same dataset or it will disappear from VB form memory
        End If

        ' initialize grid to contain all actions for selected menu
        Me.grdActions.InitControl(dsLoad, True, 0, True)
        Me.grdActions.UltraGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        ' Extended selection on both read-only and editable rows is what lets several rows feed
        ' the related-menu grid at once.
        Me.grdActions.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.grdActions.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        ' Stored only after the grid is built, so a load that throws leaves the previous key in
        ' place.
        Me.m_lastActiveMenuKey = menuKey

    End Sub

    ''' <summary>
    ''' Collects the actions of the menu and all its descendants into an empty clone of the
    ''' all-actions table. lstAlreadyAdded maps each source group row to its row in the new table,
    ''' so a group referenced by several menus in the subtree appears once, with its flags merged.
    ''' </summary>
    Private Function LoadDataForAction_ReturnDataForMenu(ByVal menuKey As String) As DataSet
        Dim schActionSecurity As New ActionSecurity
        Dim dsLoad As DataSet = Me.m_dsAllActions.Clone
        Dim dtThisMenuActions As DataTable = dsLoad.Tables(0)
        Dim menuObj As Unique.Utilities.Menu.MenuItem = Me.m_dictObjMenu(menuKey)
        Dim lstAlreadyAdded As New Dictionary(Of DataRow, DataRow) ' dictionary used to avoid duplicate adds for child menus with same parent equating to same row at different levels
        Me.LoadDataForAction_ReturnDataForMenu_LoadActions(schActionSecurity, lstAlreadyAdded, dtThisMenuActions, menuObj)
        Return dsLoad
    End Function

    ''' <summary>
    ''' Pre-order walk over rootMenu and all its descendants: a menu's own actions first, then each
    ''' child's subtree.
    ''' </summary>
    Private Sub LoadDataForAction_ReturnDataForMenu_LoadActions(ByVal schSecurity As ActionSecurity, ByVal lstAlreadyAdded As Dictionary(Of DataRow, DataRow), ByVal dtThisMenuActions As DataTable, ByVal rootMenu As Unique.Utilities.Menu.MenuItem)

        Me.LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu(schSecurity, lstAlreadyAdded, dtThisMenuActions, rootMenu)

        For Each key As String In rootMenu.SubMenu.Keys
            Dim menu As Unique.Utilities.Menu.MenuItem = rootMenu.SubMenu(key)
            Me.LoadDataForAction_ReturnDataForMenu_LoadActions(schSecurity, lstAlreadyAdded, dtThisMenuActions, menu)
        Next
    End Sub

    Private Sub LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu(ByVal schSecurity As ActionSecurity, ByVal lstAlreadyAdded As Dictionary(Of DataRow, DataRow), ByVal dtThisMenuActions As DataTable, ByVal menuObject As Unique.Utilities.Menu.MenuItem)
        If menuObject.RelatedActions Is Nothing Then Exit Sub   ' no actions for this menu item.

        ' RelatedActions is a delegate; invoking it yields the group whose primary class and
        ' categorised additional classes are added in turn.
        Dim iasg As IActionSecurityGroup = menuObject.RelatedActions.Invoke()
        Dim actionGroup As ActionSecurityGroup = ActionParser.GetActionSecurityGroup(iasg)

        ' Add primary action
        Dim primaryIac As Unique.CoreBase.ActionBase.IActionClass = actionGroup.PrimaryActionClass
        Dim primaryItem As New ActionSecurityGroup.SecurityActionItem(primaryIac)
        Me.LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu_ActionClass(primaryItem, schSecurity, lstAlreadyAdded, dtThisMenuActions, menuObject)

        ' Add additional action groups
        If actionGroup.HasAdditionalActionClasses Then
            For Each category As String In actionGroup.CategoryList
                Dim lstItems As SortedList(Of String, ActionSecurityGroup.SecurityActionItem) = actionGroup.CategoryActionList(category)
                For Each securityItem As ActionSecurityGroup.SecurityActionItem In lstItems.Values
                    Me.LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu_ActionClass(securityItem, schSecurity, lstAlreadyAdded, dtThisMenuActions, menuObject)
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Finds the group records by the short type name, the same key CreateGroupRecords used. A
    ''' single-key item adds only the group row of its interface type, and the indexer throws if the
    ''' class has no such group; any other item adds every group row of the class.
    ''' </summary>
    Private Sub LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu_ActionClass(ByVal securityItem As ActionSecurityGroup.SecurityActionItem, ByVal schSecurity As ActionSecurity, ByVal lstAlreadyAdded As Dictionary(Of DataRow, DataRow), ByVal dtThisMenuActions As DataTable, ByVal menuObject As Unique.Utilities.Menu.MenuItem)


        Dim strActionClassKey As String = TypeName(securityItem.ActionClass)
        Dim groups As GroupActionRecords = Me.m_dictGroupActionData(strActionClassKey)
        If securityItem.IsLimitedToSingleKey Then
            Dim objectType As Unique.DTO.Table.ActionSecurity.SecurityObjectType = securityItem.SingleKeyTypeInterfaceObjectType
            Dim drFromTable As DataRow
            drFromTable = groups(objectType)
            Me.LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu_ActionClass_DoAdd(securityItem, drFromTable, lstAlreadyAdded, dtThisMenuActions)
        Else
            ' Add one row per each key associated with the group
            For Each kvpItem As KeyValuePair(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow) In groups.Groups
                Me.LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu_ActionClass_DoAdd(securityItem, kvpItem.Value, lstAlreadyAdded, dtThisMenuActions)
            Next
        End If
    End Sub

    ' Handles copying the row into the new dataset.
    Private Sub LoadDataForAction_ReturnDataForMenu_LoadActions_AddMenu_ActionClass_DoAdd(ByVal securityItem As ActionSecurityGroup.SecurityActionItem, ByVal drItem As DataRow, ByVal lstAlreadyAdded As Dictionary(Of DataRow, DataRow), ByVal dtThisMenuActions As DataTable)
        ' Copies one group row into the menu's table, or merges it into the copy already there.
        ' strKeepColumn names the one operation column a single-key item may contribute; for other
        ' items it is empty and every Boolean column may contribute.
        Dim drThis As DataRow
        Dim strKeepColumn As String

        If securityItem.IsLimitedToSingleKey Then
            strKeepColumn = securityItem.SingleKeyTypeField.ToString ' If there is a key, then don't erase the multiple values here.
        Else
            strKeepColumn = String.Empty
        End If

        ' Example: menu A uses the Site group limited to Allow_Select and menu B the same group
        ' limited to Allow_Update. A's visit adds a row with only Allow_Select filled; B's visit
        ' fills Allow_Update, because it is null, matches the keep column and has a source value,
        ' and leaves Allow_Select as A set it.
        If lstAlreadyAdded.ContainsKey(drItem) Then
            ' A row by this name already exists in the new dataset.
            drThis = lstAlreadyAdded(drItem)

            ' And import all the settings which differ from the original values... 
            For Each dc As DataColumn In dtThisMenuActions.Columns
                If dc.DataType Is GetType(Boolean) Then
                    If Not drThis.IsNull(dc) Then
                        Continue For ' leave this column setting for another row's value...
                    End If
                    If drItem.IsNull(dc.Ordinal) Then
                        Continue For ' no need to copy as it's null from the 'new column' logic...
                    End If

                    If strKeepColumn <> String.Empty AndAlso dc.ColumnName <> strKeepColumn Then
                        Continue For ' Keep false if it's not the only current column with a value
                    End If

                    ' Update action setting value for new row
                    drThis(dc) = drItem(dc.Ordinal)
                End If
            Next
        Else
            ' First call to build a row of settings from a highest-level menu:  Add a new row...
            drThis = dtThisMenuActions.Rows.Add(drItem.ItemArray)

            ' If the setting has appeared in the tree before, and this action has a single key...
            If securityItem.IsLimitedToSingleKey Then
                ' Set enabled/visible values to false if they haven't been explicitly set here already
                For Each dc As DataColumn In dtThisMenuActions.Columns
                    ' Only Boolean columns are cleared; the class and group type columns stay, so
                    ' the displayed row can still be traced back to its group row when edited.
                    If dc.DataType Is GetType(Boolean) Then
                        ' and don't clear out current single-key value
                        If dc.ColumnName <> strKeepColumn Then
                            ' A null flag cannot be activated or edited in the action grid, and it
                            ' is filled only if another menu in the subtree supplies that
                            ' operation.
                            drThis(dc) = DBNull.Value
                        End If
                    End If
                Next
            End If

            ' and accept changes in dataset so subsequent changes within parents will show up as changes on this row.
            drThis.AcceptChanges()

            ' add to dictionary of rows to settings
            lstAlreadyAdded.Add(drItem, drThis)
        End If
    End Sub

    ''' <summary>
    ''' Reads the MenuKEY cell by the enum member name; a Nothing row gives String.Empty.
    ''' </summary>
    Private Function LoadDataForAction_GetMenuKey(ByVal activeMenuRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As String
        If activeMenuRow Is Nothing Then Return String.Empty

        Return activeMenuRow.Cells(ProfileMenuAssociation.Fields.MenuKEY.ToString).Value.ToString
    End Function
#End Region

#Region "LoadData for actions - Action/group data"
    Private m_dsActionsForMenu As DataSet
    ''' <summary>
    ''' Holds the single table of group rows; its rows are the same DataRow objects held in
    ''' m_dictGroupActionData, so edits written through that dictionary show up in HasChanges and
    ''' SaveData_Actions.
    ''' </summary>
    Private m_dsAllActions As DataSet
    ''' <summary>
    ''' Maps each stored action key of the profile to its row in m_modelActions' table; Nothing
    ''' means the group data must be rebuilt before the action grid loads.
    ''' </summary>
    Private m_dictDataActions As Dictionary(Of String, DataRow)
    ''' <summary>
    ''' Keyed by the action class's short type name and sorted, so group rows are added to the table
    ''' in class-name order.
    ''' </summary>
    Private m_dictGroupActionData As SortedDictionary(Of String, GroupActionRecords)
    ' Builds a list of all actions available in the system, in preparation for loading all menu data.
    Private Sub BuildDataActionGroupObjects()
        ' The order of the steps below matters: group rows and key maps are created first, then
        ' added to the table, then overwritten with the profile's stored flags, then linked to
        ' menus; AcceptChanges at the end makes those merged flags the baseline, so only later
        ' grid edits count as changes.
        Dim schGroups As New ActionSecurity
        Dim dtGroupActions As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(schGroups, False, False)

        ' Don't allow multi-edit for non-boolean columns
        For Each dc As DataColumn In dtGroupActions.Columns
            ' Multi-edit is allowed only on the Boolean operation columns.
            Properties.ColumnMultiEditAllowed(dc) = (dc.DataType Is GetType(Boolean))
        Next

        Me.m_dictGroupActionData = New SortedDictionary(Of String, GroupActionRecords)
        Me.BuildDataActionGroupObjects_CreateGroupRecords(dtGroupActions, schGroups)
        Me.BuildDataActionGroupObjects_AddGroupRecordsToTable(dtGroupActions)
        Me.BuildDataActionGroupObjects_MergeActionRecordsIntoGroup()
        Me.BuildDataActionGroupObjects_RelateMenusToActions()
        Me.BuildDataActionGroupObjects_UpdateDisplayProperties(dtGroupActions, schGroups)

        Me.m_dsAllActions = New DataSet
        dtGroupActions.AcceptChanges()

        Me.m_dsAllActions.Tables.Add(dtGroupActions) ' add datatable to dataset.
    End Sub
    Private Sub BuildDataActionGroupObjects_CreateGroupRecords(ByVal dtGroupActions As DataTable, ByVal schActionSecurity As ActionSecurity)
        ' Every class found by ActionReflector is keyed by TypeName, which drops the namespace; a
        ' second class with the same short name is skipped.
        Dim lstActionClasses As List(Of Unique.CoreBase.ActionBase.IActionClass) = ActionReflector.GetAllActionClasses

        For Each iac As Unique.CoreBase.ActionBase.IActionClass In lstActionClasses
            Dim strActionClassKey As String = TypeName(iac)

            If Not Me.m_dictGroupActionData.ContainsKey(strActionClassKey) Then
                ' First time this action class is used, so build all groups for it.
                Me.BuildDataActionGroupObjects_AddAllActionClassTypes(iac, dtGroupActions, strActionClassKey, schActionSecurity)
            End If
        Next

    End Sub
    ' Builds a SortedDictionary of DataRows and adds them to a datatable for a given action for each key.
    Private Sub BuildDataActionGroupObjects_AddGroupRecordsToTable(ByVal dtGroupActions As DataTable)
        ' Rows built with NewRow are attached to the table only here, after every class has its
        ' records.
        For Each kvpGroups As KeyValuePair(Of String, GroupActionRecords) In Me.m_dictGroupActionData
            For Each kvpGroup As KeyValuePair(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow) In kvpGroups.Value.Groups
                dtGroupActions.Rows.Add(kvpGroup.Value)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Makes the class name and group name columns visible in the action grids.
    ''' </summary>
    Private Sub BuildDataActionGroupObjects_UpdateDisplayProperties(ByVal dtGroupActions As DataTable, ByVal schActionSecurity As ActionSecurity)
        ' The action primary key is a useful column to pass along
        Dim dcAction As DataColumn = dtGroupActions.Columns(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.RootAction))
        Properties.ColumnVisible(dcAction) = True

        ' The action group name is a useful column to pass along
        Dim dcGroupName As DataColumn = dtGroupActions.Columns(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Action_Group_Name))
        Properties.ColumnVisible(dcGroupName) = True

    End Sub
    ''' <summary>
    ''' Applies the profile's stored action rows to the group rows. Each stored key is reduced by
    ''' ActionParser.GetRootAction, and its group is found only when that string equals the TypeName
    ''' used as the dictionary key. Dictionary.Add throws if the stored table repeats an action key.
    ''' </summary>
    Private Sub BuildDataActionGroupObjects_MergeActionRecordsIntoGroup()
        Dim dsActions As DataSet = CType(Me.m_modelActions.HashTable("DataSet"), DataSet)
        Dim dtActions As DataTable = dsActions.Tables(0)

        Dim schAssoc As New ProfileActionAssociation()
        Dim strActionNameKey As String = schAssoc.Fn(ProfileActionAssociation.Fields.ActionKey, False)
        Dim intActionItemKeyIdx As Integer = dtActions.Columns(strActionNameKey).Ordinal
        Dim intEnabledIdx As Integer = dtActions.Columns(schAssoc.Fn(ProfileActionAssociation.Fields.Enabled, False)).Ordinal
        Dim intVisibleIdx As Integer = dtActions.Columns(schAssoc.Fn(ProfileActionAssociation.Fields.Visible, False)).Ordinal
        Dim strActionClassName As String

        Me.m_dictDataActions = New Dictionary(Of String, DataRow)
        For Each drAction As DataRow In dtActions.Rows
            Dim strActionKey As String = drAction(intActionItemKeyIdx).ToString
            strActionClassName = ActionParser.GetRootAction(strActionKey)

            ' Add actions as found in database into dictionary:
            Me.m_dictDataActions.Add(strActionKey, drAction)

            ' Update the group record from the database into this type of action.
            If Me.m_dictGroupActionData.ContainsKey(strActionClassName) Then
                Dim groupData As GroupActionRecords = Me.m_dictGroupActionData(strActionClassName)
                ' A stored action counts as allowed only when both flags are true; see
                ' UpdateAction.
                Dim boolEnabled As Boolean = CBool(drAction(intEnabledIdx))
                Dim boolVisible As Boolean = CBool(drAction(intVisibleIdx))

                groupData.UpdateAction(strActionKey, boolEnabled, boolVisible)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Walks the whole menu from a fresh CAIRSMenu root and records, per action class, which menus
    ''' reference it.
    ''' </summary>
    Private Sub BuildDataActionGroupObjects_RelateMenusToActions()
        Dim cairsMenu As New CAIRSMenu
        Dim menuObject As MenuItem = cairsMenu.Menu.RootMenu

        Me.BuildDataActionGroupObjects_RelateMenusToActions_DoLoad(menuObject)
    End Sub
    Private Sub BuildDataActionGroupObjects_RelateMenusToActions_DoLoad(ByVal rootMenu As MenuItem)
        ' The null-conditional operators make a missing item or submenu collection end that
        ' branch.
        Dim iCol As Generic.IEnumerable(Of String) = rootMenu?.SubMenu?.Keys
        If iCol Is Nothing Then Exit Sub

        For Each strKey As String In iCol
            Dim menuObject As MenuItem = rootMenu.SubMenu(strKey)

            Me.BuildDataActionGroupObjects_RelateMenusToActions_DoLoad_MenuItem(menuObject)

            Me.BuildDataActionGroupObjects_RelateMenusToActions_DoLoad(menuObject)
        Next
    End Sub

    ''' <summary>
    ''' Registers the primary class under the category name Primary Action and each additional class
    ''' under its own category; each class must have been found by ActionReflector, or the
    ''' dictionary lookup in the _Add step throws.
    ''' </summary>
    Private Sub BuildDataActionGroupObjects_RelateMenusToActions_DoLoad_MenuItem(ByVal menuObject As MenuItem)
        If menuObject.RelatedActions Is Nothing Then Exit Sub   ' no actions for this menu item.

        Dim iasg As IActionSecurityGroup = menuObject.RelatedActions.Invoke()
        Dim actionGroup As ActionSecurityGroup = ActionParser.GetActionSecurityGroup(iasg)

        ' Add primary action
        Dim primaryIac As Unique.CoreBase.ActionBase.IActionClass = actionGroup.PrimaryActionClass
        Me.BuildDataActionGroupObjects_RelateMenusToActions_DoLoad_MenuItem_Add("Primary Action", menuObject, New ActionSecurityGroup.SecurityActionItem(primaryIac))

        ' Add additional action groups
        If actionGroup.HasAdditionalActionClasses Then
            For Each category As String In actionGroup.CategoryList
                Dim lstItems As SortedList(Of String, ActionSecurityGroup.SecurityActionItem) = actionGroup.CategoryActionList(category)
                For Each securityItem As ActionSecurityGroup.SecurityActionItem In lstItems.Values
                    Me.BuildDataActionGroupObjects_RelateMenusToActions_DoLoad_MenuItem_Add(category, menuObject, securityItem)
                Next
            Next
        End If

    End Sub

    ' Last step for RelateMenusToAction
    Private Sub BuildDataActionGroupObjects_RelateMenusToActions_DoLoad_MenuItem_Add(ByVal categoryName As String, ByVal menuObject As MenuItem, ByVal securityItem As ActionSecurityGroup.SecurityActionItem)
        Dim strActionClassKey As String = TypeName(securityItem.ActionClass)
        Dim groupData As GroupActionRecords = Me.m_dictGroupActionData(strActionClassKey)
        groupData.AddMenu(menuObject, securityItem, categoryName)
    End Sub

    ' For a given action_class, adds all actions with 
    Private Sub BuildDataActionGroupObjects_AddAllActionClassTypes(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity)
        ' One record per class; each interface check below that succeeds adds one group row keyed
        ' by its security type, and the key map is built afterwards because it iterates those
        ' groups.
        Dim records As New GroupActionRecords(actionClass, schActionSecurity)
        Me.m_dictGroupActionData.Add(className, records)

        Me.BuildDataActionGroupObjects_AddBasicActions(actionClass, records, dtGroupActions, className, schActionSecurity)
        Me.BuildDataActionGroupObjects_AddOrganizationActions(actionClass, records, dtGroupActions, className, schActionSecurity)
        Me.BuildDataActionGroupObjects_AddProfileActions(actionClass, records, dtGroupActions, className, schActionSecurity)
        Me.BuildDataActionGroupObjects_AddSiteActions(actionClass, records, dtGroupActions, className, schActionSecurity)
        Me.BuildDataActionGroupObjects_AddSwitchActions(actionClass, records, dtGroupActions, className, schActionSecurity)
        Me.BuildDataActionGroupObjects_AddWorkCenterActions(actionClass, records, dtGroupActions, className, schActionSecurity)

        records.BuildActionItemListIfNeeded()
    End Sub

    Private Sub BuildDataActionGroupObjects_AddBasicActions(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal records As GroupActionRecords, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity)
        ' TypeOf gates each group, so the DirectCasts in the wrapper classes and in
        ' BuildActionItemListIfNeeded_AddKeysInGroup only run on classes that implement the
        ' interface.
        If Not TypeOf (actionClass) Is Unique.CoreBase.ActionBase.IActionBasic Then Exit Sub   ' does not implement interface

        Dim [implements] As New ImplementsIActionBasic(actionClass)
        Me.BuildDataActionGroupObjects__AddActionByType([implements], dtGroupActions, className, schActionSecurity, records)
    End Sub
    Private Sub BuildDataActionGroupObjects_AddOrganizationActions(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal records As GroupActionRecords, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity)
        If Not TypeOf (actionClass) Is Unique.CAIRS.Common.Actions.IActionOrganizationAssociation Then Exit Sub   ' does not implement interface

        Dim [implements] As New ImplementsIActionOrganizationAssociation(actionClass)
        Me.BuildDataActionGroupObjects__AddActionByType([implements], dtGroupActions, className, schActionSecurity, records)
    End Sub
    Private Sub BuildDataActionGroupObjects_AddProfileActions(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal records As GroupActionRecords, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity)
        If Not TypeOf (actionClass) Is Unique.CAIRS.Common.Actions.IActionProfileAssociation Then Exit Sub   ' does not implement interface

        Dim [implements] As New ImplementsIActionProfileAssociation(actionClass)
        Me.BuildDataActionGroupObjects__AddActionByType([implements], dtGroupActions, className, schActionSecurity, records)
    End Sub
    Private Sub BuildDataActionGroupObjects_AddSiteActions(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal records As GroupActionRecords, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity)
        If Not TypeOf (actionClass) Is Unique.CAIRS.Common.Actions.IActionSiteAssociation Then Exit Sub   ' does not implement interface

        Dim [implements] As New ImplementsIActionSiteAssociation(actionClass)
        Me.BuildDataActionGroupObjects__AddActionByType([implements], dtGroupActions, className, schActionSecurity, records)
    End Sub
    Private Sub BuildDataActionGroupObjects_AddSwitchActions(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal records As GroupActionRecords, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity)
        If Not TypeOf (actionClass) Is Unique.CAIRS.Common.Actions.IActionSwitchAssociation Then Exit Sub   ' does not implement interface

        Dim [implements] As New ImplementsIActionSwitchAssociation(actionClass)
        Me.BuildDataActionGroupObjects__AddActionByType([implements], dtGroupActions, className, schActionSecurity, records)
    End Sub
    Private Sub BuildDataActionGroupObjects_AddWorkCenterActions(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal records As GroupActionRecords, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity)
        If Not TypeOf (actionClass) Is Unique.CAIRS.Common.Actions.IActionWorkCenterAssociation Then Exit Sub   ' does not implement interface

        Dim [implements] As New ImplementsIActionWorkCenterAssociation(actionClass)
        Me.BuildDataActionGroupObjects__AddActionByType([implements], dtGroupActions, className, schActionSecurity, records)
    End Sub


    ''' <summary>
    ''' Adds the group row of one interface an action class implements: the class, its group name
    ''' and the interface's security type, with each operation the interface defines not allowed
    ''' until the profile's stored actions are merged in (MergeActionRecordsIntoGroup); the
    ''' operations it does not define stay empty.
    ''' </summary>
    Private Sub BuildDataActionGroupObjects__AddActionByType(ByVal [implements] As IActionImplementationBase, ByVal dtGroupActions As DataTable, ByVal className As String, ByVal schActionSecurity As ActionSecurity, ByVal records As GroupActionRecords)
        Dim drGroup As DataRow = dtGroupActions.NewRow()
        drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.RootAction)) = className
        drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Action_Group_Name)) = [implements].ActionGroupName
        ' Group_Type holds the SecurityObjectType as an integer; the grid events and the save cast
        ' it back to find this row in GroupActionRecords.
        drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Group_Type)) = CInt([implements].SecurityType)
        If [implements].HasList Then drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_List)) = False
        If [implements].HasSelect Then drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)) = False
        If [implements].HasUpdate Then drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)) = False
        If [implements].HasInsert Then drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Add)) = False
        If [implements].HasDelete Then drGroup(schActionSecurity.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Delete)) = False
        ' AddGroup keys by security type, and each of the six wrappers returns a different type,
        ' so a class gets at most one row per interface.
        records.AddGroup([implements].SecurityType, drGroup)
    End Sub

#End Region

#End Region

#Region "LoadData - Related Menus For Action"
    ' Loads related menu information for a given action.
    Private m_dsLastActionMenuAssoc As DataSet
    ''' <summary>
    ''' Rebuilds the related-menu grid for one action row. The previous DataSet is captured before
    ''' AfterLoad replaces the field, and is disposed only after the grid is bound to the new one.
    ''' </summary>
    Private Sub LoadDataForRelatedActionMenus(ByVal activeActionRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim schAssoc As New Unique.CAIRS.Common.Schema.ActionSecurityMenuAssoc
        Dim dtAssoc As DataTable = GroupActionRecords.InitializeRelatedMenuTable(schAssoc)
        Dim dsLast As DataSet = Me.m_dsLastActionMenuAssoc

        Me.LoadDataForRelatedActionMenus_DoLoad(activeActionRow, schAssoc, dtAssoc)

        Me.LoadDataForRelatedActionMenus_DoLoad_AfterLoad(dtAssoc)

        If Not dsLast Is Nothing Then dsLast.Dispose()
    End Sub
    ''' <summary>
    ''' Same as the single-row overload, but appends the rows of every selected action into one
    ''' table.
    ''' </summary>
    Private Sub LoadDataForRelatedActionMenus(ByVal activeActionRows As Infragistics.Win.UltraWinGrid.RowEnumerator)
        Dim schAssoc As New Unique.CAIRS.Common.Schema.ActionSecurityMenuAssoc()
        Dim dtAssoc As DataTable = GroupActionRecords.InitializeRelatedMenuTable(schAssoc)
        Dim dsLast As DataSet = Me.m_dsLastActionMenuAssoc

        Do While activeActionRows.MoveNext
            Me.LoadDataForRelatedActionMenus_DoLoad(activeActionRows.Current, schAssoc, dtAssoc)
        Loop
        Me.LoadDataForRelatedActionMenus_DoLoad_AfterLoad(dtAssoc)
        If Not dsLast Is Nothing Then dsLast.Dispose()
    End Sub
    ''' <summary>
    ''' Reads the class name and security type from the row's RootAction and Group_Type cells, which
    ''' the action grid rows keep even when their flags are cleared.
    ''' </summary>
    Private Sub LoadDataForRelatedActionMenus_DoLoad(ByVal activeActionRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal schAssoc As Schema.ActionSecurityMenuAssoc, ByVal dtAssoc As DataTable)
        ' Use recursion to add rows
        Dim schAction As New ActionSecurity
        Dim strActionClass As String
        Dim typeObject As Unique.DTO.Table.ActionSecurity.SecurityObjectType
        strActionClass = activeActionRow.Cells(schAction.Fn(Unique.DTO.Table.ActionSecurity.Fields.RootAction)).Value.ToString
        typeObject = CType(activeActionRow.Cells(schAction.Fn(Unique.DTO.Table.ActionSecurity.Fields.Group_Type)).Value, Unique.DTO.Table.ActionSecurity.SecurityObjectType)

        Me.LoadDataForRelatedActionMenus_DoLoad_AddRows(strActionClass, typeObject, schAssoc, dtAssoc)
    End Sub

    Private Sub LoadDataForRelatedActionMenus_DoLoad_AddRows(ByVal className As String, ByVal securityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType, ByVal schAssoc As Schema.ActionSecurityMenuAssoc, ByVal dtAssoc As DataTable)
        Dim groups As GroupActionRecords = Me.m_dictGroupActionData(className)
        ' Lists every menu that references the class, with single-key items filtered by
        ' securityType.
        groups.BuildRelatedMenuTable(dtAssoc, schAssoc, Me.m_dictObjMenu, securityType)
    End Sub

    ''' <summary>
    ''' The table becomes the only table of a new DataSet, which the field keeps so the next load
    ''' can dispose it.
    ''' </summary>
    Private Sub LoadDataForRelatedActionMenus_DoLoad_AfterLoad(ByVal dtAssoc As DataTable)
        ' dtAssoc is completed with last action selected.  Load into the grid.
        Me.m_dsLastActionMenuAssoc = New DataSet
        Me.m_dsLastActionMenuAssoc.Tables.Add(dtAssoc)

        ' initialize grid to already-selected actions, if any
        Me.grdRelatedMenuItems.InitControl(Me.m_dsLastActionMenuAssoc, False, 0, True)
        Me.grdRelatedMenuItems.uGrid.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
    End Sub
#End Region

#Region "Properties for datatypes that are being managed"
    ''' <summary>
    ''' Menu-tree changes are checked first. UpdateData commits pending action-grid edits before
    ''' m_dsAllActions is checked; values reach that dataset through m_ugrdActions_AfterCellUpdate.
    ''' </summary>
    Public ReadOnly Property HasChanges() As Boolean Implements IStandardDataForm.HasChanges
        Get
            If Me.TreeMenuHasChanges Then Return True

            Me.grdActions.UltraGrid.UpdateData()

            If Me.m_dsAllActions IsNot Nothing AndAlso Me.m_dsAllActions.HasChanges Then Return True

            Return False
        End Get
    End Property

    ''' <summary>
    ''' Reports changes in any band's DataSet, the primary band included; False when the tree failed
    ''' to load.
    ''' </summary>
    Private ReadOnly Property TreeMenuHasChanges() As Boolean
        Get
            If Me.m_treeMenu Is Nothing Then Return False

            Dim lstChildBand As List(Of ZenleMexBand) = Me.m_treeMenu.PrimaryBand.GetAllChildBands
            For Each ub As ZenleMexBand In lstChildBand
                If ub.BandDataSet.HasChanges Then Return True
            Next

            Return False
        End Get
    End Property
#End Region

#Region "Save Data"
    ''' <summary>
    ''' Profile whose associations are loaded; written into new menu rows and new action rows.
    ''' </summary>
    Private m_profileGuid As Guid
    ' Save data driver
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        ' Menus are saved first; a failed menu save returns False before any action changes are
        ' sent.
        If Not Me.SaveData_MenuTree Then Return False
        If Not Me.SaveData_Actions Then Return False
        Return True
    End Function

    ' Saves the one-to-many updates for the menus
    Private Function SaveData_MenuTree() As Boolean
        If Not Me.TreeMenuHasChanges Then Return True

        ' Get all child bands in a parent child relationship (including additional parent-child chains)
        Dim lstChildBand As List(Of ZenleMexBand) = Me.m_treeMenu.PrimaryBand.GetAllChildBands

        ' Merge all datatables together into one.
        Dim dsUpdate As DataSet = Nothing
        Dim dtUpdate As DataTable = Nothing
        ' Each band's changed rows are merged into one table cloned from the first band that has
        ' changes, which works because every level was cloned from the same server DataSet.
        ' GetChanges returns Nothing for an unchanged table, which is skipped.
        For Each ub As ZenleMexBand In lstChildBand
            Dim dtThis As DataTable = ub.PrimaryDataTable.GetChanges
            If dtThis Is Nothing Then Continue For

            If dtUpdate Is Nothing Then
                dsUpdate = ub.BandDataSet.Clone()
                dtUpdate = dsUpdate.Tables(0)
            End If

            dtUpdate.Merge(dtThis)
        Next
        If dsUpdate Is Nothing Then
            ' Nothing has changed.  This shouldn't happen, but try to gracefully accept it anyway.
            Return True
        End If

        ' When finished, send to server
        Dim ms As New ModelState("Profiles.UPDATE.UpdateMenuAssociation")
        ' The whole merged set goes to the server in one update request.
        ms.HashTable("DataSet") = dsUpdate

        If Not WinController.TransferControl(ms, Me, True) Then
            Return False
        End If

        ' and if saved successfully, accept changes in all datatables
        For Each ub As ZenleMexBand In lstChildBand
            ' Accepted only after the server call succeeds, so a failed save leaves every change
            ' pending for the next attempt.
            ub.BandDataSet.AcceptChanges()
        Next

        Return True
    End Function

    ' Saves association updates 
    Private Function SaveData_Actions() As Boolean
        ' Nothing to send when the groups were never built or nothing was edited.
        If Me.m_dsAllActions Is Nothing OrElse Not Me.m_dsAllActions.HasChanges Then Return True

        ' Generate dataset of changes
        Dim schProfileAssociation As New Schema.ProfileActionAssociation
        ' Changes are written into the stored association table held by m_modelActions, which is
        ' then resent.
        Dim dsAllSettings As DataSet = CType(Me.m_modelActions.HashTable("DataSet"), DataSet)
        Dim dtAllSettings As DataTable = dsAllSettings.Tables(0)
        Dim intAllActionsEnabledColumn As Integer = dtAllSettings.Columns(schProfileAssociation.Fn(ProfileActionAssociation.Fields.Enabled, False)).Ordinal
        Dim intAllActionsVisibleColumn As Integer = dtAllSettings.Columns(schProfileAssociation.Fn(ProfileActionAssociation.Fields.Visible, False)).Ordinal

        ' GetChanges holds only the group rows edited since the last AcceptChanges.
        Dim dsActionChanges As DataSet = Me.m_dsAllActions.GetChanges
        Dim dtActionChanges As DataTable = dsActionChanges.Tables(0)

        Dim schGroups As New ActionSecurity()
        ' The five operation columns that map to action keys; each is matched to ActionItems by
        ' column name.
        Dim lstDataColumnsEnabled As New List(Of DataColumn)
        lstDataColumnsEnabled.Add(dtActionChanges.Columns(schGroups.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)))
        lstDataColumnsEnabled.Add(dtActionChanges.Columns(schGroups.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Add)))
        lstDataColumnsEnabled.Add(dtActionChanges.Columns(schGroups.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_List)))
        lstDataColumnsEnabled.Add(dtActionChanges.Columns(schGroups.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)))
        lstDataColumnsEnabled.Add(dtActionChanges.Columns(schGroups.Fn(Unique.DTO.Table.ActionSecurity.Fields.Allow_Delete)))

        ' For each changed group row and operation column, every ActionItem of that class with the
        ' same group type and a Field name equal to the column name receives the group value in
        ' both Enabled and Visible. Example: a Basic_Actions row whose Allow_Update became True
        ' sets the class's UpdateKey row to Enabled True and Visible True. ActionItems exist only
        ' for non-empty keys, the same keys the Has* checks test, so null columns find no match.
        For Each drActions As DataRow In dtActionChanges.Rows
            Dim actionKey As String = drActions(schGroups.Fn(Unique.DTO.Table.ActionSecurity.Fields.RootAction)).ToString
            Dim groupType As Unique.DTO.Table.ActionSecurity.SecurityObjectType = CType(drActions(schGroups.Fn(Unique.DTO.Table.ActionSecurity.Fields.Group_Type)), Unique.DTO.Table.ActionSecurity.SecurityObjectType)
            ' The lookup uses the RootAction cell, which holds the TypeName key.
            Dim groupForThisAction As GroupActionRecords = Me.m_dictGroupActionData(actionKey)

            For Each dcGroup As DataColumn In lstDataColumnsEnabled

                Dim drEnabledMenuDataRow As DataRow
                ' Loop through the menu items that are enabled for this action looking for the updates...
                Dim blnAddedThisKey As Boolean = False

                For Each kvp As KeyValuePair(Of String, GroupActionRecords.ActionItem) In groupForThisAction.Keys
                    If kvp.Value.Group.Key <> groupType Then Continue For
                    If kvp.Value.Fn <> dcGroup.ColumnName Then Continue For

                    Dim enabledPrimaryKey As String = kvp.Value.ActionKey
                    blnAddedThisKey = True
                    ' An action key with no stored row gets a new one, added to both the table and
                    ' the dictionary so later matches find it; its initial flags are overwritten
                    ' just below.
                    If Me.m_dictDataActions.ContainsKey(enabledPrimaryKey) Then
                        drEnabledMenuDataRow = Me.m_dictDataActions(enabledPrimaryKey)
                    Else
                        drEnabledMenuDataRow = dtAllSettings.NewRow
                        drEnabledMenuDataRow(schProfileAssociation.Fn(ProfileActionAssociation.Fields.ActionKey, False)) = enabledPrimaryKey
                        ' For now, assign the guid for the secondary key - thus, edits must be saved in total before changing action.
                        drEnabledMenuDataRow(schProfileAssociation.Fn(ProfileActionAssociation.Fields.ProfileGUID, False)) = Me.m_profileGuid
                        drEnabledMenuDataRow(intAllActionsEnabledColumn) = False
                        drEnabledMenuDataRow(intAllActionsVisibleColumn) = True
                        dtAllSettings.Rows.Add(drEnabledMenuDataRow)
                        Me.m_dictDataActions.Add(enabledPrimaryKey, drEnabledMenuDataRow)
                    End If

                    drEnabledMenuDataRow(intAllActionsEnabledColumn) = drActions(dcGroup)
                    drEnabledMenuDataRow(intAllActionsVisibleColumn) = drActions(dcGroup)

                Next
            Next
        Next

        ' The loaded model state is reused with its action key switched to the update action, so
        ' the edited association table is what gets sent.
        Me.m_modelActions.ActionKey = "Profiles.UPDATE.UpdateActionAssociation"
        If WinController.TransferControl(Me.m_modelActions, Me, True) Then
            ' On success the stored table is accepted and the groups are rebuilt from it, which
            ' also gives m_dsAllActions a fresh change baseline, and the action grid is rebuilt
            ' for the last menu.
            dsAllSettings.AcceptChanges()

            ' Reset data settings and reload datasets
            Me.m_dictDataActions = Nothing
            Me.BuildDataActionGroupObjects()
            Me.LoadDataForAction(Me.m_lastActiveMenuKey)

            Return True
        Else
            Return False
        End If

    End Function

#End Region

#Region "Tree Events - m_ugrdMenu"
    ''' <summary>
    ''' Activating a cell or a row of the menu tree reloads the action grid for that row's menu.
    ''' </summary>
    Private Sub m_ugrdMenu_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ugrdMenu.AfterCellActivate
        Dim acRow As UltraGridRow = Me.m_ugrdMenu.ActiveCell.Row
        Me.LoadActionsForSelectedMenu(acRow)
    End Sub

    ''' <summary>
    ''' Copies the new value into the same column of each row in the updated row's direct child
    ''' bands, skipping bands that lack that column.
    ''' </summary>
    Private Sub m_ugrdMenu_AfterCellUpdate(sender As Object, e As CellEventArgs) Handles m_ugrdMenu.AfterCellUpdate

        Dim strColumnKey As String = e.Cell.Column.Key
        ' required to make sure changes apply to all cells in grid when multiedit is in effect. for example, set all rows for selected parents to 'hidden'
        If e.Cell.Row.HasChild Then
            For Each c As UltraGridChildBand In e.Cell.Row.ChildBands
                If Not c.Band.Columns.Exists(strColumnKey) Then Continue For
                Dim rowEnum As RowEnumerator = c.Rows.GetEnumerator
                Dim cr As UltraGridRow
                Do While rowEnum.MoveNext
                    cr = rowEnum.Current
                    cr.Cells(strColumnKey).Value = e.Cell.Value
                Loop
            Next
        End If
    End Sub
    ''' <summary>
    ''' When a column of the top band is resized, its width is copied to the same-keyed column of
    ''' each nested band, keeping the levels aligned; nothing happens before the controller and its
    ''' grid exist.
    ''' </summary>
    Private Sub m_ugrdMenu_AfterColPosChanged(sender As Object, e As AfterColPosChangedEventArgs) Handles m_ugrdMenu.AfterColPosChanged
        If Me.m_treeMenu Is Nothing Then Exit Sub
        If Me.m_treeMenu.m_ultraGridControl Is Nothing Then Exit Sub

        ' after changing column sizes, update all tree father and child grids when the main grid contents change
        If e.PosChanged = Infragistics.Win.UltraWinGrid.PosChanged.Sized Then
            Dim ub As UltraGridBand = Me.m_ugrdMenu.Rows.Band

            ' check if heading affected is in the primary grid
            If e.ColumnHeaders(0).Band Is ub Then
                ' Now update nested and parent grids.
                Dim lstGrid As List(Of ZenleMexBand) = Me.m_treeMenu.PrimaryBand.GetAllChildBands

                For Each udb As ZenleMexBand In lstGrid
                    If udb Is Me.m_treeMenu.PrimaryBand Then
                        Continue For
                    End If
                    If udb.GridBand Is Nothing Then Continue For
                    Dim ce As ColumnEnumerator = udb.GridBand.Columns.GetEnumerator
                    Do While ce.MoveNext
                        Dim c As UltraGridColumn = ce.Current
                        If Not ub.Columns.Exists(c.Key) Then Continue Do
                        c.Width = ub.Columns(c.Key).Width
                    Loop
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Row activation takes the same path as cell activation.
    ''' </summary>
    Private Sub m_ugrdMenu_AfterRowActivate(sender As Object, e As EventArgs) Handles m_ugrdMenu.AfterRowActivate
        Dim acRow As UltraGridRow = Me.m_ugrdMenu.ActiveRow
        Me.LoadActionsForSelectedMenu(acRow)
    End Sub


    Private Sub m_ugrdMenu_CellChange(sender As Object, e As CellEventArgs) Handles m_ugrdMenu.CellChange
        If e.Cell.Column.DataType Is GetType(Boolean) Then
            ' Required to update the changes in memory and enable save button
            e.Cell.Row.Update()
        End If
    End Sub

    ''' <summary>
    ''' Load errors are shown to the user in an error form instead of propagating out of the grid
    ''' event.
    ''' </summary>
    Private Sub LoadActionsForSelectedMenu(activeMenuRow As UltraGridRow)
        Try
            Me.LoadDataForAction(activeMenuRow)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
#End Region

#Region "Action Grid Events - m_ugrdActions"
    ''' <summary>
    ''' Shortcut to grdActions' inner grid; its handlers push edits back into the group rows and
    ''' refresh the related-menu grid.
    ''' </summary>
    Private WithEvents m_ugrdActions As UltraGrid

    Private Sub m_ugrdActions_AfterCellActivate(sender As Object, e As EventArgs) Handles m_ugrdActions.AfterCellActivate
        Dim acRow As UltraGridRow = Me.m_ugrdActions.ActiveCell.Row
        Me.LoadRelatedMenusForSelectedAction(acRow)
    End Sub
    ''' <summary>
    ''' Maps the edited display row back to its group row by the RootAction and Group_Type cells and
    ''' writes the value there. The grid shows a copy or a per-menu clone, so without this no edit
    ''' would reach m_dsAllActions or the save.
    ''' </summary>
    Private Sub m_ugrdActions_AfterCellUpdate(sender As Object, e As CellEventArgs) Handles m_ugrdActions.AfterCellUpdate
        Dim schAction As New ActionSecurity
        Dim strActionKeyField As String = schAction.Fn(Unique.DTO.Table.ActionSecurity.Fields.RootAction)
        Dim strGroupField As String = schAction.Fn(Unique.DTO.Table.ActionSecurity.Fields.Group_Type)

        Dim strPrimaryKey As String = e.Cell.Row.Cells(strActionKeyField).Value.ToString
        Dim objectType As Unique.DTO.Table.ActionSecurity.SecurityObjectType = CType(e.Cell.Row.Cells(strGroupField).Value, Unique.DTO.Table.ActionSecurity.SecurityObjectType)

        Dim groupAction As GroupActionRecords = Me.m_dictGroupActionData(strPrimaryKey)
        Dim drEdit As DataRow = groupAction.Groups(objectType)
        drEdit(e.Cell.Column.Key) = e.Cell.Value

    End Sub
    Private Sub m_ugrdActions_AfterRowActivate(sender As Object, e As EventArgs) Handles m_ugrdActions.AfterRowActivate
        Dim acRow As UltraGridRow = Me.m_ugrdActions.ActiveRow
        Me.LoadRelatedMenusForSelectedAction(acRow)
    End Sub

    ''' <summary>
    ''' With several rows selected, Nothing is passed because LoadRelatedMenusForSelectedAction then
    ''' reads the selection instead; otherwise the active row, or the active cell's row, is used.
    ''' </summary>
    Private Sub m_ugrdActions_AfterSelectChange(sender As Object, e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) _
        Handles m_ugrdActions.AfterSelectChange
        If Me.m_ugrdActions.Selected.Rows.Count > 1 Then
            Me.LoadRelatedMenusForSelectedAction(Nothing)
        ElseIf Not Me.m_ugrdActions.ActiveRow Is Nothing Then
            Me.LoadRelatedMenusForSelectedAction(Me.m_ugrdActions.ActiveRow)
        ElseIf Not Me.m_ugrdActions.ActiveCell Is Nothing Then
            Me.LoadRelatedMenusForSelectedAction(Me.m_ugrdActions.ActiveCell.Row)
        End If
    End Sub

    Private Sub m_ugrdActions_BeforeCellActivate(sender As Object, e As CancelableCellEventArgs) Handles m_ugrdActions.BeforeCellActivate
        ' Null flags, left unset for operations a group does not define or cleared for single-key
        ' items, may be viewed but not edited.
        If e.Cell.Column.DataType Is GetType(Boolean) Then
            ' Do not allow boolean values in this grid to be 'Null'
            If e.Cell.Value Is DBNull.Value Then
                e.Cell.Activation = Activation.ActivateOnly
            End If
        End If
    End Sub
    Private Sub m_ugrdActions_BeforeCellUpdate(sender As Object, e As BeforeCellUpdateEventArgs) Handles m_ugrdActions.BeforeCellUpdate
        If e.Cell.Column.DataType Is GetType(Boolean) Then
            ' Do not allow boolean values in this grid to be 'Null'
            If e.Cell.Value Is DBNull.Value Then
                e.Cancel = True
            End If
        End If
    End Sub


    Private Sub m_ugrdActions_CellChange(sender As Object, e As CellEventArgs) Handles m_ugrdActions.CellChange
        If e.Cell.Column.DataType Is GetType(Boolean) Then
            ' Required to update the changes in memory and enable save button
            e.Cell.Row.Update()
        End If
    End Sub

    ''' <summary>
    ''' Before any menu has been shown the key is still Nothing, which compares equal to
    ''' String.Empty, so no reload happens.
    ''' </summary>
    Private Sub optSetActionView_ValueChanged(sender As Object, e As EventArgs) Handles optSetActionView.ValueChanged
        If Me.m_lastActiveMenuKey <> String.Empty Then
            Me.LoadDataForAction(Me.m_lastActiveMenuKey)
        End If
    End Sub

#End Region

#Region "LoadDetails - Related menus for selected action"

    ''' <summary>
    ''' Uses the multi-row overload when more than one row is selected; any exception is reported in
    ''' an error form.
    ''' </summary>
    Private Sub LoadRelatedMenusForSelectedAction(acRow As UltraGridRow)
        ' Load data from the server for action.
        Try
            If Me.m_ugrdActions.Selected.Rows.Count > 1 Then
                Me.LoadDataForRelatedActionMenus(Me.m_ugrdActions.Selected.Rows.GetEnumerator)
            Else
                Me.LoadDataForRelatedActionMenus(acRow)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    ''' <summary>
    ''' Casts the checked item's DataValue back to the enum; the constructor checks a default item.
    ''' </summary>
    Private Function SelectedActionViewOption() As ActionViewType
        Return DirectCast(Me.optSetActionView.CheckedItem.DataValue, ActionViewType)
    End Function


#End Region

#Region "Get Export Objects"
    ' First level export objects are: 1) From Me, get the fixed export objects (result sets, from memory, but no menu information).  2) From each child form as listed here, get the result set plus menu info.
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        ' Adds the base form's export objects first, then the three grids; the action grid's label
        ' follows the current view.
        MyBase.GetExportObjects_AddObjects(lstExport)

        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.grdMenu.UltraGrid, "Menus"))
        If Me.SelectedActionViewOption = ActionViewType.Actions_For_Selected_Menu Then
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.grdActions.UltraGrid, "Actions for selected menu"))
        Else
            lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.grdActions.UltraGrid, "Actions"))
        End If
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(Me.grdRelatedMenuItems.UltraGrid, "Related Menus for Actions"))
    End Sub
#End Region

#Region "Private Classes"
    ''' <summary>
    ''' Per action class: one group row per implemented security interface, the map from each of its
    ''' action keys to the group row and column it controls, and the menus that reference the class
    ''' with their category names.
    ''' </summary>
    Private Class GroupActionRecords
        Private m_dictGroup As New System.Collections.Generic.Dictionary(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow)
        ''' <summary>
        ''' Built once by BuildActionItemListIfNeeded after all groups are added; Nothing before
        ''' that.
        ''' </summary>
        Private m_dictKeys As Dictionary(Of String, ActionItem)
        Private m_actionClass As Unique.CoreBase.ActionBase.IActionClass
        Private m_schGroup As Schema.ActionSecurity
        ''' <summary>
        ''' Menu key to the security items of that menu that refer to this class.
        ''' </summary>
        Private m_dictMenus As New Dictionary(Of String, List(Of ActionSecurityItem))
        Public Sub New(ByVal p_actionClass As Unique.CoreBase.ActionBase.IActionClass, ByVal p_schGroup As Schema.ActionSecurity)
            Me.m_actionClass = p_actionClass
            Me.m_schGroup = p_schGroup
        End Sub

        Public Sub AddGroup(key As Unique.DTO.Table.ActionSecurity.SecurityObjectType, drGroup As DataRow)
            Me.m_dictGroup.Add(key, drGroup)
        End Sub
        ''' <summary>
        ''' Appends to the menu's list, creating it on first use; a menu that references the class
        ''' several times keeps every entry.
        ''' </summary>
        Public Sub AddMenu(ByVal menuObject As Unique.Utilities.Menu.MenuItem, ByVal securityItem As ActionSecurityGroup.SecurityActionItem, ByVal categoryName As String)
            Dim strMenuKey As String = menuObject.Key
            Dim lstItems As List(Of ActionSecurityItem)
            If Me.m_dictMenus.ContainsKey(strMenuKey) Then
                lstItems = Me.m_dictMenus(strMenuKey)
            Else
                lstItems = New List(Of ActionSecurityItem)
                Me.m_dictMenus.Add(strMenuKey, lstItems)
            End If
            lstItems.Add(New ActionSecurityItem(securityItem, categoryName))
        End Sub
        Public ReadOnly Property Groups() As System.Collections.Generic.Dictionary(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow)
            Get
                Return Me.m_dictGroup
            End Get
        End Property
        Public ReadOnly Property Keys() As System.Collections.Generic.Dictionary(Of String, ActionItem)
            Get
                Return Me.m_dictKeys
            End Get
        End Property

        ''' <summary>
        ''' Throws when the class has no group of that security type.
        ''' </summary>
        Default Public ReadOnly Property Group(ByVal key As Unique.DTO.Table.ActionSecurity.SecurityObjectType) As DataRow
            Get
                Return Me.m_dictGroup(key)
            End Get
        End Property

        Public ReadOnly Property Contains(ByVal key As Unique.DTO.Table.ActionSecurity.SecurityObjectType) As Boolean
            Get
                Return Me.m_dictGroup.ContainsKey(key)
            End Get
        End Property
        ''' <summary>
        ''' Writes isEnabled AndAlso isVisible into the group row's column for actionKey. Example:
        ''' Enabled True with Visible False stores False. Keys not in the map are ignored.
        ''' </summary>
        Public Sub UpdateAction(ByVal actionKey As String, ByVal isEnabled As Boolean, ByVal isVisible As Boolean)
            Dim actionEnabled As Boolean
            If Not isEnabled Then
                actionEnabled = False
            Else
                actionEnabled = isVisible
            End If

            If Me.m_dictKeys.ContainsKey(actionKey) Then
                Dim groupAction As ActionItem = Me.m_dictKeys(actionKey)

                ' Assume visible & enabled same for now... 
                groupAction.Group.Value(groupAction.Fn) = actionEnabled
            Else
                ' This shouldn't happen - if the action isn't in the dictionary, that means if was added via an incorrect case via the server.  but gracefully ignore this error for now
            End If
        End Sub

        ''' <summary>
        ''' Runs once; later calls return at once, so all groups must be added before the first
        ''' call.
        ''' </summary>
        Public Sub BuildActionItemListIfNeeded()
            If Not Me.m_dictKeys Is Nothing Then Exit Sub
            Me.m_dictKeys = New Dictionary(Of String, ActionItem)
            For Each group As KeyValuePair(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow) In Me.m_dictGroup
                Me.BuildActionItemListIfNeeded_AddKeysInGroup(group)
            Next
        End Sub
        Private Sub BuildActionItemListIfNeeded_AddKeysInGroup(ByVal group As KeyValuePair(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow))
            ' Each group type adds keys for the operations its interface exposes: all five for
            ' basic actions, select and update for the association types. The DirectCast holds
            ' because a group of that type exists only when the class implements the interface.
            Select Case group.Key
                Case Unique.DTO.Table.ActionSecurity.SecurityObjectType.Basic_Actions
                    Dim iabasic As Unique.CoreBase.ActionBase.IActionBasic = DirectCast(Me.m_actionClass, Unique.CoreBase.ActionBase.IActionBasic)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iabasic.ListKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_List)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iabasic.SelectKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iabasic.UpdateKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iabasic.InsertKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Add)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iabasic.DeleteKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Delete)
                Case Unique.DTO.Table.ActionSecurity.SecurityObjectType.Organization_Actions
                    Dim iaorg As Unique.CAIRS.Common.Actions.IActionOrganizationAssociation = DirectCast(Me.m_actionClass, Unique.CAIRS.Common.Actions.IActionOrganizationAssociation)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iaorg.SelectOrganizationAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iaorg.UpdateOrganizationAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)
                Case Unique.DTO.Table.ActionSecurity.SecurityObjectType.Profile_Actions
                    Dim iaprof As Unique.CAIRS.Common.Actions.IActionProfileAssociation = DirectCast(Me.m_actionClass, Unique.CAIRS.Common.Actions.IActionProfileAssociation)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iaprof.SelectProfileAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iaprof.UpdateProfileAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)
                Case Unique.DTO.Table.ActionSecurity.SecurityObjectType.Site_Actions
                    Dim iasite As Unique.CAIRS.Common.Actions.IActionSiteAssociation = DirectCast(Me.m_actionClass, Unique.CAIRS.Common.Actions.IActionSiteAssociation)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iasite.SelectSiteAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iasite.UpdateSiteAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)
                Case Unique.DTO.Table.ActionSecurity.SecurityObjectType.Switch_Actions
                    Dim iasw As Unique.CAIRS.Common.Actions.IActionSwitchAssociation = DirectCast(Me.m_actionClass, Unique.CAIRS.Common.Actions.IActionSwitchAssociation)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iasw.SelectSwitchAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iasw.UpdateSwitchAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)
                Case Unique.DTO.Table.ActionSecurity.SecurityObjectType.Work_Center_Actions
                    Dim iawc As Unique.CAIRS.Common.Actions.IActionWorkCenterAssociation = DirectCast(Me.m_actionClass, Unique.CAIRS.Common.Actions.IActionWorkCenterAssociation)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iawc.SelectWorkCenterAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Select)
                    Me.BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(iawc.UpdateWorkCenterAssociationKey, group, Unique.DTO.Table.ActionSecurity.Fields.Allow_Update)
                Case Else
                    Throw New ApplicationException("Unrecognized group type: " & group.Key.ToString)
            End Select
        End Sub
        ''' <summary>
        ''' Empty keys are skipped, matching the Has* checks that leave that column unset. Add
        ''' throws if two operations of the class return the same action key.
        ''' </summary>
        Private Sub BuildActionItemListIfNeeded_AddKeysInGroup_AddKey(ByVal actionKey As String, ByVal group As KeyValuePair(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow), ByVal [field] As Unique.DTO.Table.ActionSecurity.Fields)
            If actionKey = String.Empty Then Exit Sub
            Dim newItem As New ActionItem
            newItem.ActionKey = actionKey
            newItem.Group = group
            newItem.Field = [field]
            Me.m_dictKeys.Add(actionKey, newItem)
        End Sub

        ''' <summary>
        ''' Group keeps the whole pair: Key is the security type compared during save, Value the
        ''' group row UpdateAction writes. Fn is the Field enum name, used as the column name.
        ''' </summary>
        Public Class ActionItem
            Public ActionKey As String
            Public Group As KeyValuePair(Of Unique.DTO.Table.ActionSecurity.SecurityObjectType, DataRow)
            Public [Field] As Unique.DTO.Table.ActionSecurity.Fields
            Public ReadOnly Property Fn() As String
                Get
                    Return Me.Field.ToString
                End Get
            End Property
        End Class

        Public Class ActionSecurityItem
            Public Sub New(ByVal p_SecurityActionItem As ActionSecurityGroup.SecurityActionItem, ByVal p_CategoryName As String)
                Me.Security = p_SecurityActionItem
                Me.CategoryName = p_CategoryName
            End Sub

            Public Security As ActionSecurityGroup.SecurityActionItem
            Public CategoryName As String
        End Class

        ''' <summary>
        ''' Builds the empty related-menu table from the schema; both related-menu overloads start
        ''' from it.
        ''' </summary>
        Public Shared Function InitializeRelatedMenuTable(ByVal schAssoc As Unique.CAIRS.Common.Schema.ActionSecurityMenuAssoc) As DataTable
            Return Schema.Helpers.Utility.GetDataTableFromSchema(schAssoc, False, False)
        End Function
        ''' <summary>
        ''' Adds one row per menu and security item referencing this class. Single-key items appear
        ''' only for the matching securityType; others appear for every type and show (all) in the
        ''' two related-type columns. Each menu key must be in dictObjMenu, or the lookup throws.
        ''' </summary>
        Public Sub BuildRelatedMenuTable(ByVal dtMenuAssoc As DataTable, ByVal schAssoc As Unique.CAIRS.Common.Schema.ActionSecurityMenuAssoc, ByVal dictObjMenu As Dictionary(Of String, MenuItem), ByVal securityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType)
            For Each kvp As KeyValuePair(Of String, List(Of ActionSecurityItem)) In Me.m_dictMenus
                For Each actionMenuAssoc As ActionSecurityItem In kvp.Value
                    If actionMenuAssoc.Security.IsLimitedToSingleKey Then
                        ' only add row for this particular action type if it matches the structure type for this grid
                        If actionMenuAssoc.Security.SingleKeyTypeInterfaceObjectType <> securityType Then
                            Continue For
                        End If
                    End If

                    Dim drNew As DataRow = dtMenuAssoc.NewRow

                    Dim menuobj As Unique.Utilities.Menu.MenuItem = dictObjMenu(kvp.Key)
                    drNew(schAssoc.Fn(ActionSecurityMenuAssoc.Fields.Full_Menu_Path_and_Name)) = menuobj.FullPath
                    drNew(schAssoc.Fn(ActionSecurityMenuAssoc.Fields.Action_Group_Name)) = actionMenuAssoc.Security.ActionClass.ActionGroupName
                    drNew(schAssoc.Fn(ActionSecurityMenuAssoc.Fields.Action_Category)) = actionMenuAssoc.CategoryName

                    If actionMenuAssoc.Security.IsLimitedToSingleKey Then
                        drNew(schAssoc.Fn(ActionSecurityMenuAssoc.Fields.Related_Action_Type)) = StringManip.FormatVariableNameForDisplay(actionMenuAssoc.Security.SingleKeyTypeField.ToString)
                        drNew(schAssoc.Fn(ActionSecurityMenuAssoc.Fields.Related_Group_Type)) = StringManip.FormatVariableNameForDisplay(actionMenuAssoc.Security.SingleKeyTypeInterfaceObjectType.ToString)
                    Else
                        drNew(schAssoc.Fn(ActionSecurityMenuAssoc.Fields.Related_Action_Type)) = "(all)"
                        drNew(schAssoc.Fn(ActionSecurityMenuAssoc.Fields.Related_Group_Type)) = "(all)"
                    End If

                    dtMenuAssoc.Rows.Add(drNew)
                Next
            Next

        End Sub

    End Class
    ''' <summary>
    ''' Common shape of the six interface wrappers: which operations the interface defines and its
    ''' security type, plus the group name shown in the grid.
    ''' </summary>
    Private MustInherit Class IActionImplementationBase
        Public MustOverride ReadOnly Property HasList() As Boolean
        Public MustOverride ReadOnly Property HasSelect() As Boolean
        Public MustOverride ReadOnly Property HasUpdate() As Boolean
        Public MustOverride ReadOnly Property HasInsert() As Boolean
        Public MustOverride ReadOnly Property HasDelete() As Boolean
        Public MustOverride ReadOnly Property SecurityType() As Unique.DTO.Table.ActionSecurity.SecurityObjectType
        Private m_baseActionClass As Unique.CoreBase.ActionBase.IActionClass

        Protected Sub New(ByVal p_baseActionClass As Unique.CoreBase.ActionBase.IActionClass)
            Me.m_baseActionClass = p_baseActionClass
        End Sub
        ''' <summary>
        ''' Default property: an operation counts as defined when its action key is non-empty.
        ''' </summary>
        Protected Default ReadOnly Property HasActionKey(ByVal actionKey As String) As Boolean
            Get
                Return actionKey <> String.Empty
            End Get
        End Property
        Public ReadOnly Property BaseActionClass() As Unique.CoreBase.ActionBase.IActionClass
            Get
                Return Me.m_baseActionClass
            End Get
        End Property

        ''' <summary>
        ''' Falls back to the class's type name, formatted for display, when the class supplies an
        ''' empty group name.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String
            Get
                ' Get short name for menu
                Dim strActionGroupName As String = Me.BaseActionClass.ActionGroupName
                If strActionGroupName = String.Empty Then
                    strActionGroupName = StringManip.FormatVariableNameForDisplay(Me.BaseActionClass.GetType.Name)
                End If

                Return strActionGroupName
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Defines all five operations, each according to whether its key is non-empty.
    ''' </summary>
    Private Class ImplementsIActionBasic
        Inherits IActionImplementationBase
        Private m_actionClass As Unique.CoreBase.ActionBase.IActionBasic
        Public Sub New(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass)
            MyBase.New(actionClass)
            Me.m_actionClass = DirectCast(actionClass, Unique.CoreBase.ActionBase.IActionBasic)
        End Sub
        Public Overrides ReadOnly Property HasDelete As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.DeleteKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasInsert As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.InsertKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasList As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.ListKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasSelect As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.SelectKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasUpdate As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.UpdateKey)
            End Get
        End Property

        Public Overrides ReadOnly Property SecurityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType
            Get
                Return Unique.DTO.Table.ActionSecurity.SecurityObjectType.Basic_Actions
            End Get
        End Property
    End Class
    ''' <summary>
    ''' The association wrappers define only select and update; list, insert and delete are always
    ''' False, so those columns are never set in their group rows.
    ''' </summary>
    Private Class ImplementsIActionOrganizationAssociation
        Inherits IActionImplementationBase
        Private m_actionClass As Unique.CAIRS.Common.Actions.IActionOrganizationAssociation
        Public Sub New(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass)
            MyBase.New(actionClass)
            Me.m_actionClass = DirectCast(actionClass, Unique.CAIRS.Common.Actions.IActionOrganizationAssociation)
        End Sub
        Public Overrides ReadOnly Property HasDelete As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInsert As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasList As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasSelect As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.SelectOrganizationAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasUpdate As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.UpdateOrganizationAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property SecurityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType
            Get
                Return Unique.DTO.Table.ActionSecurity.SecurityObjectType.Organization_Actions
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same pattern as the organization wrapper, over the profile association keys.
    ''' </summary>
    Private Class ImplementsIActionProfileAssociation
        Inherits IActionImplementationBase
        Private m_actionClass As Unique.CAIRS.Common.Actions.IActionProfileAssociation
        Public Sub New(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass)
            MyBase.New(actionClass)
            Me.m_actionClass = DirectCast(actionClass, Unique.CAIRS.Common.Actions.IActionProfileAssociation)
        End Sub
        Public Overrides ReadOnly Property HasDelete As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInsert As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasList As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasSelect As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.SelectProfileAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasUpdate As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.UpdateProfileAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property SecurityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType
            Get
                Return Unique.DTO.Table.ActionSecurity.SecurityObjectType.Profile_Actions
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same pattern as the organization wrapper, over the site association keys.
    ''' </summary>
    Private Class ImplementsIActionSiteAssociation
        Inherits IActionImplementationBase
        Private m_actionClass As Unique.CAIRS.Common.Actions.IActionSiteAssociation
        Public Sub New(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass)
            MyBase.New(actionClass)
            Me.m_actionClass = DirectCast(actionClass, Unique.CAIRS.Common.Actions.IActionSiteAssociation)
        End Sub
        Public Overrides ReadOnly Property HasDelete As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInsert As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasList As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasSelect As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.SelectSiteAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasUpdate As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.UpdateSiteAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property SecurityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType
            Get
                Return Unique.DTO.Table.ActionSecurity.SecurityObjectType.Site_Actions
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same pattern as the organization wrapper, over the switch association keys.
    ''' </summary>
    Private Class ImplementsIActionSwitchAssociation
        Inherits IActionImplementationBase
        Private m_actionClass As Unique.CAIRS.Common.Actions.IActionSwitchAssociation
        Public Sub New(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass)
            MyBase.New(actionClass)
            Me.m_actionClass = DirectCast(actionClass, Unique.CAIRS.Common.Actions.IActionSwitchAssociation)
        End Sub

        Public Overrides ReadOnly Property HasDelete As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInsert As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasList As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasSelect As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.SelectSwitchAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasUpdate As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.UpdateSwitchAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property SecurityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType
            Get
                Return Unique.DTO.Table.ActionSecurity.SecurityObjectType.Switch_Actions
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Same pattern as the organization wrapper, over the work center association keys.
    ''' </summary>
    Private Class ImplementsIActionWorkCenterAssociation
        Inherits IActionImplementationBase
        Private m_actionClass As Unique.CAIRS.Common.Actions.IActionWorkCenterAssociation
        Public Sub New(ByVal actionClass As Unique.CoreBase.ActionBase.IActionClass)
            MyBase.New(actionClass)
            Me.m_actionClass = DirectCast(actionClass, Unique.CAIRS.Common.Actions.IActionWorkCenterAssociation)
        End Sub
        Public Overrides ReadOnly Property HasDelete As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasInsert As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasList As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property HasSelect As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.SelectWorkCenterAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property HasUpdate As Boolean
            Get
                Return MyBase.HasActionKey(Me.m_actionClass.UpdateWorkCenterAssociationKey)
            End Get
        End Property

        Public Overrides ReadOnly Property SecurityType As Unique.DTO.Table.ActionSecurity.SecurityObjectType
            Get
                Return Unique.DTO.Table.ActionSecurity.SecurityObjectType.Work_Center_Actions
            End Get
        End Property
    End Class
#End Region


End Class
