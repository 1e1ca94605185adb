' Builds the application's navigation menu as a tree of MenuItem objects and, when given an
' UltraExplorerBar, turns each visible top-level branch into an explorer-bar group that hosts a
' GroupNavControl. MenuSetup creates the root and calls the Add...Menu builders in a fixed order,
' which becomes the order of the groups. It then finalizes the tree and marks items Disabled or
' Hidden from the user's privileges, which are looked up by each item's Key. Several builders also
' store chosen items in fields exposed through properties; builders gated by system settings can
' leave those fields unset. The constructor that takes an explorer bar runs MenuSetup, builds the
' groups, then hooks mouse handlers on the bar's child controls so the bar's right edge can be
' dragged to resize it.
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Menus
Imports Infragistics.Win.UltraWinExplorerBar
Imports Unique.Framework.User

''' <summary>
''' Holds one menu model (Menu) plus shortcut references to selected items inside it. Those
''' references are filled in as side effects of MenuSetup, so they describe the tree from the most
''' recent MenuSetup call. That may not be the tree held in Menu if a caller runs MenuSetup again
''' without assigning the result.
''' </summary>
Public Class CAIRSMenu

#Region "Constructor"

    ' For backward compatibility
    Public Sub New()
        ' Only the menu model is built here. No explorer bar is touched, so m_mainExplorerBar
        ' stays Nothing and the resize handlers below are never attached.
        Menu = MenuSetup()
    End Sub

    Public Sub New(ByVal p_mainExplorerBar As UltraExplorerBar)
        ' The tree must exist before BuildInfragisticsExplorerBarMenu reads it. MenuSetup also
        ' fills the item fields such as m_SetDeviceMenuItem and m_MyOrdersMenu as it builds.
        Menu = MenuSetup()
        ' Assigning the WithEvents field is what attaches uebMain_MouseDown, uebMain_MouseMove and
        ' uebMain_MouseUp to this bar through their Handles clauses. It also gives
        ' ExplorerBarChildren_MouseMove the bar whose cursor it resets.
        m_mainExplorerBar = p_mainExplorerBar
        BuildInfragisticsExplorerBarMenu(Menu, p_mainExplorerBar)
        ' Runs after the groups are built because BuildNewGroup adds a container pane per group
        ' and each pane then receives a GroupNavControl. Only controls present at this moment get
        ' the handler, so controls added to the bar later are not covered.
        SetExplorerBarChildrenMouseHandlers(p_mainExplorerBar)
    End Sub

    ''' <summary>
    ''' Set only by the explorer-bar constructor. The Handles clauses on the uebMain_* methods bind
    ''' to whatever bar this field holds, and the child handler changes this bar's cursor.
    ''' </summary>
    Private WithEvents m_mainExplorerBar As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar

    ''' <summary>
    ''' Walks the control tree depth first and attaches the same MouseMove handler to every
    ''' descendant of the given container, but not to the container itself. Calling it twice on the
    ''' same tree attaches the handler twice to each control.
    ''' </summary>
    Private Sub SetExplorerBarChildrenMouseHandlers(ByVal p_containter As Control)
        For Each child As Control In p_containter.Controls
            AddHandler child.MouseMove, AddressOf ExplorerBarChildren_MouseMove
            SetExplorerBarChildrenMouseHandlers(child)
        Next
    End Sub

    Private Sub ExplorerBarChildren_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Child controls receive their own mouse events, so while the pointer is over a group's
        ' content the bar's MouseMove does not fire and cannot clear the split cursor. This
        ' handler restores the default cursor when the pointer moves over a child with the left
        ' button up. With the left button held it leaves the cursor alone, so a drag in progress
        ' keeps its split cursor.
        If e.Button <> Windows.Forms.MouseButtons.Left AndAlso m_mainExplorerBar.Cursor IsNot Cursors.Default Then
            m_mainExplorerBar.Cursor = Cursors.Default
        End If
    End Sub

#Region "Handle the Resizing of the ExplorerBar (Main Menu) "
    ''' <summary>
    ''' Holds the MouseDown arguments of a resize drag in progress; Nothing means no drag.
    ''' uebMain_MouseMove stops updating the cursor while it is set, and uebMain_MouseUp uses its X
    ''' position as the drag origin.
    ''' </summary>
    Dim m_mouseDownArgs As MouseEventArgs

    Private Sub uebMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_mainExplorerBar.MouseDown
        ' Right and middle presses change nothing, so an earlier drag state survives them.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A press counts as the start of a resize only if the cursor was already VSplit.
            ' uebMain_MouseMove sets that cursor when the pointer is in the strip at the right
            ' edge. A left press anywhere else clears any stale drag state.
            If m_mainExplorerBar.Cursor = Cursors.VSplit Then
                m_mouseDownArgs = e
            Else
                m_mouseDownArgs = Nothing
            End If
        End If
    End Sub

    Private Sub uebMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_mainExplorerBar.MouseMove
        ' While a drag is active the cursor is left as it is, so it stays VSplit until the button
        ' is released.
        If m_mouseDownArgs Is Nothing Then
            ' The strip is the last four pixels. With a width of 200, X values 196 to 199 give the
            ' split cursor and X 195 gives the default.
            If e.X > m_mainExplorerBar.Size.Width - 5 Then
                m_mainExplorerBar.Cursor = Cursors.VSplit
            Else
                m_mainExplorerBar.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub uebMain_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_mainExplorerBar.MouseUp
        ' Any button release ends a drag, because the button is not checked here.
        If m_mouseDownArgs IsNot Nothing Then
            ' The new width is the old width plus the horizontal distance the pointer moved; both
            ' X values are relative to the bar. Example: width 200, press at X 198, release at X
            ' 260 gives 200 + 62 = 262.
            Dim newWidth As Integer = m_mainExplorerBar.Size.Width + (e.Location.X - m_mouseDownArgs.Location.X)
            Dim thisForm As Form = m_mainExplorerBar.FindForm
            ' The width is held between 75 pixels and three quarters of the form's width. With a
            ' 1001-pixel form the limit is 750.75, and CInt rounds it to 751. A result of 40
            ' becomes 75, and 262 stays 262.
            If newWidth > thisForm.Width * 0.75 Then
                newWidth = CInt(thisForm.Width * 0.75)
            ElseIf newWidth < 75 Then
                newWidth = 75
            End If
            ' Only the width changes; the height is kept as it was.
            m_mainExplorerBar.Size = New System.Drawing.Size(newWidth, m_mainExplorerBar.Size.Height)
            ' Clearing the drag state lets uebMain_MouseMove resume choosing the cursor on the
            ' next move.
            m_mouseDownArgs = Nothing
        End If
    End Sub
#End Region
#End Region

    ''' <summary>
    ''' The tree built by MenuSetup. BuildInfragisticsExplorerBarMenu links items of this tree to
    ''' their explorer-bar groups through RelatedMenuGroup.
    ''' </summary>
    Private m_MainMenu As Unique.Utilities.Menu.MenuMain
    Public Property Menu() As Unique.Utilities.Menu.MenuMain
        Get
            Return m_MainMenu
        End Get
        Set(ByVal value As Unique.Utilities.Menu.MenuMain)
            m_MainMenu = value
        End Set
    End Property
    ''' <summary>
    ''' Set by AddOrdersAndTroublesMenu to the 'Orders Assigned to Me' entry. The public setter lets
    ''' callers replace it.
    ''' </summary>
    Private m_MyOrdersMenu As MenuItem
    Public Property MyOrderMenuItem() As MenuItem
        Get
            Return m_MyOrdersMenu
        End Get
        Set(ByVal value As MenuItem)
            m_MyOrdersMenu = value
        End Set
    End Property

    ''' <summary>
    ''' Set by AddDirectoryMenu_TollTickets to the toll ticket views entry. That method returns
    ''' before assigning it when the UseTollTicketOption setting is off.
    ''' </summary>
    Private m_TollTicketMainMenu As MenuItem
    Public Property TollTicketMainMenu() As MenuItem
        Get
            Return m_TollTicketMainMenu
        End Get
        Set(ByVal value As MenuItem)
            m_TollTicketMainMenu = value
        End Set
    End Property

    Private m_MyTollTicketMenu As MenuItem
    Public Property MyTollTicketMenu() As MenuItem
        Get
            Return m_MyTollTicketMenu
        End Get
        Set(ByVal value As MenuItem)
            m_MyTollTicketMenu = value
        End Set
    End Property

    ''' <summary>
    ''' Set by AddOrdersAndTroublesMenu to the 'Troubles Assigned to Me' entry.
    ''' </summary>
    Private m_MyTroublesMenu As MenuItem
    Public Property MyTroublesMenuItem() As MenuItem
        Get
            Return m_MyTroublesMenu
        End Get
        Set(ByVal value As MenuItem)
            m_MyTroublesMenu = value
        End Set
    End Property

    ''' <summary>
    ''' Assigned only by AddSetManagementMenu. That method returns early when the TDM switch menu
    ''' setting is off, so this property can be Nothing.
    ''' </summary>
    Private m_SetDeviceMenuItem As MenuItem
    Public ReadOnly Property SetDeviceMenuItem() As MenuItem
        Get
            Return m_SetDeviceMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned by AddCircuitsMenu under the configured items group.
    ''' </summary>
    Private m_CircuitMenuItem As MenuItem
    Public ReadOnly Property CircuitMenuItem() As MenuItem
        Get
            Return m_CircuitMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned by AddCellPhoneMenu under the configured items group.
    ''' </summary>
    Private m_CellPhoneMenuItem As MenuItem
    Public ReadOnly Property CellPhoneMenuItem() As MenuItem
        Get
            Return m_CellPhoneMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned by AddAssignedInventory under the configured items group.
    ''' </summary>
    Private m_AssignedInventoryMenuItem As MenuItem
    Public ReadOnly Property AssignedInventoryMenuItem() As MenuItem
        Get
            Return m_AssignedInventoryMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned by AddSubscribersMenu to the listing entry keyed 'Subscriber Listings', not to the
    ''' Subscribers group above it.
    ''' </summary>
    Private m_SubscriberMenuItem As MenuItem
    Public ReadOnly Property SubscriberMenuItem() As MenuItem
        Get
            Return m_SubscriberMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned by AddAccountingMenu_AccountsAndBilling to the official billing accounts entry.
    ''' </summary>
    Private m_OfficialBillingAccountMenuItem As MenuItem
    Public ReadOnly Property OfficialBillingAccountMenuItem() As MenuItem
        Get
            Return m_OfficialBillingAccountMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Holds the call records group built by AddAccountingMenu_CallRecords; no public property
    ''' exposes it.
    ''' </summary>
    Private m_BillingCallRecordsMenuItem As MenuItem

    ''' <summary>
    ''' Assigned by AddFacilitiesMenu.
    ''' </summary>
    Private m_BuildingMenuItem As MenuItem
    Public ReadOnly Property BuildingMenuItem() As MenuItem
        Get
            Return m_BuildingMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned by AddFacilitiesMenu.
    ''' </summary>
    Private m_ConnectionMenuItem As MenuItem
    Public ReadOnly Property ConnectionMenuItem() As MenuItem
        Get
            Return m_ConnectionMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Both favorites entries are built by AddToolbarMenu under the '(Menu Toolbar)' group. That
    ''' group is flagged HideOnStandardMenu, so these items exist in the tree without getting an
    ''' explorer-bar group.
    ''' </summary>
    Private m_SystemFavoritesMenuItem As MenuItem
    Public ReadOnly Property SystemFavoritesMenuItem() As MenuItem
        Get
            Return m_SystemFavoritesMenuItem
        End Get
    End Property

    Private m_UserFavoritesMenuItem As MenuItem
    Public ReadOnly Property UserFavoritesMenuItem() As MenuItem
        Get
            Return m_UserFavoritesMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned by AddToolbarMenu to the 'User Task Schedule' entry.
    ''' </summary>
    Private m_UserTaskSchedule As MenuItem
    Public ReadOnly Property UserTaskScheduleMenuItem() As MenuItem
        Get
            Return m_UserTaskSchedule
        End Get
    End Property
    ''' <summary>
    ''' Assigned only when the search setting checked in AddToolbarMenu is on. With the setting off,
    ''' it is Nothing on a first MenuSetup call.
    ''' </summary>
    Private m_SearchResultMenuItem As MenuItem
    Public ReadOnly Property SearchResultMenuItem() As MenuItem
        Get
            Return m_SearchResultMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned in AddInventoryMenu to the Equipment entry, which shares its form with the Services
    ''' entry.
    ''' </summary>
    Private m_EquipmentMenuItem As MenuItem
    Public ReadOnly Property EquipmentMenuItem() As MenuItem
        Get
            Return m_EquipmentMenuItem
        End Get
    End Property

    ''' <summary>
    ''' Assigned in AddInventoryMenu to the Services entry.
    ''' </summary>
    Private m_ServiceMenuItem As MenuItem
    Public ReadOnly Property ServiceMenuItem() As MenuItem
        Get
            Return m_ServiceMenuItem
        End Get
    End Property

    Private m_UserList As System.Windows.Forms.Form
    Private m_ProfileList As System.Windows.Forms.Form
    Private m_ActivityLog As System.Windows.Forms.Form
    Private m_WorkCenter As System.Windows.Forms.Form

    ''' <summary>
    ''' Creates one explorer-bar group per top-level item of the tree, in the tree's index order. It
    ''' skips items the privilege check hides and items flagged HideOnStandardMenu. Each group gets
    ''' a container pane with a GroupNavControl docked to fill it and bound to the item through
    ''' NavMenu. The item points back to its group through RelatedMenuGroup. Deeper items are not
    ''' turned into groups here; they are reached through the nav control's NavMenu.
    ''' </summary>
    Public Sub BuildInfragisticsExplorerBarMenu(ByVal MainMenu As MenuMain, ByVal thisMenu As UltraExplorerBar)
        ' The root gets a GroupNavControl of its own, which is not added to any group or pane on
        ' the bar.
        MainMenu.RootMenu.RelatedMenuGroup = New GroupNavControl()

        For navSecondaryMenuCount As Integer = 0 To MainMenu.RootMenu.SubMenu.Count - 1
            ' Create the Navigation Page
            Dim SecondaryMainMenu As MenuItem = MainMenu.RootMenu.SubMenu.Item(navSecondaryMenuCount)
            ' Visibility is asked of the privilege source directly rather than read from the
            ' Hidden flag. For ordinary items both come from the same MenuItemVisible lookup on
            ' the item's key, which SetMenuPrivileges also used.
            If Not MenuItemVisible(SecondaryMainMenu) Then
                Continue For
            End If
            ' The '(Menu Toolbar)' group from AddToolbarMenu sets this flag, so it stays in the
            ' tree but gets no tab.
            If SecondaryMainMenu.HideOnStandardMenu Then Continue For

            Dim ctrl As New GroupNavControl()
            ' Binding the nav control to this item lets it show the item's children inside the
            ' group.
            ctrl.NavModel.NavMenu = SecondaryMainMenu

            ' Add Explorer Bar tab
            Dim grpExpTab As UniqueMenuGroup = BuildNewGroup(SecondaryMainMenu, thisMenu)
            SecondaryMainMenu.RelatedMenuGroup = grpExpTab
            ' An item that is visible but not enabled still gets its tab, shown disabled.
            If Not MenuItemEnabled(SecondaryMainMenu) Then
                grpExpTab.Enabled = False
            End If
            'Cause we don't have actions to link to the Nav bar
            ctrl.HideActionGroup()
            'Cause we don't have views to link to the Nav bar
            ctrl.HideViewGroup()

            ' Add the Navigation Tree Control

            'Liken the nav control to the grid and grid state
            grpExpTab.NavControl = ctrl

            ' The pane was already added to the bar in BuildNewGroup; the nav control becomes its
            ' only child here.
            grpExpTab.Container.Controls.Add(ctrl)
            ctrl.Dock = System.Windows.Forms.DockStyle.Fill

        Next

        ' Called once, after the loop, when every group has been added to the bar.
        Global.CAIRS.ControlUtilities.Storage.MenuSettings.Load(thisMenu)

    End Sub

    ''' <summary>
    ''' The three checks share one order. Offline mode decides first through
    ''' MenuItemSupportsLocalCache. Then the favorites menu is allowed, matched by reference. Any
    ''' other item is looked up in the privilege store by its Key, so changing an item's key changes
    ''' which privilege entry applies to it.
    ''' </summary>
    Public Function MenuItemEnabled(ByVal menuItem As MenuItem) As Boolean
        If Main.WorkOffline Then
            Return MenuItemSupportsLocalCache(menuItem)
        ElseIf menuItem Is menuItem.MainMenu.FavoritesMenu Then
            Return True
        Else
            Return Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.MenuItemEnabled(menuItem.Key)
        End If
    End Function

    ''' <summary>
    ''' Same decision order as MenuItemEnabled, answered by the privilege store's visibility entry
    ''' for the key.
    ''' </summary>
    Public Function MenuItemVisible(ByVal menuItem As MenuItem) As Boolean
        If Main.WorkOffline Then
            Return MenuItemSupportsLocalCache(menuItem)
        ElseIf menuItem Is menuItem.MainMenu.FavoritesMenu Then
            Return True
        Else
            Return Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.MenuItemVisible(menuItem.Key)
        End If
    End Function

    ''' <summary>
    ''' Same decision order again, answered by the availability entry. SetMenuPrivileges uses the
    ''' same availability lookup to set Disabled.
    ''' </summary>
    Public Function MenuItemAvailable(ByVal menuItem As MenuItem) As Boolean
        If Main.WorkOffline Then
            Return MenuItemSupportsLocalCache(menuItem)
        ElseIf menuItem Is menuItem.MainMenu.FavoritesMenu Then
            Return True
        Else
            Return Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.MenuItemAvailable(menuItem.Key)
        End If
    End Function

    Private Function MenuItemSupportsLocalCache(ByVal menuItem As MenuItem) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Builds a control-container group that is keyed and captioned from the menu item. It gives
    ''' the group a new UltraExplorerBarContainerControl as its container and adds both the pane and
    ''' the group to the bar. The small header image is set only when the item has a picture.
    ''' </summary>
    Private Function BuildNewGroup(ByVal menuItem As MenuItem, ByVal thisMenu As UltraExplorerBar) As UniqueMenuGroup
        ' use a controlgroup [vb.net]
        Dim pane As New UltraExplorerBarContainerControl
        Dim grpBaseMenu As New UniqueMenuGroup(menuItem.Key)
        grpBaseMenu.MenuItem = menuItem

        ' The pane is added to the bar's Controls before the group is added to Groups, so both
        ' belong to the same bar when the group takes it as Container.
        thisMenu.Controls.Add(pane)
        grpBaseMenu.Text = menuItem.Name
        If menuItem.MenuImage IsNot Nothing Then grpBaseMenu.Settings.AppearancesSmall.HeaderAppearance.Image = menuItem.MenuImage
        grpBaseMenu.Container = pane
        ' ControlContainer style makes the group show the pane assigned as its Container instead
        ' of a list of items.
        grpBaseMenu.Settings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        thisMenu.Groups.Add(grpBaseMenu)
        Return grpBaseMenu
    End Function

    ' Creates Ultra Toolbar tool buttons to match infragistics action items
    ' and populates the specified toolbar tools collection.
    Public Shared Sub CreateTools(ByVal p_ultraToolBarManager As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal p_actionItems As ActionItemCollection)
        ' Adds one ButtonTool per action item, in collection order. Each tool copies the action's
        ' key, text, image indexes and enabled and visible state. Tools are added to the manager's
        ' Tools collection only and are not placed on any toolbar here. The method is Shared, so
        ' it needs no menu instance.
        For Each actionItem As ActionItem In p_actionItems
            p_ultraToolBarManager.Tools.Add(CreateButtonTool(actionItem.ActionKey, actionItem.Text, actionItem.ImageIndexSmall, actionItem.ImageIndexLarge, actionItem.Enabled, actionItem.Visible))
        Next
    End Sub

    ' Creates a tool button for the specified action.
    Private Shared Function CreateButtonTool(ByVal p_key As String, _
                              ByVal p_caption As String, _
                              ByVal p_smallImageIndex As Integer, _
                              ByVal p_largeImageIndex As Integer, _
                              ByVal p_enabled As Boolean, _
                              ByVal p_visible As Boolean) As Infragistics.Win.UltraWinToolbars.ButtonTool

        ' The tool key is the ActionKey handed in by CreateTools.
        Dim buttonToolNew As New Infragistics.Win.UltraWinToolbars.ButtonTool(p_key)

        ' set min properties
        buttonToolNew.SharedProps.Caption = p_caption

        ' Enabled
        buttonToolNew.SharedProps.Enabled = p_enabled

        ' Visible
        buttonToolNew.SharedProps.Visible = p_visible

        ' A negative index means no image. An index of 0 or more is stored as the appearance
        ' image, which the toolbar treats as an index into its image list rather than a picture.
        If p_smallImageIndex >= 0 Then
            buttonToolNew.SharedProps.AppearancesSmall.Appearance.Image = p_smallImageIndex
        End If

        If p_largeImageIndex >= 0 Then
            buttonToolNew.SharedProps.AppearancesLarge.Appearance.Image = p_largeImageIndex
        End If

        Return buttonToolNew

    End Function

    ''' <summary>
    ''' Builds a fresh MenuMain on each call. Besides returning the tree, it overwrites this
    ''' instance's item fields with items of the new tree. Items gated off by settings leave their
    ''' fields as they were before the call rather than resetting them to Nothing.
    ''' </summary>
    Public Function MenuSetup() As MenuMain
        Dim ObjMainMenu As New MenuMain

        ObjMainMenu.RootMenu.Key = "cairs"
        ObjMainMenu.RootMenu.Name = "Home"
        ' Command() returns the program's command-line arguments. Only an exact 'HomeMenu' selects
        ' the home-menu form for the root; any other text, or none, selects FrmSubMenu.
        If Command() = "HomeMenu" Then
            ObjMainMenu.RootMenu.FormType = GetType(FrmHomeMenu)
        Else
            ObjMainMenu.RootMenu.FormType = GetType(FrmSubMenu)
        End If
        ' The class name is taken from whichever type was chosen above, so the two always agree.
        ObjMainMenu.RootMenu.FormClassName = ObjMainMenu.RootMenu.FormType.FullName
        ObjMainMenu.RootMenu.Expanded = True

        ' Favorites come first and are filled from the user's saved favorites.
        AddFavoritesMenu(ObjMainMenu)

        ' These calls add the top-level branches in order. BuildInfragisticsExplorerBarMenu walks
        ' the root's children by index, so this order becomes the tab order of the explorer bar.
        ' The toolbar branch is added last and is skipped there.
        AddConfiguredItemMenu(ObjMainMenu.RootMenu)
        AddOrdersAndTroublesMenu(ObjMainMenu.RootMenu)
        AddSubscribersMenu(ObjMainMenu.RootMenu)
        AddInventoryMenu(ObjMainMenu.RootMenu)
        AddAccountingMenu(ObjMainMenu.RootMenu)
        AddFacilitiesMenu(ObjMainMenu.RootMenu)
        AddSwitchesMenu(ObjMainMenu.RootMenu)
        AddDirectoryMenu(ObjMainMenu.RootMenu)
        AddSystemSettingsMenu(ObjMainMenu.RootMenu)
        AddToolbarMenu(ObjMainMenu.RootMenu)

        ' Finalizing comes after every item is added, and privileges are applied after that, so
        ' SetMenuPrivileges sees the whole finished tree.
        ObjMainMenu.FinalizeMenuSetup()
        CAIRSMenuKeyboardShorcut.Init()

        ' Starts at the root and recurses through every submenu.
        SetMenuPrivileges(ObjMainMenu, ObjMainMenu.RootMenu)

        Return ObjMainMenu
    End Function

    ''' <summary>
    ''' Marks an item Disabled when the privilege store says it is not available, and Hidden when it
    ''' is not visible, then does the same for each child. The root and the favorites menu are
    ''' matched by reference and left unmarked, but their children are still checked. Flags are only
    ''' set to True here and never cleared, so running it twice on the same tree cannot re-enable an
    ''' item.
    ''' </summary>
    Private Sub SetMenuPrivileges(ByVal ObjMainMenu As MenuMain, ByVal whichMenu As MenuItem)
        If ObjMainMenu.RootMenu Is whichMenu Then
        ElseIf ObjMainMenu.FavoritesMenu Is whichMenu Then
        Else
            If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.MenuItemAvailable(whichMenu.Key) Then
                whichMenu.Disabled = True
            End If
            If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.MenuItemVisible(whichMenu.Key) Then
                whichMenu.Hidden = True
            End If
        End If
        ' An item may have no SubMenu collection at all, and the recursion stops there.
        If whichMenu.SubMenu Is Nothing Then Exit Sub
        With whichMenu.SubMenu
            For Each SingleItem As MenuItem In .MenuList
                SetMenuPrivileges(ObjMainMenu, SingleItem)
            Next
        End With
    End Sub
    ' =====================================================================================
    ' DO NOT DELETE - THIS IS USED to create code for the WebMenu search system.
    ' Any changes made to this menu could affect the code in the menu.vb file in the SearchForCommon project for the WebApp.
    ' =====================================================================================
    Private Sub CairsMenuCodeGeneratorForWebCommon(ByVal ObjMainMenu As MenuMain)
        ' Writes VB source to the debug output that rebuilds the menu tree as nested Menu objects,
        ' wrapped in a #Region block. DebugPrintNode emits the generated Subs, starting with the
        ' root under the path name 'Cairs'.
        Debug.Print("#Region ""Generated Code for CAIRS menu""")
        Debug.Print("' Code generated on " & DateTime.Now)
        Debug.Print("' Location: C:\_Code\SOLUTIONS\CAIRS\4.0.12\UI\CAIRS\Code\Menu and Startup\Menu_Object\CAIRSMenu.vb, CairsMenuCodeGeneratorForWebCommon()")
        DebugPrintNode(ObjMainMenu.RootMenu, "Cairs")
        Debug.Print("#End Region")
    End Sub
    ''' <summary>
    ''' Emits the Sub for one node, then the Subs for its children that have children of their own,
    ''' depth first. The Sub for a node creates one Menu per child with its key, caption and
    ''' description and adds it to node.SubMenus. It then calls the child Subs. Example: under path
    ''' 'Cairs', a child keyed 'Orders/Troubles' becomes variable mnuOrders_Troubles and is filled
    ''' by Add_Cairs_Orders_Troubles_Menu.
    ''' </summary>
    Private Sub DebugPrintNode(ByVal node As MenuItem, ByVal path As String)
        Dim mnuVarName As String

        ' The Sub name comes from the path, so distinct items need paths that stay distinct after
        ' key formatting.
        Debug.Print("" & vbCrLf & "Private Shared Sub " & FormatSubName(path) & "(node As Menu)")
        Debug.Print("" & vbTab & "With node.SubMenus")
        ' First pass: declare and add a Menu for every child. A blank line separates the children,
        ' except after the last one.
        For i As Integer = 0 To node.SubMenu.Count - 1
            Dim child As MenuItem = node.SubMenu(i)
            mnuVarName = "mnu" & FormatMenuKey(child.Key)
            Debug.Print("" & vbTab & "" & vbTab & "Dim " & mnuVarName & " As Menu = New Menu() With {.Key=""" & Unique.Utilities.StringManip.ObjectToString(child.Key) & """, .Caption=""" & Unique.Utilities.StringManip.ObjectToString(child.Name) & """, .Description=""" & Unique.Utilities.StringManip.ObjectToString(child.Description) & """, .SubMenus = New List(Of Menu)}")
            Debug.Print("" & vbTab & "" & vbTab & ".Add(" & mnuVarName & ")")
            If i <> node.SubMenu.Count - 1 Then Debug.Print("")
        Next
        ' Second pass: call the generated Sub of each child that has children. isFirst puts one
        ' blank line before the first such call, and none when there are no such calls.
        Dim isFirst As Boolean = True
        For i As Integer = 0 To node.SubMenu.Count - 1
            Dim child As MenuItem = node.SubMenu(i)
            If child.SubMenu.Count > 0 Then
                If isFirst Then
                    Debug.Print("")
                    isFirst = False
                End If
                Dim childName As String = FormatMenuKey(child.Key)
                Dim newPath As String = path & "_" & childName
                mnuVarName = "mnu" & childName
                Debug.Print("" & vbTab & "" & vbTab & "" & FormatSubName(newPath) & "(" & mnuVarName & ")")
            End If
        Next
        Debug.Print("" & vbTab & "End With")
        Debug.Print("End Sub")
        ' Third pass, after End Sub has been written: recurse so each child's Sub follows this one
        ' in the output.
        For i As Integer = 0 To node.SubMenu.Count - 1
            Dim child As MenuItem = node.SubMenu(i)
            If child.SubMenu.Count > 0 Then
                Dim newPath As String = path & "_" & FormatMenuKey(child.Key)
                DebugPrintNode(child, newPath)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes spaces and turns / - &amp; ( ) into underscores so a key can be part of a VB
    ''' identifier. Example: 'Authorization Codes (accounting)' becomes
    ''' 'AuthorizationCodes_accounting_'. Other characters pass through unchanged. Keys such as
    ''' 'A-B' and 'A/B' map to the same text, which gives duplicate variable and Sub names.
    ''' </summary>
    Private Function FormatMenuKey(ByVal key As String) As String
        Dim result As String = key.Replace(" ", "").Replace("/", "_").Replace("-", "_").Replace("&", "_").Replace("(", "_").Replace(")", "_")
        Return result
    End Function
    ''' <summary>
    ''' Example: 'Cairs_Orders_Troubles' becomes 'Add_Cairs_Orders_Troubles_Menu'.
    ''' </summary>
    Private Function FormatSubName(ByVal path As String) As String
        Return ("Add_" & path & "_Menu")
    End Function
    ''' <summary>
    ''' Creates the favorites menu on the MenuMain, then adds one FavoriteMenuItem per saved
    ''' favorite, in the saved order.
    ''' </summary>
    Private Sub AddFavoritesMenu(ByVal mainMenu As MenuMain)
        mainMenu.NewFavoritesMenu(GetType(FrmSubMenu), My.Resources.Images.Favorites_24)
        Dim favMenu As FavoriteMenuModel = Unique.Framework.SystemSetting.Data.ApplicationData.UserSettings.GetMenuFavorites
        ' The null-conditional check covers both a missing favorites model and a model without a
        ' list. In either case the favorites menu stays empty.
        If favMenu?.List Is Nothing Then Return
        Dim thisMenuItem As FavoriteMenuItem
        For Each favMenuItem As FavoriteMenuModel.FavoriteMenuItem In favMenu.List
            thisMenuItem = New FavoriteMenuItem(mainMenu, favMenuItem.Key, favMenuItem.Caption)
            ' Parent is set before the item is added to the favorites menu's submenus.
            thisMenuItem.Parent = mainMenu.FavoritesMenu
            mainMenu.FavoritesMenu.AddSubMenu(thisMenuItem)
        Next
    End Sub
    ''' <summary>
    ''' Writes an outline of the tree below the root to a fixed text file. Any earlier content is
    ''' replaced because append is False. The root itself is not written; each top-level item starts
    ''' at indentation level 0.
    ''' </summary>
    Private Sub SaveMenuToFile(ByVal ObjMainMenu As MenuMain)
        Dim myFile As System.IO.StreamWriter

        'Add rename the file to your own file location.
        myFile = Microsoft.VisualBasic.FileIO.FileSystem.OpenTextFileWriter("c:\cairsmenu.txt", False)
        Dim ThisMenu As MenuItem
        ' Iterates by key and fetches each item by that key.
        For Each key As String In ObjMainMenu.RootMenu.SubMenu.Keys
            ThisMenu = ObjMainMenu.RootMenu.SubMenu(key)
            SaveMenuToFile_DoSave(ThisMenu, myFile, 0)
        Next
        myFile.Close()
    End Sub
    ''' <summary>
    ''' Writes one line per item, with four spaces per level followed by '* ' and the name, then
    ''' recurses into the children. Example: the Orders group under Orders/Troubles is written as '
    ''' * Orders'.
    ''' </summary>
    Private Sub SaveMenuToFile_DoSave(ByVal menuItem As MenuItem, ByVal fileWriter As System.IO.StreamWriter, ByVal indentationLevel As Integer)
        Dim thisText As String

        'Add any properties that you want in your text file or change the existing properties.
        thisText = Space(indentationLevel * 4) & "*" & Space(1) & menuItem.Name
        fileWriter.WriteLine(thisText)
        Dim ThisMenu As MenuItem
        For Each key As String In menuItem.SubMenu.Keys
            ThisMenu = menuItem.SubMenu(key)
            SaveMenuToFile_DoSave(ThisMenu, fileWriter, indentationLevel + 1)
        Next
    End Sub

    ''' <summary>
    ''' Adds a Traffic &amp; Alarms group with one child keyed 'Traffic'. AddSwitchesMenu adds its
    ''' own entry with the same key and form, so both answer to the same privilege entry.
    ''' </summary>
    Public Sub AddTrafficMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            'Traffic within the system is viewed at the Traffic and Alarms Menu.
            Dim mnuTrafficAlarmRoot As MenuItem = .AddSubMenu("Traffic & Alarms", "TrafficAlarms", "", False, My.Resources.Images.org_24, 0, "", "")
            With mnuTrafficAlarmRoot
                .Description = "View switch traffic and alarms."
                Dim mnu As MenuItem
                mnu = .AddSubMenu("Traffic & Alarms", "Traffic", GetType(FrmAlarmsMenu), False, My.Resources.Images.org_24, 0, "", "")
                mnu.Description = "View the switch traffic and alarms"
            End With
        End With
    End Sub

    Public Sub AddToolbarMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            ' The numbers 0 and the two empty strings at the end of these calls are the same fixed
            ' arguments the private AddSubMenu helper passes.
            Dim mnuToolbarRoot As MenuItem = .AddSubMenu("(Menu Toolbar)", "MenuToolbar", GetType(FrmSubMenu), False, My.Resources.Images.Subscribers_24, 0, "", "")
            With mnuToolbarRoot
                ' Checked in BuildInfragisticsExplorerBarMenu to keep this group off the explorer
                ' bar. SetMenuPrivileges still processes this group and its children.
                .HideOnStandardMenu = True
                ' System and user favorites open the same form. They differ in the numeric
                ' argument, 0 and 1, and in which RelatedActions provider they use; the system
                ' entry gets the admin action set.
                m_SystemFavoritesMenuItem = .AddSubMenu("System Favorites", "SystemFavorites", GetType(FrmFavoritesMenu), False, Nothing, 0, "", "")
                m_SystemFavoritesMenuItem.RelatedActions = AddressOf FrmFavoritesMenu.RelatedAdminActions
                m_UserFavoritesMenuItem = .AddSubMenu("User Favorites", "UserFavorites", GetType(FrmFavoritesMenu), False, Nothing, 1, "", "")
                m_UserFavoritesMenuItem.RelatedActions = AddressOf FrmFavoritesMenu.RelatedActions
                ' The key here contains spaces, like the caption, and privileges are looked up by
                ' this exact text.
                m_UserTaskSchedule = .AddSubMenu("User Task Schedule", "User Task Schedule", GetType(CAIRSMenuForm), False, Nothing, 0, "", "")
                ' Custom Reports passes an empty string where a form type would go and supplies
                ' its actions through ReportActions.
                Dim reportMenuItem As MenuItem = .AddSubMenu("Custom Reports", "Custom Reports", String.Empty, False, Nothing, 0, "", "")
                reportMenuItem.RelatedActions = AddressOf ReportActions
                ' Search Results exists only with the search setting on. Otherwise
                ' SearchResultMenuItem is not assigned by this call.
                If Unique.Framework.SystemSetting.Category.SOLR.EnableSOLRSearch() Then
                    m_SearchResultMenuItem = .AddSubMenu("Search Results", "SearchResult", GetType(FrmSearchResultMenu), False, Nothing, 0, "", "")
                    m_SearchResultMenuItem.Description = "Search engine results page."
                End If
                ' Messenger, like Custom Reports, carries actions without a form type.
                Dim chatMenuItem As MenuItem = .AddSubMenu("Messenger", "Messenger", String.Empty, False, Nothing, 0, "", "")
                chatMenuItem.RelatedActions = AddressOf FrmInstantMessengerMain.RelatedActions
            End With
        End With
    End Sub
    ''' <summary>
    ''' Supplies the actions for Custom Reports: a security group wrapped around a new
    ''' ReportTemplate action, created afresh on each call.
    ''' </summary>
    Private Function ReportActions() As IActionSecurityGroup
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.ReportTemplate)
    End Function

    ''' <summary>
    ''' Adds the Accounting group and fills it through five helpers. Their call order below is the
    ''' order of the group's children.
    ''' </summary>
    Public Sub AddAccountingMenu(ByVal rootMenu As MenuItem)
        Dim mnuAccounting As MenuItem = AddSubMenu(rootMenu, New Accounting, GetType(FrmSubMenu), False, My.Resources.Images.Billing_24)
        With mnuAccounting
            AddAccountingMenu_AccountsAndBilling(mnuAccounting)
            AddAccountingMenu_Reports(mnuAccounting)
            AddAccountingMenu_CallRecords(mnuAccounting)
            AddAccountingMenu_VendorInvoicesAndMedia(mnuAccounting)
            AddAccountingMenu_AuthorizationCodes(mnuAccounting)
        End With
    End Sub

    ''' <summary>
    ''' Builds the expanded vendor invoices and media group. Its contents depend on two settings.
    ''' The vendor media import option text decides the basic and advanced import entries. 'Use
    ''' Enhanced Customer Codes' swaps the charge summary entry for the two rejected-record entries.
    ''' </summary>
    Public Sub AddAccountingMenu_VendorInvoicesAndMedia(ByVal rootMenu As MenuItem)
        Dim mnu As MenuItem

        Dim mnuVendorInvoicesandMediaImportsRoot As MenuItem = AddSubMenu(rootMenu, New VendorInvoicesandMedia, GetType(FrmSubMenu), True, My.Resources.Images.VMI_24)
        With mnuVendorInvoicesandMediaImportsRoot

            mnu = AddSubMenu(mnuVendorInvoicesandMediaImportsRoot, New VendorInvoices, GetType(FrmVendorInvoiceMenu), False, My.Resources.Images.MediaImport_24)
            mnu.RelatedActions = AddressOf FrmVendorInvoiceMenu.RelatedActions

            mnu = AddSubMenu(mnuVendorInvoicesandMediaImportsRoot, New CallDetail, GetType(FrmCallDetailMenu), False, My.Resources.Images.Calls_24)
            mnu.RelatedActions = AddressOf FrmCallDetailMenu.RelatedActions


            mnu = AddSubMenu(mnuVendorInvoicesandMediaImportsRoot, New CallCharges, GetType(FrmCallChargesMenu), False, My.Resources.Images.UCE_Rates_24)
            mnu.RelatedActions = AddressOf FrmCallChargesMenu.RelatedActions

            ' This is a workaround since currently the system setting won't get serialized on the client in v4.0
            Dim setting As String = GetUseAdvancedMediaImport()

            ' The same upper-cased setting text is handed to both ShowAdvancedMenu and
            ' ShowBasicMenu. Which combination of entries appears is decided inside that helper.
            Dim vmiSettings As New Unique.CAIRS.Common.SysSettings.ValueHelper.UseAdvancedMediaImport
            If vmiSettings.ShowAdvancedMenu(setting) Then
                ' These two import entries use literal captions and keys instead of a MenuBase
                ' descriptor, so their descriptions are set by hand.
                mnu = .AddSubMenu("Advanced Vendor Media Import", "Advanced Vendor Media Import", GetType(FrmVendorMediaImportMenu), False, My.Resources.Images.MediaImport_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmVendorMediaImportMenu.RelatedActions
                mnu.Description = "Advanced form of VMI."
            End If

            If vmiSettings.ShowBasicMenu(setting) Then
                mnu = .AddSubMenu("Vendor Media Import", "Vendor Media Import", GetType(FrmVendorMediaGroupListMenu), False, My.Resources.Images.MediaImport_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmVendorMediaImportMenu.RelatedActions
                mnu.Description = "Import third party charges, one-time charges, and recurring charges (for a single billing period) into the system."
            End If

            ' Evaluated through the property, which reads the setting afresh.
            If UseEnhancedCustomerCodes Then
                mnu = AddSubMenu(mnuVendorInvoicesandMediaImportsRoot, New RejectedImportedCalls, GetType(FrmImportedRejectedCallsMenu), False, My.Resources.Images.Missing_Extension_24)
                mnu.RelatedActions = AddressOf FrmImportedRejectedCallsMenu.RelatedActions

                mnu = AddSubMenu(mnuVendorInvoicesandMediaImportsRoot, New RejectedCallCharges, GetType(FrmImportedRejectedCallChargesMenu), False, My.Resources.Images.Rejected_Calls_24)
                mnu.RelatedActions = AddressOf FrmImportedRejectedCallChargesMenu.RelatedActions
            Else

                mnu = AddSubMenu(mnuVendorInvoicesandMediaImportsRoot, New VendorInvoiceChargeSummary, GetType(FrmVendorInvoiceAllChargeSummaryMenu), False, My.Resources.Images.Billing_24)
                mnu.RelatedActions = AddressOf FrmVendorInvoiceAllChargeSummaryMenu.RelatedActions
            End If

            ' The template entry is added in every case, after the conditional entries.
            mnu = AddSubMenu(mnuVendorInvoicesandMediaImportsRoot, New VendorMediaTemplate, GetType(FrmVendorMediaTemplateMenu), False, My.Resources.Images.MediaImportTemplate_24)
            mnu.RelatedActions = AddressOf FrmVendorMediaTemplateMenu.RelatedActions
        End With
    End Sub

    Public Sub AddAccountingMenu_Reports(ByVal rootMenu As MenuItem)
        ' Entries built from descriptors take caption, key and description from them. The entries
        ' built with literal captions set their description directly.
        Dim mnuAccountingReports As MenuItem = AddSubMenu(rootMenu, New AccountingReports, GetType(FrmSubMenu), True, My.Resources.Images.Reports_24)
        ' Registers an extra spoken phrase for this group.
        mnuAccountingReports.AddVoiceCommands(New String() {"accounting reports"})
        With mnuAccountingReports
            Dim mnu As MenuItem = .AddSubMenu("Billing Reports", "Billing Reports", GetType(FrmBillingReportMenu), False, My.Resources.Images.Bill_Setup_24, 0, "", "")
            mnu.RelatedActions = AddressOf FrmBillingReportMenu.RelatedActions
            mnu.Description = "Run reports on billing information."
            mnu = AddSubMenu(mnuAccountingReports, New UnofficialBillSummarybyNumber, GetType(FrmUnofficialBillSummaryByNumberMenu), False, My.Resources.Images.Summary_by_Num_24)
            mnu.RelatedActions = AddressOf FrmUnofficialBillSummaryByNumberMenu.RelatedActions
            mnu = AddSubMenu(mnuAccountingReports, New UnofficialBillSummarybySubscriber, GetType(FrmUnofficialBillSummaryBySubscriberMenu), False, My.Resources.Images.Summary_by_Sub_24)
            mnu.RelatedActions = AddressOf FrmUnofficialBillSummaryBySubscriberMenu.RelatedActions
            mnu = AddSubMenu(mnuAccountingReports, New FinancialSummary, GetType(FrmBillingFinancialSummaryMenu), False, My.Resources.Images.Finance_Sum_24)
            mnu.RelatedActions = AddressOf FrmBillingFinancialSummaryMenu.RelatedActions

            mnu = .AddSubMenu("Rejected Authorization Codes", "Rejected Authorization Codes", GetType(FrmMissingUnbilledAuthcodeMenu), False, My.Resources.Images.Unbilled_AuthCode_24, 0, "", "")
            mnu.RelatedActions = AddressOf FrmMissingUnbilledAuthcodeMenu.RelatedActions
            mnu.Description = "View rejected unbilled authorization codes."

            mnu = AddSubMenu(mnuAccountingReports, New PaymentHistory, GetType(FrmPaymentHistoryMenu2), False, My.Resources.Images.Accounts_Configuration_24)
            mnu.RelatedActions = AddressOf FrmPaymentHistoryMenu.RelatedActions

            mnu = AddSubMenu(mnuAccountingReports, New BilledEquipmentandServiceSummary, GetType(FrmBillingReportEquipmentSummaryMenu), False, My.Resources.Images.Eq_Ser_Sum_24)
            mnu.RelatedActions = AddressOf FrmBillingReportEquipmentSummaryMenu.RelatedActions

            mnu = AddSubMenu(mnuAccountingReports, New BilledInventory, GetType(FrmBilledInventoryDetailSummaryMenu), False, My.Resources.Images.Bill_Inventory_24)
            mnu.RelatedActions = AddressOf FrmBilledInventoryDetailSummaryMenu.RelatedActions

            ' Bill certification is a report entry of its own and is also the parent of the
            ' certified and uncertified flat lists added below it.
            Dim mnuBillCert As MenuItem = AddSubMenu(mnuAccountingReports, New BillCertification, GetType(Frm_BillingCombinedCertifiedUncertifiedBillsMenu), False, My.Resources.Images.Bill_Cert_24)
            mnuBillCert.RelatedActions = AddressOf Frm_BillingCombinedCertifiedUncertifiedBillsMenu.RelatedActions

            mnu = AddSubMenu(mnuBillCert, New CertifiedBillsFlatList, GetType(Frm_BillingCertifiedBillsMenu), False, My.Resources.Images.Bill_Cert_24)
            mnu.RelatedActions = AddressOf Frm_BillingCertifiedBillsMenu.RelatedActions

            mnu = AddSubMenu(mnuBillCert, New UncertifiedBillsFlatList, GetType(Frm_BillingUncertifiedBillsMenu), False, My.Resources.Images.Bill_Cert_24)
            mnu.RelatedActions = AddressOf Frm_BillingUncertifiedBillsMenu.RelatedActions

        End With

    End Sub

    ''' <summary>
    ''' Returns False when the setting is absent. When it is True, AddAccountingMenu_CallRecords
    ''' leaves out the Rejected Calls entry.
    ''' </summary>
    Private Function UpdateCallRecordUsingDirectoryLine() As Boolean
        Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Update_CallRecords_from_DirectoryLine", False)
    End Function

    ''' <summary>
    ''' Builds three expanded groups under Accounting: official accounting, unofficial accounting
    ''' and accounting tools. The official and unofficial account lists use the same form. They are
    ''' told apart by the numeric argument, 1 and 0, and by the Official or UnOfficial
    ''' related-actions provider.
    ''' </summary>
    Public Sub AddAccountingMenu_AccountsAndBilling(ByVal rootMenu As MenuItem)

        Dim mnuOfficialAccountTreeRoot As MenuItem = AddSubMenu(rootMenu, New OfficialAccounting, GetType(FrmSubMenu), True, My.Resources.Images.Accounts_24)

        ' The descriptor supplies only caption, key and description. The item is added directly so
        ' the numeric argument can be 1 instead of the helper's 0.
        Dim temp As New OfficialAccounts
        m_OfficialBillingAccountMenuItem = mnuOfficialAccountTreeRoot.AddSubMenu(temp.Caption, temp.DBKey, GetType(FrmBillingAccountSummaryMenu), False, My.Resources.Images.Accounts_24, 1, "", "")

        m_OfficialBillingAccountMenuItem.RelatedActions = AddressOf FrmBillingAccountSummaryMenu.RelatedActionsOfficial
        m_OfficialBillingAccountMenuItem.Description = temp.Description
        ' ShowChildrenInPreviewMenu is set on both account lists.
        m_OfficialBillingAccountMenuItem.ShowChildrenInPreviewMenu = True

        Dim unofficialAcct As UnofficialAccounting
        unofficialAcct = New UnofficialAccounting
        Dim mnuUnofficialAccountTreeRoot As MenuItem = AddSubMenu(rootMenu, unofficialAcct, GetType(FrmSubMenu), True, My.Resources.Images.Subscriber_24)
        mnuUnofficialAccountTreeRoot.Description = unofficialAcct.Description


        Dim unofficialAccts As New UnofficialAccounts
        Dim mnuUnofficialAccount As MenuItem = mnuUnofficialAccountTreeRoot.AddSubMenu(unofficialAccts.Caption, unofficialAccts.DBKey, GetType(FrmBillingAccountSummaryMenu), False, My.Resources.Images.Unoff_Acct_24, 0, "", "")
        mnuUnofficialAccount.RelatedActions = AddressOf FrmBillingAccountSummaryMenu.RelatedActionsUnOfficial

        mnuUnofficialAccount.Description = unofficialAccts.Description
        mnuUnofficialAccount.ShowChildrenInPreviewMenu = True

        Dim mnu As MenuItem
        mnu = AddSubMenu(mnuOfficialAccountTreeRoot, New FiscalYear, GetType(FrmFiscalYearMenu), False, My.Resources.Images.Accounts_24)
        mnu.RelatedActions = AddressOf FrmFiscalYearMenu.RelatedActions

        ' Each of the next three helpers is called once per account type, so the official and
        ' unofficial groups get parallel entries. The official variants may add more or fewer
        ' entries depending on the billing-system settings.
        AddBillingMenu_AddBillCycle(mnuOfficialAccountTreeRoot, Schema.BillingAccount.Account_Type.Official)
        AddBillingMenu_AddBillCycle(mnuUnofficialAccountTreeRoot, Schema.BillingAccount.Account_Type.UnOfficial)

        AddBillingMenu_AddBillSummary(mnuOfficialAccountTreeRoot, Schema.BillingAccount.Account_Type.Official)
        AddBillingMenu_AddBillSummary(mnuUnofficialAccountTreeRoot, Schema.BillingAccount.Account_Type.UnOfficial)


        AddBillingMenu_ConfiguredItemByAccount(mnuOfficialAccountTreeRoot, Schema.BillingAccount.Account_Type.Official)
        AddBillingMenu_ConfiguredItemByAccount(mnuUnofficialAccountTreeRoot, Schema.BillingAccount.Account_Type.UnOfficial)
        ' Funded Program appears only under official accounting and only with that setting on.
        ' AddSystemSettingsMenu_BillingSettings checks the same setting for its import template
        ' entry.
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Funded Program", False) Then
            mnu = AddSubMenu(mnuOfficialAccountTreeRoot, New FundedProgram, GetType(FrmBillingFundedProgramMenu), False, My.Resources.Images.Accounts_24)
            mnu.RelatedActions = AddressOf FrmBillingFundedProgramMenu.RelatedActions
        End If

        ' Both branches add an item from the same CustomerCodesKey descriptor. The key and caption
        ' therefore stay the same, and only the form and actions change with the setting.
        If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            mnu = AddSubMenu(mnuOfficialAccountTreeRoot, New CustomerCodesKey, GetType(FrmCustomerCodeEnhancedMenu), False, My.Resources.Images.DataFillApply24)
            mnu.RelatedActions = AddressOf FrmCustomerCodeEnhancedMenu.RelatedActions
        Else
            mnu = AddSubMenu(mnuOfficialAccountTreeRoot, New CustomerCodesKey, GetType(FrmCustomerCodeMenu), False, My.Resources.Images.DataFillApply24)
            mnu.RelatedActions = AddressOf FrmCustomerCodeMenu.RelatedActions
        End If

        Dim vendorInvoice As New VendorInvoices
        ' The caption and key here are literal rather than the VendorInvoices descriptor's. This
        ' entry therefore has its own privilege key, separate from the vendor invoices entry in
        ' the media imports group; only the description is borrowed.
        mnu = mnuOfficialAccountTreeRoot.AddSubMenu("Vendor Invoice", "Vendor Invoices Official Accounting", GetType(FrmVendorInvoiceMenu), False, My.Resources.Images.MediaImport_24, 0, "", "")
        mnu.RelatedActions = AddressOf FrmVendorInvoiceMenu.RelatedActions
        mnu.Description = vendorInvoice.Description

        Dim mnuAccountingToolsRoot As MenuItem = AddSubMenu(rootMenu, New AccountingTools, GetType(FrmSubMenu), True, My.Resources.Images.Accounts_24)

        ' Bulk accounts change is offered only when enhanced customer codes are off.
        If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            mnu = AddSubMenu(mnuAccountingToolsRoot, New BulkAccountsChange, GetType(FrmReassignAccountsRequestList), False, My.Resources.Images.BA_Reassign_24)
            mnu.RelatedActions = AddressOf FrmReassignAccountsRequestList.RelatedActions
        End If
        mnu = AddSubMenu(mnuAccountingToolsRoot, New PaymentImport, GetType(Frm_ImportPaymentMenu), False, My.Resources.Images.MediaImport_32)
        mnu.RelatedActions = AddressOf Frm_ImportPaymentMenu.RelatedActions

    End Sub

    ''' <summary>
    ''' Adds the authorization codes entry under Accounting with its own key, 'Authorization Codes
    ''' (accounting)'. AddAuthCodeMenu adds one under configured items keyed by the descriptor. The
    ''' two share caption and form but are granted separately. Four spoken phrases are registered
    ''' for this one.
    ''' </summary>
    Public Sub AddAccountingMenu_AuthorizationCodes(ByVal rootMenu As MenuItem)

        Dim auth As New AuthorizationCodes
        Dim mnuAuthorizationCodes As MenuItem = rootMenu.AddSubMenu(auth.Caption, "Authorization Codes (accounting)", GetType(FrmAuthCodeMenu), False, My.Resources.Images.Auth_Code_Security_24, 0, "", "")
        mnuAuthorizationCodes.RelatedActions = AddressOf FrmAuthCodeMenu.RelatedActions
        mnuAuthorizationCodes.Description = auth.Description
        mnuAuthorizationCodes.AddVoiceCommands(New String() {"accounting authorization codes", "accounting auth codes", "auth codes under accounting", "authorization codes under accounting"})
    End Sub

    Public Sub AddAccountingMenu_CallRecords(ByVal rootMenu As MenuItem)
        ' Builds the expanded call records group and keeps it in m_BillingCallRecordsMenuItem so
        ' the entries below can be hung from it.
        m_BillingCallRecordsMenuItem = AddSubMenu(rootMenu, New CallsMediaImports, GetType(FrmSubMenu), True, My.Resources.Images.Active_Call_24)

        Dim mnu As MenuItem = AddSubMenu(m_BillingCallRecordsMenuItem, New ActiveCalls, GetType(FrmActiveCallsMenu), False, My.Resources.Images.Active_Call_24)
        mnu.RelatedActions = AddressOf FrmActiveCallsMenu.RelatedActions

        ' The active call reports entry exists only in debug mode.
        If Main.DebugMode Then
            mnu = m_BillingCallRecordsMenuItem.AddSubMenu("Active Call Reports (debug)", "Active Call Reports", GetType(FrmActiveCallReportMenu), False, My.Resources.Images.Active_Calls_24, 0, "", "")
            mnu.RelatedActions = AddressOf FrmActiveCallReportMenu.RelatedActions
            mnu.Description = "View current call information to include call type, count, duration, cost, etc."
        End If

        mnu = AddSubMenu(m_BillingCallRecordsMenuItem, New RepriceCallsRequests, GetType(FrmRepriceCallsRequestList), False, My.Resources.Images.Reprice_Calls_24)
        mnu.RelatedActions = AddressOf FrmRepriceCallsRequestList.RelatedActions

        mnu = AddSubMenu(m_BillingCallRecordsMenuItem, New ArchivedCalls, GetType(FrmArchivedCallsMenu), False, My.Resources.Images.Archive_Call_24)
        mnu.RelatedActions = AddressOf FrmArchivedCallsMenu.RelatedActions

        mnu = m_BillingCallRecordsMenuItem.AddSubMenu("Call Record Archive", "Call Record Archive", GetType(FrmArchiveRestoreMenu), False, My.Resources.Images.CallRecordArchive_24, 0, "", "")
        mnu.RelatedActions = AddressOf FrmArchiveRestoreMenu.RelatedActions
        mnu.Description = "Archive or Restore call records to and from you active call record database."

        ' Rejected Calls is added only when call records are not updated from the directory line.
        If Not UpdateCallRecordUsingDirectoryLine() Then
            mnu = AddSubMenu(m_BillingCallRecordsMenuItem, New RejectedCalls, GetType(FrmMissingUnbilledCallRecordAccountsMenu), False, My.Resources.Images.Missing_Extension_24)
            mnu.RelatedActions = AddressOf FrmMissingUnbilledCallRecordAccountsMenu.RelatedActions
        End If

    End Sub

    ''' <summary>
    ''' Reads the vendor media import option and upper-cases it, so the UseAdvancedMediaImport
    ''' helper sees one casing whatever was stored.
    ''' </summary>
    Private Shared Function GetUseAdvancedMediaImport() As String
        Return Unique.Framework.SystemSetting.LoadStandard.GetString("Vendor Media Import Menu Option").ToUpper
    End Function

    ''' <summary>
    ''' Adds one billing history entry for the given account type. The official entry is skipped
    ''' unless classic menus are on, while the unofficial entry is always added. The account type is
    ''' passed as the numeric argument, so the shared FrmBillHistoryMenu receives which kind it
    ''' serves.
    ''' </summary>
    Private Sub AddBillingMenu_AddBillSummary(ByVal parentMenu As MenuItem, ByVal accountType As Schema.BillingAccount.Account_Type)
        If accountType = Schema.BillingAccount.Account_Type.Official Then
            Dim officialBilling As New Unique.CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem
            If Not officialBilling.ShowClassicMenus Then Return

            Dim billHHistOfficial As New BillingHistoryOfficial
            Dim billHistory As MenuItem = parentMenu.AddSubMenu(billHHistOfficial.Caption, billHHistOfficial.DBKey, GetType(FrmBillHistoryMenu), False, My.Resources.Images.Billing_History_24, accountType, "", "")

            billHistory.RelatedActions = AddressOf FrmBillHistoryMenu.RelatedActions
            billHistory.Description = billHHistOfficial.Description

        Else

            Dim billHistUnofficial As New BillingHistoryUnofficial
            Dim billHistory As MenuItem = parentMenu.AddSubMenu(billHistUnofficial.Caption, billHistUnofficial.DBKey, GetType(FrmBillHistoryMenu), False, My.Resources.Images.Billing_History_24, accountType, "", "")
            billHistory.RelatedActions = AddressOf FrmBillHistoryMenu.RelatedActions
            billHistory.Description = billHistUnofficial.Description

        End If

    End Sub


    ''' <summary>
    ''' Adds bill cycle entries for one account type. For official accounts, the dynamic menus
    ''' setting adds billing period and billing run entries, and the classic menus setting adds the
    ''' classic cycle history. An official group can get both kinds, one kind or none. Unofficial
    ''' accounts always get the classic history entry.
    ''' </summary>
    Private Sub AddBillingMenu_AddBillCycle(ByVal parentMenu As MenuItem, ByVal accountType As Schema.BillingAccount.Account_Type)
        Dim mnuBillCycle As MenuItem

        If accountType = Schema.BillingAccount.Account_Type.Official Then
            Dim officialBilling As New Unique.CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem
            If officialBilling.ShowDynamicMenus Then

                Dim billPeriod As New keyBillingPeriod
                ' The billing period entry uses the form's RelatedMenuKey as its key instead of a
                ' descriptor DBKey.
                mnuBillCycle = parentMenu.AddSubMenu(billPeriod.Caption, FrmBillingPeriodMenu.RelatedMenuKey, GetType(FrmBillingPeriodMenu), False, My.Resources.Images.Billing_24, accountType, "", "")
                mnuBillCycle.RelatedActions = AddressOf FrmBillingPeriodMenu.RelatedActions
                mnuBillCycle.Description = billPeriod.Description

                Dim billRun As New keyBillingRun
                mnuBillCycle = parentMenu.AddSubMenu(billRun.Caption, billRun.DBKey, GetType(FrmBillingRunMenu), False, My.Resources.Images.Billing_24, accountType, "", "")
                mnuBillCycle.RelatedActions = AddressOf FrmBillingRunMenu.RelatedActions
                mnuBillCycle.Description = billRun.Description

            End If

            ' Returning here skips only the classic entry; dynamic entries added above stay in
            ' place.
            If Not officialBilling.ShowClassicMenus Then Return

            Dim cycHistOfficial As New BillCycleOfficial
            mnuBillCycle = parentMenu.AddSubMenu(cycHistOfficial.Caption, cycHistOfficial.DBKey, GetType(FrmBillCycleHistoryMenu), False, My.Resources.Images.Run_Bill_24, accountType, "", "")
            mnuBillCycle.RelatedActions = AddressOf FrmBillCycleHistoryMenu.RelatedActions
            mnuBillCycle.Description = cycHistOfficial.Description

        Else

            Dim cycHist As New BillCycleUnofficial
            mnuBillCycle = parentMenu.AddSubMenu(cycHist.Caption, cycHist.DBKey, GetType(FrmBillCycleHistoryMenu), False, My.Resources.Images.Run_Bill_24, accountType, "", "")
            mnuBillCycle.RelatedActions = AddressOf FrmBillCycleHistoryMenu.RelatedActions
            mnuBillCycle.Description = cycHist.Description

        End If


    End Sub

    ''' <summary>
    ''' Adds a configured items by account entry. A value whose byte form is 1 selects the official
    ''' descriptor, and any other value selects the unofficial one. Nothing, as passed from
    ''' AddAssignedInventory, selects the general descriptor.
    ''' </summary>
    Private Sub AddBillingMenu_ConfiguredItemByAccount(ByVal parentMenu As MenuItem, ByVal accountType As Nullable(Of Schema.BillingAccount.Account_Type))
        Dim ConfigItemsByAcct As Unique.CAIRS.Menus.MenuBase
        Dim name As String
        Dim key As String
        Dim description As String
        Dim relatedKey As String = String.Empty
        Dim mnuConfigItemsByAcctAll As MenuItem

        If accountType.HasValue Then
            If CByte(accountType) = 1 Then
                ConfigItemsByAcct = New ConfiguredItemByAccountOfficial
                name = ConfigItemsByAcct.Caption
                key = ConfigItemsByAcct.DBKey
                description = ConfigItemsByAcct.Description
            Else
                ConfigItemsByAcct = New ConfiguredItemByAccountUnofficial
                name = ConfigItemsByAcct.Caption
                key = ConfigItemsByAcct.DBKey
                description = ConfigItemsByAcct.Description
            End If
        Else
            ConfigItemsByAcct = New ConfiguredItemByAccount
            name = ConfigItemsByAcct.Caption
            key = ConfigItemsByAcct.DBKey
            description = ConfigItemsByAcct.Description
        End If

        ' The numeric argument is the account type as an integer, or -1 when no account type was
        ' given.
        mnuConfigItemsByAcctAll = parentMenu.AddSubMenu(name, key, GetType(FrmConfiguredItemAccountMenu), False, My.Resources.Images.configured_items_24, If(accountType.HasValue, CInt(accountType.Value), -1), "", "")
        mnuConfigItemsByAcctAll.RelatedActions = AddressOf FrmConfiguredItemAccountMenu.RelatedActions
        mnuConfigItemsByAcctAll.Description = description
    End Sub

    ''' <summary>
    ''' Wraps MenuItem.AddSubMenu for items described by a MenuBase. Caption, key and description
    ''' come from the descriptor; the numeric argument is 0 and both trailing strings are empty. The
    ''' descriptor's DBKey becomes the item's Key and therefore its privilege key.
    ''' </summary>
    Private Function AddSubMenu(ByVal parentMenu As MenuItem, ByVal metaMenu As Unique.CAIRS.Menus.MenuBase, ByVal frmType As Type, ByVal expanded As Boolean, ByVal image As System.Drawing.Bitmap) As MenuItem
        Dim menu As MenuItem = parentMenu.AddSubMenu(metaMenu.Caption, metaMenu.DBKey, frmType, expanded, image, 0, "", "")
        menu.Description = metaMenu.Description
        Return menu
    End Function

    ''' <summary>
    ''' Adds the configured items group and its children in the order below. Several helpers add
    ''' nothing when their settings or switch types are off.
    ''' </summary>
    Public Sub AddConfiguredItemMenu(ByVal rootMenu As MenuItem)

        Dim mnuConfigureItems As MenuItem = AddSubMenu(rootMenu, New ConfiguredItem, GetType(FrmSubMenu), False, My.Resources.Images.configured_items_24)

        AddStandardSetsMenu(mnuConfigureItems)

        AddCiscoMenu(mnuConfigureItems)

        AddAS5300Menu(mnuConfigureItems)

        AddCALTETIXMenu(mnuConfigureItems)

        AddSetManagementMenu(mnuConfigureItems)

        AddNetworkDeviceMenu(mnuConfigureItems)

        AddAuthCodeMenu(mnuConfigureItems)

        AddCoreSetDeviceMenu(mnuConfigureItems)

        AddCircuitsMenu(mnuConfigureItems)

        AddCellPhoneMenu(mnuConfigureItems)

        AddLandRadioMenu(mnuConfigureItems)

        AddHardwareMenu(mnuConfigureItems)

        AddAssignedInventory(mnuConfigureItems)

        AddBulkImportProjectMenu(mnuConfigureItems)

    End Sub

    ''' <summary>
    ''' Adds the bulk import project entry, the last child of configured items.
    ''' </summary>
    Public Sub AddBulkImportProjectMenu(ByVal rootMenu As MenuItem)
        Dim bulkImportProject As New BulkImportProject
        Dim mnuBulkImportProject As MenuItem = AddSubMenu(rootMenu, bulkImportProject, GetType(FrmBulkImportProjectMenu), False, My.Resources.Images.configured_items_24)
        mnuBulkImportProject.RelatedActions = AddressOf FrmBulkImportProjectMenu.RelatedActions
    End Sub

    ''' <summary>
    ''' Adds a network device entry with the literal key 'NetworkDevice'. AddFacilitiesMenu adds
    ''' another entry for the same form from the NetworkDevices descriptor.
    ''' </summary>
    Public Sub AddNetworkDeviceMenu(ByVal rootMenu As MenuItem)
        Dim mnusub As Unique.Utilities.Menu.MenuItem
        mnusub = rootMenu.AddSubMenu("Network Device", "NetworkDevice", GetType(FrmNetworkDeviceMenu), False, My.Resources.Images.Router_Wireless_24, 0, "", "")
        mnusub.RelatedActions = AddressOf FrmNetworkDeviceMenu.RelatedActions
        mnusub.Description = "Manage network devices and related network connectivity."
    End Sub

    ''' <summary>
    ''' Both flags come from application settings. With both off, nothing is added. Otherwise the
    ''' group and the standard directory entry are added, and the standard set device entry is added
    ''' only when ShowStandardSets is on. A directory-only setting gives one child, and a sets-only
    ''' setting gives both children.
    ''' </summary>
    Public Sub AddStandardSetsMenu(ByVal rootMenu As MenuItem)

        Dim displayStandardDirectoryMenu As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardDirectory
        Dim displayStandardSetsMenu As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSets

        If Not displayStandardDirectoryMenu AndAlso Not displayStandardSetsMenu Then Return ' Nothing to show
        Dim mnuStandardSet As MenuItem = AddSubMenu(rootMenu, New StandardSetRoot, GetType(FrmSubMenu), False, My.Resources.Images.Directory_24)
        Dim mnu As MenuItem
        mnu = AddSubMenu(mnuStandardSet, New StandardDirectory, GetType(FrmStandardDirectoryMenu), False, My.Resources.Images.Directory_24)
        mnu.RelatedActions = AddressOf FrmStandardDirectoryMenu.RelatedActions
        If displayStandardSetsMenu Then
            mnu = AddSubMenu(mnuStandardSet, New StandardSetDevice, GetType(FrmStandardSetMenu), False, My.Resources.Images.Set_Device_24)
            mnu.RelatedActions = AddressOf FrmStandardSetMenu.RelatedActions
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless the Unified Communications Manager switch type menu is enabled. With the
    ''' classic variant on, it adds a group holding a single phones entry.
    ''' </summary>
    Public Sub AddCiscoMenu(ByVal rootMenu As MenuItem)
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager) Then Return

        Dim classicMenu As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowClassicSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager)
        Dim standardMenu As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager)

        If classicMenu Then
            Dim cisco As MenuItem = AddSubMenu(rootMenu, New Cisco, GetType(FrmSubMenu), False, My.Resources.Images.Set_Device_24)

            Dim mnu As MenuItem = AddSubMenu(cisco, New CiscoPhones, GetType(FrmCiscoPhoneMenu), False, My.Resources.Images.Set_Device_24)
            mnu.RelatedActions = AddressOf FrmCiscoPhoneMenu.RelatedActions
        End If

        If standardMenu Then

        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the AS5300 switch type menu is enabled; otherwise it adds a group
    ''' holding a single phones entry.
    ''' </summary>
    Public Sub AddAS5300Menu(ByVal rootMenu As MenuItem)
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.AS5300) Then Return

        Dim classicMenu As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowClassicSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.AS5300)
        Dim standardMenu As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.AS5300)


        Dim avaya As MenuItem = AddSubMenu(rootMenu, New Avaya, GetType(FrmSubMenu), False, My.Resources.Images.Set_Device_24)

        Dim mnu As MenuItem = AddSubMenu(avaya, New AS5300Phones, GetType(FrmAS5300Menu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmAS5300Menu.RelatedActions
    End Sub

    ''' <summary>
    ''' Either switch type flag is enough to create the group. The mailbox entry needs the UM8700
    ''' flag, and the eleven device entries need the 3C flag. With only UM8700 enabled the group
    ''' holds just the mailbox entry; with only 3C enabled it holds the eleven entries.
    ''' </summary>
    Public Sub AddCALTETIXMenu(ByVal rootMenu As MenuItem)
        Dim caltetix3C_Show As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.CALTETIX_3C)
        Dim caltetix2000_Show As Boolean = Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowSwitchTypeMenu(Unique.DTO.Table.Switch.SwitchType.CALTETIX_UM8700)

        If Not caltetix3C_Show AndAlso Not caltetix2000_Show Then Return


        Dim caltetix As MenuItem = AddSubMenu(rootMenu, New CALTETIX, GetType(FrmSubMenu), False, My.Resources.Images.Set_Device_24)

        Dim mnu As MenuItem

        If caltetix2000_Show Then
            mnu = AddSubMenu(caltetix, New UM8700Mailbox, GetType(FrmUM8700MailboxMenu), False, My.Resources.Images.Mailed_BIll_24)
            mnu.RelatedActions = AddressOf FrmUM8700MailboxMenu.RelatedActions
        End If

        ' Everything after this line depends on the 3C flag.
        If Not caltetix3C_Show Then Exit Sub

        mnu = AddSubMenu(caltetix, New CALTETIXDevice, GetType(FrmCALTETIXDeviceMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXDeviceMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXStation, GetType(FrmCALTETIXStationMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXStationMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXAddress, GetType(FrmCALTETIXAddressMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXAddressMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXProfile, GetType(FrmCALTETIXProfileMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXProfileMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXUser, GetType(FrmCALTETIXUserMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXUserMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXPickupGroup, GetType(FrmCALTETIXPickupGroupMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXPickupGroupMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXEmergencyGroup, GetType(FrmCALTETIXEmergencyGroupMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXEmergencyGroupMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXTelephonyArea, GetType(FrmCALTETIXTelephonyAreaMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXTelephonyAreaMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXZone, GetType(FrmCALTETIXZoneMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXZoneMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXLan, GetType(FrmCALTETIXLanMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXLanMenu.RelatedActions

        mnu = AddSubMenu(caltetix, New CALTETIXConfigFile, GetType(FrmCALTETIXConfigFileMenu), False, My.Resources.Images.Attach_File_24)
        mnu.RelatedActions = AddressOf FrmCALTETIXConfigFileMenu.RelatedActions
    End Sub

    ''' <summary>
    ''' Adds the authorization codes entry under configured items, keyed by the descriptor's DBKey;
    ''' compare AddAccountingMenu_AuthorizationCodes.
    ''' </summary>
    Public Sub AddAuthCodeMenu(ByVal rootMenu As MenuItem)
        Dim mnu As MenuItem = AddSubMenu(rootMenu, New AuthorizationCodes, GetType(FrmAuthCodeMenu), False, My.Resources.Images.Auth_Code_Security_24)
        mnu.RelatedActions = AddressOf FrmAuthCodeMenu.RelatedActions
    End Sub

    ''' <summary>
    ''' Adds the expanded set management group only when the TDM switch menu setting is on, and this
    ''' is the only place m_SetDeviceMenuItem is set. The children follow in the order shown:
    ''' configured sets, three directory views, the group lists, templates and feature packages.
    ''' </summary>
    Public Sub AddSetManagementMenu(ByVal rootMenu As MenuItem)
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowTDMSwitchMenu Then Return

        Dim setManageRoot As MenuItem = AddSubMenu(rootMenu, New SetManagement, GetType(FrmSubMenu), True, My.Resources.Images.Set_Device_24)

        m_SetDeviceMenuItem = AddSubMenu(setManageRoot, New Unique.CAIRS.Menus.ConfiguredSets, GetType(FrmSetManagementList), False, My.Resources.Images.Set_Device_24)
        m_SetDeviceMenuItem.RelatedActions = AddressOf FrmSetManagementList.RelatedActions

        Dim mnu As MenuItem
        mnu = AddSubMenu(setManageRoot, New Directory, GetType(FrmDirectoryOfficialMenu), False, My.Resources.Images.Directory_24)
        mnu.RelatedActions = AddressOf FrmDirectoryOfficialMenu.RelatedActions

        mnu = AddSubMenu(setManageRoot, New PublishedDirectory, GetType(FrmDirectoryPublishedOnly), False, My.Resources.Images.Directory_24)
        mnu.RelatedActions = AddressOf FrmDirectoryPublishedOnly.RelatedActions

        mnu = AddSubMenu(setManageRoot, New ActivePrimaryPublishedDirectory, GetType(frmDirectoryActivePublishedPrimaryOnly), False, My.Resources.Images.Directory_24)
        mnu.RelatedActions = AddressOf frmDirectoryActivePublishedPrimaryOnly.RelatedActions

        mnu = AddSubMenu(setManageRoot, New MultilineHuntGroups, GetType(FrmMultiLineHuntManagementList), False, My.Resources.Images.Multiline_Hunt_Group_24)
        mnu.RelatedActions = AddressOf FrmMultiLineHuntManagementList.RelatedActions

        mnu = AddSubMenu(setManageRoot, New CallPickupGroups, GetType(FrmCallPickupGroupList), False, My.Resources.Images.Call_Pickup_24)
        mnu.RelatedActions = AddressOf FrmCallPickupGroupList.RelatedActions

        mnu = AddSubMenu(setManageRoot, New IntercomGroups, GetType(FrmIntercomGroupList), False, My.Resources.Images.Intercom_24)
        mnu.RelatedActions = AddressOf FrmIntercomGroupList.RelatedActions

        mnu = AddSubMenu(setManageRoot, New OfficeHuntGroups, GetType(FrmOfficeHuntGroupList), False, My.Resources.Images.Office_Hunt_Group_24)
        mnu.RelatedActions = AddressOf FrmOfficeHuntGroupList.RelatedActions

        mnu = AddSubMenu(setManageRoot, New DistributionGroups, GetType(FrmAcdGroupMenu), False, My.Resources.Images.ACD_24)
        mnu.RelatedActions = AddressOf FrmAcdGroupMenu.RelatedActions

        mnu = AddSubMenu(setManageRoot, New SetTemplates, GetType(FrmSetTemplateList), False, My.Resources.Images.Set_Template_24)
        mnu.RelatedActions = AddressOf FrmSetTemplateList.RelatedActions

        mnu = AddSubMenu(setManageRoot, New FeaturePackages, GetType(FrmFeaturePkgList), False, My.Resources.Images.Feature_Packages_24)
        mnu.RelatedActions = AddressOf FrmFeaturePkgList.RelatedActions

        mnu = AddSubMenu(setManageRoot, New FeatureKeyTemplates, GetType(FrmFeatureKeyTemplateList), False, My.Resources.Images.Feature_Template_24)
        mnu.RelatedActions = AddressOf FrmFeatureKeyTemplateList.RelatedActions

    End Sub

    Public Sub AddLandRadioMenu(ByVal rootMenu As MenuItem)

        Dim mnu As MenuItem = AddSubMenu(rootMenu, New LandRadioKey, GetType(FrmLandRadioMenu), False, My.Resources.Images.LandRadio24)
        mnu.RelatedActions = AddressOf FrmLandRadioMenu.RelatedActions

    End Sub

    Public Sub AddHardwareMenu(ByVal rootMenu As MenuItem)
        Dim mnu As MenuItem = AddSubMenu(rootMenu, New HardwareKey, GetType(FrmHardwareMenu), False, My.Resources.Images.CellPhone_24)
        mnu.RelatedActions = AddressOf FrmHardwareMenu.RelatedActions
    End Sub

    Private Sub AddCoreSetDeviceMenu(ByVal rootMenu As MenuItem)

    End Sub

    Public Sub AddCircuitsMenu(ByVal rootMenu As MenuItem)
        ' Stores the circuits entry so CircuitMenuItem can return it.
        m_CircuitMenuItem = AddSubMenu(rootMenu, New Unique.CAIRS.Menus.Circuits, GetType(Frm_Circuit), False, My.Resources.Images.Circuit_24)
        m_CircuitMenuItem.RelatedActions = AddressOf Frm_Circuit.RelatedActions
    End Sub

    Public Sub AddCellPhoneMenu(ByVal rootMenu As MenuItem)
        ' Stores the cell phone entry so CellPhoneMenuItem can return it.
        m_CellPhoneMenuItem = AddSubMenu(rootMenu, New Unique.CAIRS.Menus.CellPhone, GetType(FrmCellPhoneMenu), False, My.Resources.Images.CellPhone_24)
        m_CellPhoneMenuItem.RelatedActions = AddressOf FrmCellPhoneMenu.RelatedActions
    End Sub

    Public Sub AddAssignedInventory(ByVal rootMenu As MenuItem)
        ' Stores the assigned inventory entry so AssignedInventoryMenuItem can return it.
        m_AssignedInventoryMenuItem = AddSubMenu(rootMenu, New AssignedInventory, GetType(FrmAssignedInvMenu), False, My.Resources.Images.EQ_Assigned_24)
        m_AssignedInventoryMenuItem.RelatedActions = AddressOf FrmAssignedInvMenu.RelatedActions


        ' Passing Nothing adds the account-independent configured items by account entry, with -1
        ' as its numeric argument.
        AddBillingMenu_ConfiguredItemByAccount(rootMenu, Nothing)
    End Sub

    ''' <summary>
    ''' Adds the Directory/Organization group with these children: organizations, public
    ''' organizations when 'Use Public Organizations' is on, the DSN directory, the phone book, and
    ''' the toll tickets group last.
    ''' </summary>
    Public Sub AddDirectoryMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            Dim mnuDirectoryRoot As MenuItem = .AddSubMenu("Directory/Organization", "Organization Main", GetType(FrmSubMenu), False, My.Resources.Images.org_24, 0, "", "")
            With mnuDirectoryRoot
                .Description = "Manage directory and organizations."

                Dim mnu As MenuItem
                mnu = .AddSubMenu("Organizations", "Organizations", GetType(FrmBasicOrganizationMenu), False, My.Resources.Images.org_24, 0, "", "")
                mnu.Description = "Manage organizations"
                mnu.RelatedActions = AddressOf FrmBasicOrganizationMenu.RelatedActions
                If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Public Organizations", False) Then
                    mnu = .AddSubMenu("Public Organizations", "keyPublicOrganization", GetType(FrmPublicOrganizationMenu), False, My.Resources.Images.org_24, 0, "", "")
                    mnu.Description = "Manage public organizations that are available to public users outside of cairs.net."
                    mnu.RelatedActions = AddressOf FrmPublicOrganizationMenu.RelatedActions
                End If

                mnu = .AddSubMenu("DSN Directory", "DSN Directory", GetType(FrmDSNMenu), False, My.Resources.Images.dial_plan_24, 0, "", "")
                mnu.Description = "Manage the DSN Directory."
                mnu.RelatedActions = AddressOf FrmDSNMenu.RelatedActions

                mnu = .AddSubMenu("Phone Book", "PhoneBook", GetType(FrmPhoneBookMenu), False, My.Resources.Images.Directory_24, 0, "", "")
                mnu.Description = "View and Manage the phone book."
                mnu.RelatedActions = AddressOf FrmPhoneBookMenu.RelatedActions

                AddDirectoryMenu_TollTickets(mnuDirectoryRoot)
            End With
        End With
    End Sub

    ''' <summary>
    ''' Adds nothing unless 'UseTollTicketOption' is on, in which case TollTicketMainMenu is left as
    ''' it was. The toll tickets group is created expanded and holds the views entry and the control
    ''' numbers entry.
    ''' </summary>
    Public Sub AddDirectoryMenu_TollTickets(ByVal rootMenu As MenuItem)
        'TollTicket Code 
        If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("UseTollTicketOption", False) Then Exit Sub
        Dim mnu As MenuItem
        Dim mnuTollTicketRoot As MenuItem = rootMenu.AddSubMenu("Toll Tickets", "Toll Tickets", GetType(FrmSubMenu), True, My.Resources.Images.Toll_Tickets_32, 0, "", "")
        mnuTollTicketRoot.Description = "Toll Ticket Menu"
        With mnuTollTicketRoot
            m_TollTicketMainMenu = .AddSubMenu("Toll Tickets Views", "AllTollTicketsWithViews", GetType(FrmTollTicketMenu), False, My.Resources.Images.Toll_Tickets_32, 0, "", "")
            m_TollTicketMainMenu.RelatedActions = AddressOf FrmTollTicketMenu.RelatedActions
            m_TollTicketMainMenu.Description = "Toll Ticket views: Active, Complete & Void"

            mnu = .AddSubMenu("TCO Groups' Control Numbers", "TCOGroupControlNumbers-Toll", GetType(FrmTTControlNumsMenu), False, My.Resources.Images.Toll_Tickets_Control___32, 0, "", "")
            mnu.RelatedActions = AddressOf FrmTTControlNumsMenu.RelatedActions
            mnu.Description = "TCO Control Numbers"
        End With
    End Sub

    ''' <summary>
    ''' Adds the Facilities group and stores its buildings and connections entries in their fields.
    ''' </summary>
    Public Sub AddFacilitiesMenu(ByVal rootMenu As MenuItem)

        ' Some links are in both Major Groups/Facilities and Inventory
        Dim mnuFacilitiesRoot As MenuItem = AddSubMenu(rootMenu, New Facilities, GetType(FrmSubMenu), False, My.Resources.Images.Facilities__24)

        m_BuildingMenuItem = AddSubMenu(mnuFacilitiesRoot, New Buildings, GetType(FrmBuildingMenu), False, My.Resources.Images.Building_24)
        m_BuildingMenuItem.RelatedActions = AddressOf FrmBuildingMenu.RelatedActions

        m_ConnectionMenuItem = AddSubMenu(mnuFacilitiesRoot, New Connections, GetType(FrmConnectionGroupMenu), False, My.Resources.Images.Connections_24)
        m_ConnectionMenuItem.RelatedActions = AddressOf FrmConnectionGroupMenu.RelatedActions

        Dim mnu As MenuItem
        mnu = AddSubMenu(mnuFacilitiesRoot, New NetworkDevices, GetType(FrmNetworkDeviceMenu), False, My.Resources.Images.Router_Wireless_24)
        mnu.RelatedActions = AddressOf FrmNetworkDeviceMenu.RelatedActions

        mnu = AddSubMenu(mnuFacilitiesRoot, New Sites, GetType(Frm_SettingsTabSites), False, My.Resources.Images.Sites_24)
        mnu.RelatedActions = AddressOf Frm_SettingsTabSites.RelatedActions

        mnu = AddSubMenu(mnuFacilitiesRoot, New ConnectivityReport, GetType(FrmConnectivityReportMenu), False, My.Resources.Images.Connections_configuration_24)
        mnu.RelatedActions = AddressOf FrmConnectivityReportMenu.RelatedActions

    End Sub

    ''' <summary>
    ''' Adds the Equipment/Services group under the key 'Inventory'. The caption and key differ, and
    ''' the key is what privileges use.
    ''' </summary>
    Public Sub AddInventoryMenu(ByVal rootMenu As MenuItem)
        Dim menu As Unique.Utilities.Menu.MenuItem
        With rootMenu
            Dim menuRoot As Unique.Utilities.Menu.MenuItem = .AddSubMenu("Equipment/Services", "Inventory", GetType(FrmSubMenu), False, My.Resources.Images.E_S_Combined_24, 0, "", "")
            With menuRoot
                .Description = "Manage equipment and services.  Manage vendors, service providers, and manufacturers."

                ' Equipment and Services share FrmEquipmentAndServicesMenu. The numeric argument,
                ' 0 here and 1 for Services, is the only difference passed to the form.
                menu = .AddSubMenu("Equipment", "Equipment", GetType(FrmEquipmentAndServicesMenu), False, My.Resources.Images.E_S_24, 0, "", "")
                menu.RelatedActions = AddressOf FrmEquipmentAndServicesMenu.RelatedActions
                menu.Description = "Manage the equipment types as well as individual pieces of equipment including one-time cost, recurring cost, type of service, etc."
                m_EquipmentMenuItem = menu

                menu = .AddSubMenu("Services", "Services", GetType(FrmEquipmentAndServicesMenu), False, My.Resources.Images.Services_24, 1, "", "")
                menu.RelatedActions = AddressOf FrmEquipmentAndServicesMenu.RelatedActions
                menu.Description = "Manage the services types as well as the services provided including one-time cost, recurring cost, type of service, etc."
                m_ServiceMenuItem = menu

                menu = .AddSubMenu("Vendor", "Vendor", GetType(FrmVendorMenu), False, My.Resources.Images.Vendor_24, 0, "", "")
                menu.RelatedActions = AddressOf FrmVendorMenu.RelatedActions
                menu.Description = "Manage the information relating to the Vendors that provide your Equipment or Services."

                menu = .AddSubMenu("Service Provider", "Service Provider", GetType(FrmServiceProviderMenu), False, My.Resources.Images.Antenna_24, 0, "", "")
                menu.RelatedActions = AddressOf FrmServiceProviderMenu.RelatedActions
                menu.Description = "Manage the information relating to your Service Providers."

                menu = .AddSubMenu("Manufacturer", "Manufacturer", GetType(FrmManufacturerMenu), False, My.Resources.Images.Manufacturer_24, 0, "", "")
                menu.RelatedActions = AddressOf FrmManufacturerMenu.RelatedActions
                menu.Description = "Manage the information relating Manufacturers of your equipment or services."

            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the expanded Orders/Troubles group. It holds Orders and Troubles subgroups with six
    ''' list entries each, then General Orders, general tasks, preventive maintenance, reports and
    ''' the remedy interface. The HomeForm properties give the group its own home caption.
    ''' </summary>
    Public Sub AddOrdersAndTroublesMenu(ByVal rootMenu As MenuItem)

        With rootMenu
            Dim mnuOrdersTroublesRoot As MenuItem = .AddSubMenu("Orders/Troubles", "Orders/Troubles", GetType(FrmSubMenu), True, My.Resources.Images.Orders_Troubles, 0, "", "")
            mnuOrdersTroublesRoot.Description = "Manage assignment data in the system using a work order.  Report on problems using trouble tickets."
            Dim mnuOrders As MenuItem
            Dim mnuTroubles As MenuItem
            Dim mnu As MenuItem
            With mnuOrdersTroublesRoot
                .HomeFormName = "Orders & Troubles"
                .HomeFormDescription = "Orders & Trouble management area"

                mnuOrders = .AddSubMenu("Orders", "Orders", GetType(FrmSubMenu), True, _
                                                                      My.Resources.Images.Orders_Troubles, 0, "", "")


                With mnuOrders
                    .Description = "Create, modify, complete, and view work orders within the database.  This includes closed and cancelled work orders."

                    ' Each call captions the item from the display option, passes the option as
                    ' the numeric argument and uses the last argument as the key. Only the
                    ' 'assigned to me' result is kept in a field.
                    mnu = AddOrderMenuItemByEnum(mnuOrders, FrmOrderMenuList_Generic.FormDisplayOptions.MyWorkCenterOrders, My.Resources.Images.my_work_centers_order_folder_24, "Orders in a work center that the current user has access to.", "MyWorkCenterOrders")
                    m_MyOrdersMenu = AddOrderMenuItemByEnum(mnuOrders, FrmOrderMenuList_Generic.FormDisplayOptions.MyOrders, My.Resources.Images.my_orders_folder_24, "Orders that were sent to the current user.", "MyOrders")
                    mnu = AddOrderMenuItemByEnum(mnuOrders, FrmOrderMenuList_Generic.FormDisplayOptions.MyCreatedOrders, My.Resources.Images.Orders_Created_By_Me_24, "All orders that I created", "MyCreatedOrders")
                    mnu = AddOrderMenuItemByEnum(mnuOrders, FrmOrderMenuList_Generic.FormDisplayOptions.HeldOrders, My.Resources.Images.orders_on_hold_folder_24, "Orders currently on hold", "HeldOrders")
                    mnu = AddOrderMenuItemByEnum(mnuOrders, FrmOrderMenuList_Generic.FormDisplayOptions.AllOrders, My.Resources.Images.all_orders_folder_24, "All open orders", "AllOrders")
                    mnu = AddOrderMenuItemByEnum(mnuOrders, FrmOrderMenuList_Generic.FormDisplayOptions.OrderHistory, My.Resources.Images.orders_history_folder_24, "All closed and cancelled orders", "OrderHistory")
                End With

                mnuTroubles = .AddSubMenu("Troubles", "Troubles", GetType(FrmSubMenu), True, My.Resources.Images.Trouble_24, 0, "", "")

                With mnuTroubles
                    .Description = "Create, modify, complete, and view trouble tickets within the database."

                    ' Mirrors the Orders calls above with the trouble display options and
                    ' captions; m_MyTroublesMenu keeps the 'assigned to me' entry.
                    mnu = AddTroubleMenuItemByEnum(mnuTroubles, FrmOrderMenuList_Generic.FormDisplayOptions.MyWorkCenterTroubles, My.Resources.Images.Trouble_My_WC_24, "Troubles in a work center that the current user has access to.", "MyWorkCenterTroubles")
                    m_MyTroublesMenu = AddTroubleMenuItemByEnum(mnuTroubles, FrmOrderMenuList_Generic.FormDisplayOptions.MyTroubles, My.Resources.Images.Trouble_My_WC_24, "Troubles that were sent to the current user.", "MyTroubles")
                    mnu = AddTroubleMenuItemByEnum(mnuTroubles, FrmOrderMenuList_Generic.FormDisplayOptions.MyCreatedTroubles, My.Resources.Images.Trouble_My_WC_24, "Troubles that I created", "MyCreatedTroubles")
                    mnu = AddTroubleMenuItemByEnum(mnuTroubles, FrmOrderMenuList_Generic.FormDisplayOptions.HeldTroubles, My.Resources.Images.Trouble_OnHold_24, "Troubles currently on hold", "HeldTroubles")
                    mnu = AddTroubleMenuItemByEnum(mnuTroubles, FrmOrderMenuList_Generic.FormDisplayOptions.AllTroubles, My.Resources.Images.Trouble_24, "All open troubles", "AllTroubles")
                    mnu = AddTroubleMenuItemByEnum(mnuTroubles, FrmOrderMenuList_Generic.FormDisplayOptions.TroubleHistory, My.Resources.Images.Trouble_24, "All closed and cancelled troubles", "TroubleHistory")
                End With

                Dim mnuGeneralOrders As MenuItem = .AddSubMenu("General Orders", "General Orders", GetType(FrmSubMenu), True, My.Resources.Images.Work_Project_24, 0, "", "")
                With mnuGeneralOrders
                    .Description = "All General Orders. This includes All Active General Orders and General Order History."

                    ' Gives General Orders two entries keyed 'Projects-' followed by the option's
                    ' numeric value.
                    AddProjectMenu(mnuGeneralOrders, "General Order", "Projects-")

                End With

                If Main.DebugMode Then AddWorkTicketMenu(mnuOrdersTroublesRoot)

                ' Add General Task menu item
                AddGeneralTaskMenu(mnuOrdersTroublesRoot)

                AddPreventiveMaintenanceJobMenu(mnuOrdersTroublesRoot)

                AddOrdersAndTroublesMenu_Reports(mnuOrdersTroublesRoot)

                AddRemedyInterfaceMenu(mnuOrdersTroublesRoot)
            End With
        End With
    End Sub

    Public Sub AddRemedyInterfaceMenu(ByVal rootMenu As MenuItem)
        Dim menu As MenuItem
        menu = rootMenu.AddSubMenu("Remedy Interface", "Remedy Interface", GetType(FrmRemedyInterfaceMenu), False, My.Resources.Images.ACD_32, 0, "", "")
        menu.RelatedActions = AddressOf FrmRemedyInterfaceMenu.RelatedActions
        menu.Description = "Remedy Interface"
    End Sub

    Public Sub AddPreventiveMaintenanceJobMenu(ByVal rootMenu As MenuItem)
        Dim menu As MenuItem
        menu = rootMenu.AddSubMenu("Preventive Maintenance Jobs", "Preventive Maintenance Jobs", GetType(FrmPreventiveMaintenanceJobMenu), False, My.Resources.Images.Schedule_24, 0, "", "")
        menu.RelatedActions = AddressOf FrmPreventiveMaintenanceJobMenu.RelatedActions
        menu.Description = "Schedule and Manage Preventive Maintenance Jobs"
    End Sub

    ''' <summary>
    ''' Adds the reports subgroup. The first three entries share FrmOrderTroubleReportMenu and pass
    ''' 0, 1 and 2 to choose all records, by directory number or by circuit.
    ''' </summary>
    Public Sub AddOrdersAndTroublesMenu_Reports(ByVal rootMenu As MenuItem)
        With rootMenu
            Dim menu As MenuItem = .AddSubMenu("Reports", "Order Reports", GetType(FrmSubMenu), True, My.Resources.Images.Reports_24, 0, "", "")
            menu.Description = "Report on orders and troubles within the database.  This includes opened, closed and cancelled work orders."
            With menu
                Dim mnu As MenuItem
                mnu = .AddSubMenu("All Orders and Troubles", "All Orders and Troubles", GetType(FrmOrderTroubleReportMenu), False, My.Resources.Images.all_orders_folder_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmOrderTroubleReportMenu.RelatedActions
                mnu.Description = "Report on all orders and troubles"

                mnu = .AddSubMenu("All Orders and Troubles By Directory Number", "All Orders and Troubles By Directory", _
                                   GetType(FrmOrderTroubleReportMenu), False, My.Resources.Images.Directory_24, 1, "", "")
                mnu.RelatedActions = AddressOf FrmOrderTroubleReportMenu.RelatedActions
                mnu.Description = "Report on all orders and troubles by directory number"

                mnu = .AddSubMenu("All Orders and Troubles By Circuit", "All Orders and Troubles By Circuit", _
                                   GetType(FrmOrderTroubleReportMenu), False, My.Resources.Images.Circuit_24, 2, "", "")
                mnu.RelatedActions = AddressOf FrmOrderTroubleReportMenu.RelatedActions
                mnu.Description = "Report on all orders and troubles by circuit"

                mnu = .AddSubMenu("All Portal requests", "All Portal requests", GetType(FrmProjectReportMenu), False, My.Resources.Images.Work_Project_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmProjectReportMenu.RelatedActions
                mnu.Description = "Report on all portal requests"

                mnu = .AddSubMenu("Equipment and Service By Category", "Equipment and Service By Category", GetType(FrmWorkOrderReportEquipmentByCategoryMenu), False, My.Resources.Images.E_S_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmWorkOrderReportEquipmentByCategoryMenu.RelatedActions
                mnu.Description = "Equipment and Service Report By Report Category - Create custom report categories in Equipment and Services menu, and then associate them to equipment and service types to customize this report."

            End With
        End With
    End Sub
    ''' <summary>
    ''' Builds a project list entry whose key is the prefix followed by the option's numeric value.
    ''' For example, prefix 'Projects-' with an option of value 2 gives 'Projects-2'. The caption
    ''' comes from GetOrderProjectMenuName.
    ''' </summary>
    Private Function AddOrderProjectMenuItemByEnum(ByVal rootMenu As MenuItem, ByVal whichMenuType As FrmProjectMenu.FormDisplayOptions, ByVal menu_image As System.Drawing.Bitmap, ByVal menuDescription As String, ByVal dataTitle As String, ByVal keyPrefex As String) As MenuItem

        Dim menuItem As MenuItem = rootMenu.AddSubMenu(GetOrderProjectMenuName(whichMenuType, dataTitle), keyPrefex & CLng(whichMenuType).ToString, GetType(FrmProjectMenu), False, _
                                                           menu_image, whichMenuType, "", "")
        menuItem.RelatedActions = AddressOf FrmProjectMenu.RelatedActions
        menuItem.Description = menuDescription

        Return menuItem

    End Function

    ''' <summary>
    ''' Adds a trouble list entry on FrmOrderMenuList_Generic. The same form serves every order and
    ''' trouble list, told apart by the display option passed as the numeric argument.
    ''' </summary>
    Private Function AddTroubleMenuItemByEnum(ByVal rootMenu As MenuItem, _
                                        ByVal whichMenuType As FrmOrderMenuList_Generic.FormDisplayOptions, _
                                        ByVal menu_image As System.Drawing.Bitmap, _
                                        ByVal menuDescription As String, _
                                        ByVal menuKey As String) As MenuItem

        Dim strText As String = GetTroubleMenuName(whichMenuType)
        Dim menuItem As MenuItem = rootMenu.AddSubMenu(strText, menuKey, GetType(FrmOrderMenuList_Generic), _
                                                           False, menu_image, whichMenuType, "", "")
        menuItem.RelatedActions = AddressOf FrmOrderMenuList_Generic.RelatedActions
        menuItem.Description = menuDescription
        Return menuItem

    End Function

    ''' <summary>
    ''' Same as AddTroubleMenuItemByEnum, but captioned through GetOrderMenuName.
    ''' </summary>
    Private Function AddOrderMenuItemByEnum(ByVal rootMenu As MenuItem, _
                                        ByVal whichMenuType As FrmOrderMenuList_Generic.FormDisplayOptions, _
                                        ByVal menu_image As System.Drawing.Bitmap, _
                                        ByVal menuDescription As String, _
                                        ByVal menuKey As String) As MenuItem

        Dim strText As String = GetOrderMenuName(whichMenuType)
        Dim menuItem As MenuItem = rootMenu.AddSubMenu(strText, menuKey, GetType(FrmOrderMenuList_Generic), _
                                                           False, menu_image, whichMenuType, "", "")
        menuItem.RelatedActions = AddressOf FrmOrderMenuList_Generic.RelatedActions
        menuItem.Description = menuDescription
        Return menuItem

    End Function

    ''' <summary>
    ''' With dataTitle 'General Order', AllRequests gives 'All Active General Orders' and
    ''' RequestHistory gives 'General Order History'. Any other option falls back to its enum name.
    ''' </summary>
    Private Function GetOrderProjectMenuName(ByVal whichMenuType As FrmProjectMenu.FormDisplayOptions, ByVal dataTitle As String) As String
        Select Case whichMenuType
            Case FrmProjectMenu.FormDisplayOptions.AllRequests
                Return "All Active " & dataTitle & "s"
            Case FrmProjectMenu.FormDisplayOptions.RequestHistory
                Return dataTitle & " History"
            Case Else
                Return whichMenuType.ToString()
        End Select
    End Function

    ''' <summary>
    ''' Options not listed fall back to the enum member's name as the caption.
    ''' </summary>
    Private Function GetTroubleMenuName(ByVal whichMenuType As FrmOrderMenuList_Generic.FormDisplayOptions) As String

        Select Case whichMenuType
            Case FrmOrderMenuList_Generic.FormDisplayOptions.AllTroubles
                Return "All Active Troubles"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.HeldTroubles
                Return "Held Troubles"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.MyTroubles
                Return "Troubles Assigned to Me"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.MyCreatedTroubles
                Return "Troubles Created By Me"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.MyWorkCenterTroubles
                Return "My Work Center Troubles"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.TroubleHistory
                Return "Trouble History"

            Case Else
                Return whichMenuType.ToString
        End Select
    End Function

    ''' <summary>
    ''' Options not listed fall back to the enum member's name as the caption.
    ''' </summary>
    Private Function GetOrderMenuName(ByVal whichMenuType As FrmOrderMenuList_Generic.FormDisplayOptions) As String

        Select Case whichMenuType
            Case FrmOrderMenuList_Generic.FormDisplayOptions.AllOrders
                Return "All Active Orders"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.HeldOrders
                Return "Held Orders"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.MyOrders
                Return "Orders Assigned to Me"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.MyWorkCenterOrders
                Return "My Work Center Orders"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.OrderHistory
                Return "Order History"

            Case FrmOrderMenuList_Generic.FormDisplayOptions.MyCreatedOrders
                Return "Orders Created By Me"

            Case Else
                Return whichMenuType.ToString()
        End Select
    End Function

    Public Sub AddGeneralTaskMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            Dim menu As MenuItem = .AddSubMenu("General Tasks", "General Tasks", GetType(frmGeneralTaskMenu), False, My.Resources.Images.Task_24, 0, "", "")
            menu.RelatedActions = AddressOf frmGeneralTaskMenu.RelatedActions
            menu.Description = "Manage general tasks for orders and tickets."
        End With
    End Sub

    Public Sub AddWorkTicketMenu(ByVal rootMenu As MenuItem)
        ' Removed in v4.0. Work Ticket has been depricated.
    End Sub

    ''' <summary>
    ''' Adds the active and history project entries, described as 'All open &lt;title&gt;s.' and
    ''' 'All closed and cancelled &lt;title&gt;s.'.
    ''' </summary>
    Public Sub AddProjectMenu(ByVal rootMenu As MenuItem, ByVal dataTitle As String, ByVal keyPrefex As String)
        With rootMenu
            Dim menu As MenuItem = AddOrderProjectMenuItemByEnum(rootMenu, FrmProjectMenu.FormDisplayOptions.AllRequests, My.Resources.Images.Cart_1_Blue_Insert_24, "All open " & dataTitle & "s.", dataTitle, keyPrefex)
            menu = AddOrderProjectMenuItemByEnum(rootMenu, FrmProjectMenu.FormDisplayOptions.RequestHistory, My.Resources.Images.Work_History_24, "All closed and cancelled " & dataTitle & "s.", dataTitle, keyPrefex)
        End With
    End Sub

    ''' <summary>
    ''' Builds the Subscribers group under the key 'Subscribers'. Its listing child has the separate
    ''' key 'Subscriber Listings' and is stored in m_SubscriberMenuItem.
    ''' </summary>
    Public Sub AddSubscribersMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            Dim mnuSubscribersRoot As MenuItem = .AddSubMenu("Subscribers", "Subscribers", GetType(FrmSubMenu), False, My.Resources.Images.Subscribers_24, 0, "", "")
            With mnuSubscribersRoot
                .HomeFormName = "Subscribers"
                .HomeFormDescription = "Subscriber management area"
                .Description = "Manage information relating to each subscriber.  A subscriber is any person, business, or group that requires Equipment, Services, and/or a Set Devices."
                .AddVoiceCommands(New String() {"subscribers home"})
                Dim mnu As MenuItem

                m_SubscriberMenuItem = .AddSubMenu("Subscribers", "Subscriber Listings", GetType(FrmSubscriberMenu), False, My.Resources.Images.Subscriber_24, 0, "", "")
                m_SubscriberMenuItem.RelatedActions = AddressOf FrmSubscriberMenu.RelatedActions
                m_SubscriberMenuItem.Description = "A group of people that may be responsible for equipment, services, or calls"

                mnu = .AddSubMenu("Telephone Control Officer Group", "Telephone Control Officer Group", GetType(FrmSubscriberManagerMenu), False, My.Resources.Images.Subscriber_Manager_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmSubscriberManagerMenu.RelatedActions
                mnu.Description = "Manage the information relating to the individual(s) responsible for services relating to a group of subscribers.  Also known as a Telephone Control Office (TCO)."
                ' The default spoken command is registered before the extra 'TCO group' phrase.
                mnu.AddDefaultVoiceCommand()
                mnu.AddVoiceCommands(New String() {"TCO group"})

                mnu = .AddSubMenu("Resource Manager Group", "Resource Manager Group", GetType(FrmResourceManagerMenu), False, My.Resources.Images.Subscriber_Information_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmResourceManagerMenu.RelatedActions
                mnu.Description = "Manage the information relating to the individual(s) responsible for managing, evaluating, and approving purchases related to work orders (including Configuration Packages)."
                mnu.AddDefaultVoiceCommand()
                mnu.AddVoiceCommands(New String() {"RM group"})

                mnu = .AddSubMenu("Commanding Officers", "Commanding Officers", GetType(FrmCommandingOfficerMenu), False, My.Resources.Images.Comm_Off_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmCommandingOfficerMenu.RelatedActions
                mnu.Description = "Manage the information relating to commanding officers.  As part of Late Payment Management in Accounting, a commanding officer can be notified if a payment is delinquent."

                mnu = .AddSubMenu("Supervising Managers", "Supervising Managers", GetType(FrmSupervisingManagerMenu), False, My.Resources.Images.SM_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmSupervisingManagerMenu.RelatedActions
                mnu.Description = "Manage the information relating to supervising managers.  Supervising Managers have permission to view data in subscriber portal and can be limited by site and/or organization."

                Dim mnuPortalView As MenuItem = .AddSubMenu("Portal Views", "Portal Views", GetType(FrmPortalViewMenu), False, My.Resources.Images.Portal_Views_24, 0, "", "")
                mnuPortalView.RelatedActions = AddressOf FrmPortalViewMenu.RelatedActions
                mnuPortalView.Description = "Lists of Portal Inventory"

            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the Switches group under the key 'Switch Main', distinct from its 'Switches' child.
    ''' It also holds the VoIP switch sync subgroup and the TDM to VoIP conversion subgroup.
    ''' </summary>
    Public Sub AddSwitchesMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            Dim mnuSwitchesRoot As MenuItem = .AddSubMenu("Switches", "Switch Main", GetType(FrmSubMenu), False, My.Resources.Images.Switches_24, 0, "", "")
            With mnuSwitchesRoot
                .HomeFormName = "Switches"
                .HomeFormDescription = "Switch management area"
                .Description = "Manage switches and all related switch connectivity."
                .AddVoiceCommands(New String() {"switches home"})

                Dim mnu As MenuItem
                mnu = .AddSubMenu("Switches", "Switches", GetType(FrmSwitchMenu), False, My.Resources.Images.Switches_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmSwitchMenu.RelatedActions
                mnu.Description = "Manage switches and all related switch connectivity."

                '======================================================================================================================
                'Group: VoIP Switch Sync
                '======================================================================================================================
                Dim mnuVoIPSwitchSyncRoot As MenuItem = .AddSubMenu("VoIP Switch Sync", "SwitchSyncKey", GetType(FrmSubMenu), False, My.Resources.Images.Data_Sync_Center_24, 0, "", "")
                With mnuVoIPSwitchSyncRoot
                    'Info:
                    .Description = "Manage and schedule switch syncs for VoIP switches, including CALTETIX 3C, Cisco Unified Communications Manager, and Avaya AS5300."

                    'Menus:
                    mnu = .AddSubMenu("Sync Request", "SyncRequestKey", GetType(FrmVoIPSwitchSyncRequestMenu), False, My.Resources.Images.Sync_Log_32, 0, "", "")
                    mnu.Description = "Request a switch sync to run one time, either now or at a specified future date and time, subject to the switch sync CES process runtime for the specified switch type."
                    mnu = .AddSubMenu("Sync Schedule", "SyncScheduleKey", GetType(FrmVoIPSwitchSyncScheduleMenu), False, My.Resources.Images.Sync_Schedule_32, 0, "", "")
                    mnu.Description = "Create a recurring sync schedule.  This schedule is checked each time the related CES process runs, along with one-time sync requests, to determine if a sync needs to run or not."
                    mnu = .AddSubMenu("Sync History", "SyncHistoryKey", GetType(FrmVoIPSwitchSyncHistoryMenu), False, My.Resources.Images.History_32, 0, "", "")
                    mnu.Description = "Shows a history of previously run VoIP switch syncs, including syncs currently in progress."
                End With

                mnu = .AddSubMenu("Feature Management", "FeatureManagement", GetType(FrmFeatureManagementMenu), False, My.Resources.Images.Features_24, 0, "", "")
                mnu.Description = "Manage Switch Features"

                mnu = .AddSubMenu("Set Type Management Utility", "Set Type Management Utility", GetType(frmSetManagementMenu), False, My.Resources.Images.Set_Device_24, 0, "", "")
                mnu.Description = "Manage Set Types for Set Management."

                ' This Number Plan entry uses the key 'Switch Number Plan', while the one under
                ' System Admin uses 'Number Plan'. The same form can therefore be granted in one
                ' place and not the other.
                mnu = .AddSubMenu("Number Plan", "Switch Number Plan", GetType(FrmNumberPlanMenu), False, My.Resources.Images.dial_plan_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmNumberPlanMenu.RelatedActions
                mnu.Description = "Administrators create the various exchanges or dialing plans used within the database."
                mnu.AddVoiceCommands(New String() {"directory number management", "nnx"})

                ' Keyed 'Traffic', the same key AddTrafficMenu uses.
                mnu = .AddSubMenu("Traffic & Alarms", "Traffic", GetType(FrmAlarmsMenu), False, My.Resources.Images.Traffic_Alarm_24, 0, "", "")
                mnu.Description = "View the switch traffic and alarms"

                mnu = .AddSubMenu("Morale Minder", "Morale Minder", GetType(FrmMoraleMinder), False, My.Resources.Images.MoraleMinder_24, 0, "", "")
                mnu.Description = "Opens the Morale Minder system to manage morale calls and subscriber pin numbers."

                mnu = .AddSubMenu("Import Core Data", "Import Core Data", GetType(FrmImportCoreData), False, My.Resources.Images.History_24_Configuration, 0, "", "")
                mnu.Description = "Used by a Northwind Telecom Partners Representative to import your information into the cairs.net database."


                ' Export Core Data is offered only in debug mode, while Import Core Data above is
                ' always offered.
                If Main.DebugMode Then
                    mnu = .AddSubMenu("Export Core Data (Debug)", "Export Core Data", GetType(FrmExportCoreData), False, My.Resources.Images.Export_Core_Data_24, 0, "", "")
                    mnu.Description = "Used to export Switch Scripts, Set Types and Features from your Cairs.net database."
                End If

                mnu = .AddSubMenu("Export Features", "SwitchFeatureExport", GetType(FrmSwitchFeatureExportMenu), False, My.Resources.Images.Export_Features_24, 0, "", "")
                mnu.Description = "Export Switch Features"

                mnu = .AddSubMenu("Export Set Type", "SetExport", GetType(FrmSetExportMenu), False, My.Resources.Images.Export_Set_Type_24, 0, "", "")
                mnu.Description = "Export Set Types"

                mnu = .AddSubMenu("Export WOPR Scripts", "ScriptExport", GetType(FrmScriptExportMenu), False, My.Resources.Images.Export_Script_24_1, 0, "", "")
                mnu.Description = "Export WOPR Scripts"

                mnu = .AddSubMenu("Passthrough Devices", "PassthroughDevices", GetType(FrmPassthroughDevicesMenu), False, My.Resources.Images.Router_Wireless_24, 0, "", "")
                mnu.Description = "Manage Passthrough Device Settings"

                Dim mnuSwitchConversionMenu As MenuItem = .AddSubMenu("TDM To Voip Conversion", "TDMToVoipSettings", GetType(FrmSubMenu), False, My.Resources.Images.Feature_Template_24, 0, "", "")
                With mnuSwitchConversionMenu
                    mnu = .AddSubMenu("Conversion Projects", "SwitchConversionProjects", GetType(FrmTdmToVoipProjectMenu), False, My.Resources.Images.Set_Device_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmTdmToVoipProjectMenu.RelatedActions
                    mnu.Description = "Convert sets from TDM to VoIP in bulk"

                    mnu = .AddSubMenu("Association Sets", "SwitchAssociationSets", GetType(FrmTdmToVoipConversionAssociationsMenu), False, My.Resources.Images.Feature_Template_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmTdmToVoipConversionAssociationsMenu.RelatedActions
                    mnu.Description = "Manage field associations between switches"

                    mnu = .AddSubMenu("Lookup Tables", "SwitchConversionLookupTables", GetType(FrmTdmToVoipLookupItemsMenu), False, My.Resources.Images.Export_Core_Data_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmTdmToVoipLookupItemsMenu.RelatedActions
                    mnu.Description = "Lookup tables are similar to cut sheets and provide a way to incorporate non-tdm data (e.g., MAC Address, IP Address, etc) when converting from a TDM set to VoIP set."

                    mnu = .AddSubMenu("Translation Tables", "SwitchConversionTranslationTables", GetType(FrmTdmtoVoipTranslationMenu), False, My.Resources.Images.Switches_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmTdmtoVoipTranslationMenu.RelatedActions
                    mnu.Description = "Translation tables are field specific and associate OLD values to NEW values"
                End With

            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the Security group. It is called from AddSystemSettingsMenu rather than from
    ''' MenuSetup, so it sits under System Admin.
    ''' </summary>
    Public Sub AddSecurityMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            Dim mnuSecurityRoot As MenuItem = .AddSubMenu("Security", "Security", GetType(FrmSubMenu), False, My.Resources.Images.Security___24, 0, "", "")
            With mnuSecurityRoot
                .Description = "Administrators define user access rights and privileges by assigning each a profile.  Administrators can view the users logged into the database and what action they are performing."

                Dim mnu As MenuItem
                mnu = .AddSubMenu("Users - Windows", "Users", GetType(FrmUserMenu), False, My.Resources.Images.User_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmUserMenu.RelatedActions
                mnu.Description = "Manage all user accounts in the system.  Associate users to profiles"

                mnu = .AddSubMenu("Users - Certificate", "MenuKey-UserCertificate", GetType(FrmUserCertificateMenu), False, My.Resources.Images.User_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmUserCertificateMenu.RelatedActions
                mnu.Description = "Manage all user accounts in the system.  Associate users to profiles"

                mnu = .AddSubMenu("Profiles", "Profiles", GetType(FrmProfileMenu), False, My.Resources.Images.Profiles_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmProfileMenu.RelatedActions
                mnu.Description = "Manage profiles for users.  Profiles provide a group of privileges to a set of users in the system."

                mnu = .AddSubMenu("Logged in Users", "Logged in Users", GetType(FrmSecurityLogMenu), False, My.Resources.Images.Security___24, 0, "", "")
                mnu.Description = "Shows all users logged into the system.  View database changes made by a single user."
                mnu.RelatedActions = AddressOf FrmSecurityLogMenu.RelatedActions

                mnu = .AddSubMenu("Activity Log", "Activity Log", GetType(FrmActivityLogMenu), False, My.Resources.Images.User_Warning_24, 0, "", "")
                mnu.Description = "View all database changes made by all users."
                mnu.RelatedActions = AddressOf Frm_SettingsActivityLogging.RelatedActions

                mnu = .AddSubMenu("Open Record Management", "Open Record Management", GetType(FrmOpenRecordManagementMenu), False, My.Resources.Images.Portfolio_24, 0, "", "")
                mnu.Description = "View and manage all open records for the system.  Delete open record notifications for specific records from this location if necessary."
                mnu.RelatedActions = AddressOf FrmOpenRecordManagementMenu.RelatedActions

                ' Record reference history follows the standard sets setting.
                If Unique.Framework.SystemSetting.Data.ApplicationData.Settings.ShowStandardSets Then
                    mnu = AddSubMenu(mnuSecurityRoot, New RecordReferenceHistory, GetType(FrmRecordReferenceHistoryMenu), False, My.Resources.Images.Record_History_32)
                    mnu.RelatedActions = AddressOf FrmRecordReferenceHistoryMenu.RelatedActions
                End If

                ' The error monitor entry exists only in debug mode.
                If Main.DebugMode Then
                    mnu = .AddSubMenu("Error Monitor (debug)", "Error Monitor", GetType(FrmErrorMonitor), False, My.Resources.Images.User_Error_16, 0, "", "")
                    mnu.Description = "View realtime errors happening in the server."
                End If

            End With
        End With
    End Sub
    ''' <summary>
    ''' Builds the System Admin group. The helpers below add its subgroups in order, followed by the
    ''' number plan, database utilities, metadata, custom report template and XML editor entries.
    ''' </summary>
    Public Sub AddSystemSettingsMenu(ByVal rootMenu As MenuItem)
        With rootMenu
            Dim mnuSystemSettingsRoot As MenuItem = .AddSubMenu("System Admin", "System Admin", GetType(FrmSubMenu), False, My.Resources.Images.System_Settings_24, 0, "", "")
            With mnuSystemSettingsRoot
                .HomeFormName = "System Settings"
                .HomeFormDescription = "Settings management area"
                .Description = "Manage security and other administrative settings and actions."

                ' create an "System Admin" node
                Dim mnu As MenuItem
                AddSecurityMenu(mnuSystemSettingsRoot)

                AddSystemSettingsMenu_DataSyncCenter(mnuSystemSettingsRoot)

                AddSystemSettingsMenu_WorkOrder(mnuSystemSettingsRoot)

                AddSystemSettingsMenu_SystemSettings(mnuSystemSettingsRoot)

                AddRawDataCollectMenu(mnuSystemSettingsRoot)

                AddSystemSettingsMenu_SubscriberPortalSettings(mnuSystemSettingsRoot)

                AddSystemSettingsMenu_CallRecordSettings(mnuSystemSettingsRoot)

                AddSystemSettingsMenu_BillingSettings(mnuSystemSettingsRoot)

                AddSystemSettingsMenu_ServiceManagement(mnuSystemSettingsRoot)

                mnu = .AddSubMenu("Number Plan", "Number Plan", GetType(FrmNumberPlanMenu), False, My.Resources.Images.dial_plan_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmNumberPlanMenu.RelatedActions
                mnu.Description = "Administrators create the various exchanges or dialing plans used within the database."

                ' Database Utilities appears in debug mode or when 'Always Show Database Utilities
                ' Menu' is on.
                If Main.DebugMode OrElse Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Always Show Database Utilities Menu", False) Then
                    mnu = .AddSubMenu("Database Utilities", "Database Utilities", GetType(FrmDatabaseUtilitiesMenu), False, My.Resources.Images.Database_Utilities_24, 0, "", "")
                    mnu.Description = "Utilities that allow a system administrator to manage specific issues with the cairs.net database"
                End If

                AddSystemSettingsMenu_Metadata(mnuSystemSettingsRoot)

                If Main.DebugMode Then
                    mnu = .AddSubMenu("System Task List(Debug)", "System Task List(Debug)", GetType(FrmSystemTaskListMenu), False, My.Resources.Images.Task_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmSystemTaskListMenu.RelatedActions
                    mnu.Description = "List of tasks that needs to be done when cairs.net is installed"
                End If

                mnu = .AddSubMenu("Custom Report Templates", "Custom Report Templates", GetType(FrmCustomReportTemplateMenu), False, My.Resources.Images.CRT_24, 0, "", "")
                mnu.Description = "Manage Custom Report Templates.  Used to create custom reports for Work Orders."
                mnu.RelatedActions = AddressOf FrmCustomReportTemplateMenu.RelatedActions

                mnu = .AddSubMenu("XML Editor", "XMLitor", GetType(FrmXMLitor), False, My.Resources.Images.CosName24, 0, "", "")
                mnu.Description = "Utility to view and edit XML files in rows and columns"

                'Standard Report
                If Main.DebugMode Then
                    mnu = .AddSubMenu("Standard Report", "Standard Report", GetType(FrmStandardReportMenu), False, My.Resources.Images.Reports_24, 0, "", "")
                    mnu.Description = "Manage Standard Reports.  Standard reports are emailed to specified users based on a schedule."
                    mnu.RelatedActions = AddressOf FrmStandardReportMenu.RelatedActions
                End If

            End With
        End With
    End Sub
    ''' <summary>
    ''' Adds the raw data collection group with its source, match and location entries.
    ''' </summary>
    Public Sub AddRawDataCollectMenu(ByVal rootMenu As MenuItem)
        Dim mnu As MenuItem

        Dim mnuRoot = AddSubMenu(rootMenu, New CollectRawDataRoot, GetType(FrmSubMenu), False, My.Resources.Images.Database_Utilities_24)

        mnu = AddSubMenu(mnuRoot, New CollectSource, GetType(FrmCollectSourceMenu), False, My.Resources.Images.Directory_24)
        mnu.RelatedActions = AddressOf FrmCollectSourceMenu.RelatedActions

        mnu = AddSubMenu(mnuRoot, New MatchSource, GetType(FrmMatchSourceMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmMatchSourceMenu.RelatedActions

        mnu = AddSubMenu(mnuRoot, New CollectLocation, GetType(FrmCollectLocationMenu), False, My.Resources.Images.Set_Device_24)
        mnu.RelatedActions = AddressOf FrmCollectLocationMenu.RelatedActions


    End Sub
    ''' <summary>
    ''' Nothing is added unless custom reporting is allowed. The global report configuration entry
    ''' then always appears. The detail, file history and history entries also need the external
    ''' integration setting, and the actions entry additionally needs an attached debugger.
    ''' </summary>
    Public Sub AddSystemSettingsMenu_Metadata(ByVal rootMenu As MenuItem)
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.MetaHelper.AllowCustomReporting Then Exit Sub
        Dim mnu As MenuItem

        Dim mnuRoot = rootMenu.AddSubMenu("System Metadata", "SystemMetadataKey", GetType(FrmSubMenu), False, My.Resources.Images.System_Settings_24, 0, "", "")

        Dim mnuGlobalReportConfiguration As MenuItem = mnuRoot.AddSubMenu("Custom Global Report Configuration", "Custom Global Report Configuration", GetType(FrmMetadataReportMenu), False, My.Resources.Images.Global_Changes_24, 0, "", "")
        mnuGlobalReportConfiguration.Description = "Used to manage all Custom Global Report Configurations in cairs.net."

        If Not Unique.Framework.SystemSetting.Data.ApplicationData.MetaHelper.ShowReportExternalIntegrationSettings Then Exit Sub

        mnu = mnuRoot.AddSubMenu("System Metadata Detail", "System Metadata Detail", GetType(FrmMetadataMenu), False, My.Resources.Images.Global_Changes_24, 0, "", "")
        mnu.Description = "The metadata used for system configuration."

        ' This checks for an attached debugger, not Main.DebugMode, so the entry depends on how
        ' the process is being run.
        If Diagnostics.Debugger.IsAttached Then
            mnu = mnuRoot.AddSubMenu("System Metadata Actions (debug only)", "System Metadata Actions", GetType(FrmMetadataActionsMenu), False, My.Resources.Images.Database_Utilities_24, 0, "", "")
            mnu.Description = "Utilities that allow a system administrator to manage specific issues with the cairs.net database"
        End If

        mnu = mnuRoot.AddSubMenu("Metadata Imported File History", FrmImportedMetadataMenu.RelatedMenuKey, GetType(FrmImportedMetadataMenu), False, My.Resources.Images.Attach_File_24, 0, "", "")
        mnu.Description = "Shows all imported metadata files."

        mnu = mnuRoot.AddSubMenu("Metadata History", FrmMetadataHistoryMenu.RelatedMenuKey, GetType(FrmMetadataHistoryMenu), False, My.Resources.Images.History_24, 0, "", "")
        mnu.Description = "Shows imported metadata history."

    End Sub
    ''' <summary>
    ''' Adds one configuration package entry. The package type is passed as the numeric argument,
    ''' and its name, with underscores turned into spaces, goes into the description; Set_Device
    ''' gives '...specific to Set Device records...'.
    ''' </summary>
    Private Sub AddSystemSettingsMenu_CreateConfigurationPackageSubMenu(ByVal packageMenu As MenuItem, ByVal name As String, ByVal key As String, ByVal whichType As Schema.ConfigurationPackage.PackageType, ByVal icon As System.Drawing.Bitmap)
        Dim mnu As MenuItem
        mnu = packageMenu.AddSubMenu(name, key, GetType(FrmConfigurationPackageMenu), False, icon, CInt(whichType), "", "")
        mnu.RelatedActions = AddressOf FrmConfigurationPackageMenu.RelatedActions
        mnu.Description = "Manage packages of equipment, services, and other information specific to " & _
                            Replace(whichType.ToString(), "_", Space(1)) & _
                            " records for use when creating work order in the subscriber portal."
    End Sub
    ''' <summary>
    ''' Builds the Data Sync Center group with these children: the switch sync project, a second
    ''' switch sync entry, the 411 and 911 export interfaces, a debug-only orders sync, Import
    ''' External Data with three children, and Bulk Change.
    ''' </summary>
    Public Sub AddSystemSettingsMenu_DataSyncCenter(ByVal rootMenu As MenuItem)

        Dim mnu As MenuItem
        With rootMenu

            Dim mnuSyncCenterRoot As MenuItem = .AddSubMenu("Data Sync Center", "Data Sync Center", GetType(FrmSubMenu), False, My.Resources.Images.Data_Sync_Center_24, 0, "", "")
            With mnuSyncCenterRoot
                .Description = "Used to compare the information that is currently within the cairs.net database versus the information that is in the switch."

                mnu = .AddSubMenu("Switch Sync Project", "SwitchSyncProject", GetType(Frm_SwitchSyncProjectMenu), False, My.Resources.Images.Data_Sync_Center_24, 0, "", "")
                mnu.RelatedActions = AddressOf Frm_SwitchSyncProjectMenu.RelatedActions
                mnu.Description = "Synchronize switch data to CAIRS.Net"

                mnu = mnuSyncCenterRoot.AddSubMenu("EWSD Switch Sync", "Switch Sync", GetType(Frm_SettingsDataSyncCenter), False, My.Resources.Images.Data_Sync_Center_24, 0, "", "")
                mnu.RelatedActions = AddressOf Frm_SettingsDataSyncCenter.RelatedActions
                mnu.RelatedActions = AddressOf Frm_SettingsDataSyncCenter.RelatedManagementActions
                mnu.Description = "Compare and import data from switches to the cairs.net database."

                mnu = mnuSyncCenterRoot.AddSubMenu("411 Interface", "411 Interface", GetType(FrmSettings411Template), False, My.Resources.Images.Sync_411Interface_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmSettings411Template.RelatedActions
                mnu.Description = "Export data from cairs.net database to a 411 module."

                mnu = mnuSyncCenterRoot.AddSubMenu("911 Interface", "911 Interface", GetType(Frm_Settings911Template), False, My.Resources.Images.Sync_911Interface_24, 0, "", "")
                mnu.RelatedActions = AddressOf Frm_Settings911Template.RelatedActions
                mnu.Description = "Export data from cairs.net database to a 911 module."

                If Main.DebugMode Then
                    mnu = mnuSyncCenterRoot.AddSubMenu("Orders/Troubles Sync (DEBUG)", "Orders/Troubles Sync", GetType(FrmWorkOrderExternalSystemSyncMenu), False, My.Resources.Images.Work_Center_16, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmWorkOrderExternalSystemSyncMenu.RelatedActions
                    mnu.Description = "Integrate Cairs.net Orders and Troubles with an external system."
                End If

                Dim mnuImportExternalData As MenuItem = .AddSubMenu("Import External Data", "Import", GetType(Frm_Import), False, My.Resources.Images.Import_External_Data_24, 0, "", "")
                With mnuImportExternalData
                    .RelatedActions = AddressOf Frm_Import.RelatedActions
                    .Description = "Import data from external databases or files into the cairs.net database."

                    mnu = .AddSubMenu("Import Log", "Import Log", GetType(Frm_ImportLogList), False, My.Resources.Images.Import_External_Data_24, 0, "", "")
                    With mnu
                        .RelatedActions = AddressOf Frm_ImportLogList.RelatedActions
                        .Description = "View log summary of Import operation & undo if needed."
                    End With

                    ' Connectivity
                    mnu = .AddSubMenu("Review Raw Connectivity Import", "Review Raw Connectivity Import", GetType(FrmReviewRawConnectivityMenu), False, My.Resources.Images.Connections_information_24, 0, "", "")
                    With mnu
                        .RelatedActions = AddressOf FrmReviewRawConnectivityMenu.RelatedActions
                        .Description = "Review raw connectivity data that was imported through the Import External Data menu."
                    End With

                    mnu = .AddSubMenu("Review Translated Connectivity Import", "Review Translated Connectivity Import", GetType(FrmReviewTranslatedConnectivityMenu), False, My.Resources.Images.Connections_search_24, 0, "", "")
                    With mnu
                        .RelatedActions = AddressOf FrmReviewTranslatedConnectivityMenu.RelatedActions
                        .Description = "Review imported connectivity data that was translated from the raw connectivity import data."
                    End With

                End With

                Dim mnuBulkChange As MenuItem = mnuSyncCenterRoot.AddSubMenu("Bulk Change", "Bulk Change", GetType(FrmBulkChangeMenu), False, My.Resources.Images.Import_External_Data_24, 0, "", "")
                With mnuBulkChange
                    .RelatedActions = AddressOf FrmBulkChangeMenu.RelatedActions
                    .Description = "Perform bulk changes to cairs.net from external data source."
                End With

            End With
        End With

    End Sub

    ''' <summary>
    ''' Builds the Work Flow Setup group. Work Flows and Disabled Work Flows use the same form and
    ''' pass 1 and 0 as the numeric argument.
    ''' </summary>
    Public Sub AddSystemSettingsMenu_WorkOrder(ByVal rootMenu As MenuItem)
        Dim mnu As MenuItem
        With rootMenu

            Dim mnuWorkFlowSetup As MenuItem = .AddSubMenu("Work Flow Setup", "Work Flow Setup", GetType(FrmSubMenu), False, My.Resources.Images.Work_Flow_24, 0, "", "")
            With mnuWorkFlowSetup
                .HomeFormName = "Work Flow Setup"
                .HomeFormDescription = "Work Flow Setup"
                .Description = "Manage work flows and other work order setup options."

                mnu = .AddSubMenu("Work Flows", "Work Flows", GetType(frmWorkFlowMenu), False, My.Resources.Images.Work_Flow_24, 1, "", "")
                mnu.Description = "Define the work flow (path) the work order must follow to be completed within the database, this includes building work centers and time frames."
                mnu.RelatedActions = AddressOf frmWorkFlowMenu.RelatedActions

                mnu = .AddSubMenu("Disabled Work Flows", "Disabled Work Flows", GetType(frmWorkFlowMenu), False, My.Resources.Images.Delete_Work_Flow_24, 0, "", "")
                mnu.Description = "Define the work flow (path) the work order must follow to be completed within the database, this includes building work centers and time frames."
                mnu.RelatedActions = AddressOf frmWorkFlowMenu.RelatedActions

                mnu = .AddSubMenu("Work Center", "Work Center", GetType(frmWorkCenterMenu), False, My.Resources.Images.Warehouse_24, 0, "", "")
                mnu.RelatedActions = AddressOf frmWorkCenterMenu.RelatedActions
                mnu.Description = "Components within a work order that can be restricted in the profile system and that work can be done through in a work order."

                mnu = .AddSubMenu("Work Flow Custom Fields", "Work Flow Custom Fields", GetType(frm_CustomFields), False, My.Resources.Images.Work_Flow_Custom_Field_24, 0, "", "")
                mnu.RelatedActions = AddressOf frm_CustomFields.RelatedActions
                mnu.Description = "Provides custom fields that can be added to a Work Center in a Work Order and filled with user-defined information."

                mnu = .AddSubMenu("Email Template", "Email Template", GetType(FrmEmailTemplateMenu), False, My.Resources.Images.Email_Setting_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmEmailTemplateMenu.RelatedActions
                mnu.Description = "Provides the templates that are used to compose and send emails in the work order system.  These templates can be changed so that there will be a different message sent, or disabled so messages of that type will not be sent at all."

            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the call record settings group under the key 'Call Record Settigns', spelled as
    ''' shown. The key is what privileges match, so changing its spelling changes which privilege
    ''' entry applies.
    ''' </summary>
    Public Sub AddSystemSettingsMenu_CallRecordSettings(ByVal rootMenu As MenuItem)
        Dim mnu As MenuItem
        With rootMenu

            Dim mnuCallRecordSettingsRoot As MenuItem = .AddSubMenu("Call Record Settings", "Call Record Settigns", GetType(FrmSubMenu), False, My.Resources.Images.CallTypeMapping_24, 0, "", "")
            With mnuCallRecordSettingsRoot
                .Description = "Configuration for call records, including call types and rate table management."

                With mnuCallRecordSettingsRoot
                    mnu = .AddSubMenu("Call Pricing Group", "Call Pricing Group", GetType(FrmCallPricingGroupMenu), False, My.Resources.Images.UCE_CallPricingGroup_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmCallPricingGroupMenu.RelatedActions
                    mnu.Description = "View and edit Call Pricing Groups dealing with call records."

                    mnu = .AddSubMenu("Call Types", "Call Types", GetType(FrmCallTypeMenu), False, My.Resources.Images.UCE_CallTypes_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmCallTypeMenu.RelatedActions
                    mnu.Description = "Manage call types."

                    mnu = .AddSubMenu("Dial Codes Group", "Dial Codes Group", GetType(FrmDialCodesGroupMenu), False, My.Resources.Images.UCE_DialCodesGroup_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmDialCodesGroupMenu.RelatedActions
                    mnu.Description = "View and edit Dial Codes dealing with call records."

                    mnu = .AddSubMenu("Rate Group", "Rate Group", GetType(FrmRateGroupMenu), False, My.Resources.Images.UCE_RateGroups_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmRateGroupMenu.RelatedActions
                    mnu.Description = "View and edit Rate Groups dealing with call records."

                    mnu = .AddSubMenu("Zone Group", "Zone Group", GetType(FrmZoneGroupMenu), False, My.Resources.Images.UCE_ZoneGroups_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmZoneGroupMenu.RelatedActions
                    mnu.Description = "View and edit Zone Groups dealing with call records."

                    mnu = .AddSubMenu("Rate Type", "Rate Type", GetType(FrmRateTypeMenu), False, My.Resources.Images.UCE_RateType_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmRateTypeMenu.RelatedActions
                    mnu.Description = "View and edit Rate Type dealing with call records."

                    mnu = .AddSubMenu("Digits to Add", "Digits to Add", GetType(FrmDigitsToAddMenu), False, My.Resources.Images.UCE_DigitsToAdd_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmDigitsToAddMenu.RelatedActions
                    mnu.Description = "Add prefix digits to the begining of Call Record Extensions."

                    mnu = .AddSubMenu("Call Record General Settings", "Call Record General Settings", GetType(FrmCallRecordSettingsMenu), False, My.Resources.Images.ManageCommonSettings24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmCallRecordSettingsMenu.RelatedActions
                    mnu.Description = "Manage call record general settings."

                    mnu = .AddSubMenu("Import UCE Data", "Import UCE Data", GetType(FrmImportUCEDataMenu), False, My.Resources.Images.Import_24, 0, "", "")
                    mnu.Description = "Import UCE DSS and UPT Data."

                    ' The last two entries come from descriptors through the private helper,
                    ' unlike the literal entries above them.
                    mnu = AddSubMenu(mnuCallRecordSettingsRoot, New QTel5000RateData, GetType(FrmQTel5000RateDataMenu), False, My.Resources.Images.UCE_RateGroups_32)
                    mnu.RelatedActions = AddressOf FrmQTel5000RateDataMenu.RelatedActions

                    mnu = AddSubMenu(mnuCallRecordSettingsRoot, New QTel5000CallDataRateMapping, GetType(FrmQTel5000CallDataRateMappingMenu), False, My.Resources.Images.UCE_RateGroups_32)
                    mnu.RelatedActions = AddressOf FrmQTel5000CallDataRateMappingMenu.RelatedActions
                End With
            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the System Settings subgroup under System Admin. Its two debug entries appear only in
    ''' debug mode.
    ''' </summary>
    Public Sub AddSystemSettingsMenu_SystemSettings(ByVal rootMenu As MenuItem)
        Dim mnu As MenuItem
        With rootMenu

            Dim mnuSystemSettingsRoot As MenuItem = .AddSubMenu("System Settings", "System Settings", GetType(FrmSubMenu), False, My.Resources.Images.System_Settings_24, 0, "", "")
            With mnuSystemSettingsRoot
                .HomeFormName = "System Settings"
                .HomeFormDescription = "Settings"
                .Description = "Manage the settings that run cairs.net"

                mnu = .AddSubMenu("Settings", "Settings", GetType(Frm_SettingsSystemSettingsGenMenu), False, My.Resources.Images.System_Settings_24, 0, "", "")
                mnu.Description = "cairs.net system settings configuration."
                mnu.RelatedActions = AddressOf Frm_SettingsSystemSettingsGenMenu.RelatedActions

                mnu = .AddSubMenu("Site Levels", "Site Levels", GetType(Frm_SiteLevelMenu), False, My.Resources.Images.Sites_24, 0, "", "")
                mnu.RelatedActions = AddressOf Frm_SiteLevelMenu.RelatedActions
                mnu.Description = "Administrator define the hierarchal relationship of sites, for example, Country, State, County, City."

                mnu = .AddSubMenu("Organization Levels", "Organization Levels", GetType(Frm_OrgLevelMenu), False, My.Resources.Images.org_24, 0, "", "")
                mnu.Description = "Administrators define the hierarchal relationship of organizations, for example, Organization, Sub-Organization, Department, Unit."
                mnu.RelatedActions = AddressOf Frm_OrgLevelMenu.RelatedActions

                ' The icon is taken from Windows for the .msg file type rather than from the image
                ' resources.
                mnu = .AddSubMenu("Email Settings", "Email Settings", GetType(Frm_SettingsEmailSettingsGenMenu), False, Global.CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.msg", False), 0, "", "")
                mnu.RelatedActions = AddressOf Frm_SettingsEmailSettingsGenMenu.RelatedActions
                mnu.Description = "Configure your cairs.net system email settings."

                mnu = .AddSubMenu("Auto Number Setup", "Auto Number Setup", GetType(FrmAutoNumberMenu), False, My.Resources.Images.Work_Flow_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmAutoNumberMenu.RelatedActions
                mnu.Description = "Setup the work order, trouble ticket, and other automatically generated numbers."

                mnu = .AddSubMenu("Field Customization", "Field Customization", GetType(FrmFieldCustomizationMenu), False, My.Resources.Images.Field_Customization_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmFieldCustomizationMenu.RelatedActions
                mnu.Description = "Administrators can rename fields to names that are familiar to users.  You can also create custom dropdown lists, set minimum and maximum field lengths. "

                mnu = .AddSubMenu("Suggested Indexes", "Suggested Indexes", GetType(Frm_SuggestedIndexes), False, My.Resources.Images.Suggested_Indexes_24, 0, "", "")
                mnu.RelatedActions = AddressOf Frm_SuggestedIndexes.RelatedActions
                mnu.Description = "Displays a list of information about potential indexes that could boost system performance."

                mnu = .AddSubMenu("Software Information", "Software Information", GetType(SoftwareInfoListMenu), False, My.Resources.Images.History_24_Configuration, 0, "", "")
                mnu.Description = "Displays the client software information"

                If Main.DebugMode Then
                    mnu = .AddSubMenu("Switch Script Association (Debug)", "Switch Script Assoc", GetType(Frm_SettingsTabSwitchTypeAssoc), False, My.Resources.Images.Switches_24, 0, "", "")
                    mnu.RelatedActions = AddressOf Frm_SettingsTabSwitchTypeAssoc.RelatedActions
                    mnu.Description = "Used in association with WOPR, the WOPR scripts are associated to the switch type(s) within that database."

                    mnu = .AddSubMenu("Training Links (Debug)", "TrainingLinks", GetType(Frm_TrainingLinksMenu), False, My.Resources.Images.Help, 0, "", "")
                    mnu.Description = "View the list of training links available."
                End If

            End With
        End With
    End Sub

    ''' <summary>
    ''' Builds the Service Management group. The search engine entry follows the same search setting
    ''' as Search Results in AddToolbarMenu.
    ''' </summary>
    Public Sub AddSystemSettingsMenu_ServiceManagement(ByVal rootMenu As MenuItem)

        Dim menu As Unique.Utilities.Menu.MenuItem = rootMenu.AddSubMenu("Service Management", "Service Management", GetType(FrmSubMenu), False, _
                                                                 My.Resources.Images.System_Settings_24, 0, "", "")
        With menu
            .HomeFormName = "Service Management"
            .HomeFormDescription = "Service Management Area"
            .Description = "View and manage service and service errors within the system"
            Dim mnu As MenuItem

            If Unique.Framework.SystemSetting.Category.SOLR.EnableSOLRSearch() Then
                mnu = .AddSubMenu("Search Engine", "Search Engine", GetType(FrmGlobalSearchServiceManagementMenu), False, _
                     My.Resources.Images.Search_Component_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmGlobalSearchServiceManagementMenu.RelatedActions
                mnu.Description = "Perform administrative tasks for the search engine service."
            End If

            mnu = .AddSubMenu("General Error Log", "General Error Log", GetType(Frm_SettingsServiceExceptionLogGenMenu), False, _
                              My.Resources.Images.General_Error_Log_24, 0, "", "")
            mnu.RelatedActions = AddressOf Frm_SettingsServiceExceptionLogGenMenu.RelatedActions
            mnu.Description = "Use to view errors and/or exceptions which have occurred within the system."

            mnu = .AddSubMenu("Email Error Log", "Email Error Log", GetType(FrmEmailLogMenu), False, _
                              My.Resources.Images.Email_Error_24, 0, "", "")
            mnu.RelatedActions = AddressOf FrmEmailLogMenu.RelatedActions
            mnu.Description = "Use to view Email errors which have occurred in the system."

            mnu = .AddSubMenu("Service Manager", "Service Manager", GetType(FrmServiceManagerMenu), False, _
                              My.Resources.Images.WS_Log_24, 0, "", "")
            mnu.RelatedActions = AddressOf FrmServiceManagerMenu.RelatedActions
            mnu.Description = "Use to view Service Manager and set Wait & Cycle times."

            mnu = .AddSubMenu("Activity Log Conversion Task", "Activity Log Conversion Task", GetType(FrmActivityLogConversionTaskMenu), False, _
                  My.Resources.Images.Activity_Logging_24, 0, "", "")
            mnu.RelatedActions = AddressOf FrmActivityLogConversionTaskMenu.RelatedActions
            mnu.Description = "Converts the old model state based activity logs to the new format."
        End With

    End Sub

    ''' <summary>
    ''' Builds the subscriber portal settings group. Configuration Packages opens FrmSubMenu but
    ''' carries the package form's actions, and it holds five package entries, one per package type.
    ''' </summary>
    Private Sub AddSystemSettingsMenu_SubscriberPortalSettings(ByVal rootMenu As MenuItem)
        With rootMenu

            Dim menu As Unique.Utilities.Menu.MenuItem = .AddSubMenu("Subscriber Portal Settings", "Subscriber Portal Settings", GetType(FrmSubMenu), False, My.Resources.Images.Subscriber_Edit_24, 0, "", "")
            menu.Description = "Manage settings for Subscriber Portal."
            With menu

                Dim childMenu As MenuItem = .AddSubMenu("Configuration Packages", "Configuration Packages", GetType(FrmSubMenu), False, My.Resources.Images.Inventory_24, 0, "", "")
                childMenu.RelatedActions = AddressOf FrmConfigurationPackageMenu.RelatedActions
                childMenu.Description = "Create templates of information (equipment, service, etc) to submit when creating a work order through Subscriber Portal."

                With childMenu
                    AddSystemSettingsMenu_CreateConfigurationPackageSubMenu(childMenu, "Set Device Package", "Set Device Package", Schema.ConfigurationPackage.PackageType.Set_Device, My.Resources.Images.Set_Device_24)
                    AddSystemSettingsMenu_CreateConfigurationPackageSubMenu(childMenu, "Circuit Package", "Circuit Package", Schema.ConfigurationPackage.PackageType.Circuit, My.Resources.Images.Circuit_24)
                    AddSystemSettingsMenu_CreateConfigurationPackageSubMenu(childMenu, "Cell Phone Package", "Cell Phone Package", Schema.ConfigurationPackage.PackageType.Cell_Phone, My.Resources.Images.CellPhone_24)
                    AddSystemSettingsMenu_CreateConfigurationPackageSubMenu(childMenu, "Authorization Code Package", "Authorization Code Package", Schema.ConfigurationPackage.PackageType.Authorization_Code, My.Resources.Images.Accounts_24)
                    AddSystemSettingsMenu_CreateConfigurationPackageSubMenu(childMenu, "General Task Package", "General Task Package", Schema.ConfigurationPackage.PackageType.General_Task, My.Resources.Images.Task_24)
                End With

                childMenu = .AddSubMenu("Subscriber Portal General Settings", "Subscriber Portal General Settings", GetType(FrmSubscriberPortalMenu), False, My.Resources.Images.SP_Gen_Settings_24, 0, "", "")
                childMenu.RelatedActions = AddressOf FrmSubscriberPortalMenu.RelatedActions
                childMenu.Description = "Manage settings for the Subscriber Portal web interface."

                childMenu = .AddSubMenu("Subscriber Portal Security", "Subscriber Portal Security", GetType(FrmSubscriberProfileMenu), False, My.Resources.Images.SP_Security_24, 0, "", "")
                childMenu.RelatedActions = AddressOf FrmSubscriberProfileMenu.RelatedActions
                childMenu.Description = "Manage Subscriber - Profile association to implement security for Subscriber Portal."

            End With

        End With

    End Sub

    ''' <summary>
    ''' Read from settings on every access, with False when the setting is absent. It is the same
    ''' setting that AddAccountingMenu_AccountsAndBilling reads directly.
    ''' </summary>
    Private ReadOnly Property UseEnhancedCustomerCodes As Boolean
        Get
            Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False)
        End Get
    End Property

    ''' <summary>
    ''' Builds Billing Settings. With enhanced customer codes on, a single dynamic report setup
    ''' entry is added; otherwise a Billing Report Setup subgroup with six entries is built. The
    ''' general settings and exchange rate entries follow in both cases.
    ''' </summary>
    Private Sub AddSystemSettingsMenu_BillingSettings(ByVal rootMenu As MenuItem)

        With rootMenu

            Dim mnu As MenuItem
            Dim menu As Unique.Utilities.Menu.MenuItem = .AddSubMenu("Billing Settings", "Billing Settings", GetType(FrmSubMenu), False, My.Resources.Images.Accounts_Configuration_24, 0, "", "")
            menu.Description = "Manage billing reports and settings."

            With menu

                If UseEnhancedCustomerCodes Then
                    mnu = .AddSubMenu("Custom Dynamic Billing Report Setup", "Custom Dynamic Billing Report Setup", GetType(FrmDynamicBillingCustomReportSetupMenu), False, My.Resources.Images.Bill_Setup_24, 0, "", "")
                    mnu.Description = "Configure custom billing reports and exports for dynamic billing."
                    mnu.RelatedActions = AddressOf FrmDynamicBillingCustomReportSetupMenu.RelatedActions
                Else
                    mnu = .AddSubMenu("Billing Report Setup", "Billing Report Setup", GetType(FrmSubMenu), False, My.Resources.Images.Bill_Setup_24, 0, "", "")
                    mnu.Description = "Configure billing reports for Official and Unofficial accounts. Manage global billing information."

                    ' With evaluates mnu once, while it still refers to the Billing Report Setup
                    ' subgroup. Reassigning mnu below does not change the With target, so all six
                    ' entries are added to that subgroup.
                    With mnu
                        mnu = .AddSubMenu("Official Report Setup", "Official Report Setup", GetType(FrmBillingReportCustomSetupMenu), False, My.Resources.Images.Official_Report_Setup_24, 0, "", "")
                        mnu.RelatedActions = AddressOf FrmBillingReportCustomSetupMenu.RelatedActions
                        mnu.Description = "Defines billing reports for official accounts."
                        ' FormDisplayOption tells the shared FrmBillingReportCustomSetupMenu which
                        ' account type to set up. The combined entries do the same with the
                        ' combined form's ScreenOption values.
                        mnu.FormDisplayOption = FrmBillingReportCustomSetupMenu.FormOption.Official

                        mnu = .AddSubMenu("Unofficial Report Setup", "Unofficial Report Setup", GetType(FrmBillingReportCustomSetupMenu), False, My.Resources.Images.UnOfficial_Report_Setup_24, 0, "", "")
                        mnu.RelatedActions = AddressOf FrmBillingReportCustomSetupMenu.RelatedActions
                        mnu.Description = "Defines billing reports for unofficial accounts."
                        mnu.FormDisplayOption = FrmBillingReportCustomSetupMenu.FormOption.Unofficial

                        mnu = .AddSubMenu("Combined Official Report Setup", "Combined Official Report Setup", GetType(FrmBillingReportCombinedMenu), False, My.Resources.Images.Combined_Official_24, 0, "", "")
                        mnu.RelatedActions = AddressOf FrmBillingReportCombinedMenu.RelatedActions
                        mnu.Description = "Defines billing reports for official accounts."
                        mnu.FormDisplayOption = FrmBillingReportCombinedMenu.ScreenOption.OfficialCombined

                        mnu = .AddSubMenu("Combined Unofficial Report Setup", "Combined Unofficial Report Setup", GetType(FrmBillingReportCombinedMenu), False, My.Resources.Images.Combined_Unoff_24, 0, "", "")
                        mnu.RelatedActions = AddressOf FrmBillingReportCombinedMenu.RelatedActions
                        mnu.Description = "Defines billing reports for unofficial accounts."
                        mnu.FormDisplayOption = FrmBillingReportCombinedMenu.ScreenOption.UnofficialCombined

                        mnu = .AddSubMenu("Billing Information", "Bill Setup", GetType(Frm_SettingsBillSetUp), False, My.Resources.Images.Bill_Setup_24, 0, "", "")
                        mnu.RelatedActions = AddressOf Frm_SettingsBillSetUp.RelatedActions
                        mnu.Description = "Define Billing contact information used within Global Billing."

                        mnu = .AddSubMenu("Mailed Bill Elements", "Mailed Bill Elements", GetType(FrmBillOverlayMenu), False, My.Resources.Images.Mailed_BIll_24, 0, "", "")
                        mnu.RelatedActions = AddressOf FrmBillOverlayMenu.RelatedActions
                        mnu.Description = "Adds custom elements to billing reports"
                    End With
                End If

                mnu = .AddSubMenu("Billing General Settings", "Billing General Settings", GetType(FrmBillingSettingsMenu), False, My.Resources.Images.BA_Reassign_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmBillingSettingsMenu.RelatedActions
                mnu.Description = "Manage billing general settings."

                mnu = .AddSubMenu("Currency Exchange Rate", "Currency Exchange Rate", GetType(FrmCurrencyExchangeRateMenu), False, My.Resources.Images.Accounts_24, 0, "", "")
                mnu.RelatedActions = AddressOf FrmCurrencyExchangeRateMenu.RelatedActions
                mnu.Description = "View and Manage currency exchange rates used in some billing reports.  This is not the exchange rate that determines the foreign currency when call records are priced."

                ' Same Funded Program setting as the one checked in
                ' AddAccountingMenu_AccountsAndBilling.
                If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Funded Program", False) Then
                    mnu = .AddSubMenu("Funded Program Import Template", "Funded Program Import Template", GetType(FrmImportBillingFundedProgramMenu), False, My.Resources.Images.Accounts_24, 0, "", "")
                    mnu.RelatedActions = AddressOf FrmImportBillingFundedProgramMenu.RelatedActions
                    mnu.Description = "View and Manage Funded Program Import Templates.  Templates allow the system to know how to process the data from file imported through a Funding Import."
                End If

            End With
        End With

    End Sub

End Class
