' Hosts the navigation panel that opens menu forms and lists the actions and views of the form
' that is showing. A menu click, a menu key lookup or a history step all end in OpenFormFromMenu.
' That method checks privileges and unwraps favorites, then reuses or creates the form cached
' under the menu key. It makes that form's menu model the panel's ReportMenuModel and shows the
' form as a docked MDI child. SetActionsGroupNavBar and SetViewsGroupNavBar fill the action and
' view lists. Action clicks from the panel, the explorer bar and the menu monitor all reach the
' active form through DoInvokeAction, and back/forward history is a shared list with a current
' index.
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Runtime.InteropServices
Imports Unique.Framework.SystemSetting
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.CommonBase
Imports System.Windows.Forms.Integration
Imports System.Windows.Input
Imports System.Windows
Imports Unique.CAIRS.Common.Actions

Public Class GroupNavControl
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        m_frmHashTable = New Hashtable
        ' The history list and its index are Shared, so creating another instance clears the
        ' history for every instance.
        MenuHistoryList = New List(Of MenuHistory)
        ActiveMenuItemIndex = 0

        ' Routes clicks in the hosted navigation model to the same path used by every other way of
        ' opening a menu.
        AddHandler MenuGroupNavControl1.NavViewModel.MenuClicked, AddressOf NavMenuClicked

    End Sub

    Private Sub NavMenuClicked(sender As Object, e As Unique.Utilities.Menu.MenuItemEventArgs)
        OpenFormFromMenu(e.MenuItem)
    End Sub

    ''' <summary>
    ''' Frees the GDI bitmap handle that Bitmap.GetHbitmap allocates; the framework does not release
    ''' it on its own.
    ''' </summary>
    <DllImport("gdi32.dll", EntryPoint:="DeleteObject")>
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Reads keys in the order given by lstActions, so that list sets the display order. Every key
    ''' in it must exist in actionHash, or the dictionary lookup throws. A null or empty actionHash
    ''' hides the action group after the optional reset.
    ''' </summary>
    Public Sub SetActionsGroupNavBar(ByVal frmOldMenu As CAIRSMenuForm, ByVal actionHash As Dictionary(Of String, Unique.CAIRS.Common.ActionItem), ByVal lstActions As List(Of String), ByVal resetActions As Boolean)

        If resetActions Then ResetNavGroupActions()
        If actionHash Is Nothing OrElse (actionHash.Count = 0) Then
            Me.HideActionGroup()
            Exit Sub
        End If
        Me.ShowActionGroup()
        ' Set before the loop because the image lookups for each action read ImageList.
        ImageList = frmOldMenu.GetImageListForActionItems
        Dim objAction As Unique.CAIRS.Common.ActionItem

        For Each key In lstActions
            objAction = actionHash(key)

            Me.SetActionItemGroupNavBar(key, objAction)
        Next
    End Sub

    Private Sub SetActionItemGroupNavBar(ByVal key As String, ByVal props As Unique.CAIRS.Common.ActionItem)
        Dim alwaysKeepInvisible As Infragistics.Win.DefaultableBoolean

        ' Enabled maps to True and disabled to False.
        If props.Enabled Then
            alwaysKeepInvisible = Infragistics.Win.DefaultableBoolean.True
        Else
            alwaysKeepInvisible = Infragistics.Win.DefaultableBoolean.False
        End If

        ' When the model declines the action, the only change is to the enabled state of the
        ' action already known to the manager form.
        Dim AddToUI As Boolean = ReportMenuModel.AddActionToList(props)
        If Not AddToUI Then
            'we should not add this one to the UI. Likely reason: it is duplicate
            Main.MenuFormManager.SetActionEnabled(key, props.Enabled)
            Exit Sub
        End If

        Dim ActionButtonImage As System.Drawing.Image = Nothing
        ' An explicit SmallImage wins over the image list. An index is used only if it is in
        ' range: with 3 images, index 2 is used, while index 3 or -1 leaves the button without an
        ' image.
        If props.SmallImage IsNot Nothing Then
            ActionButtonImage = TryCast(props.SmallImage, Drawing.Image)
        ElseIf ImageList IsNot Nothing AndAlso props.ImageIndexSmall <> -1 AndAlso props.ImageIndexSmall < ImageList.Images.Count Then
            ActionButtonImage = ImageList.Images(props.ImageIndexSmall)
        End If
        Main.MenuFormManager.AddAction(key, props.Text, props.Enabled, ActionButtonImage)
        SetActionBindingImage(props)

    End Sub

    ''' <summary>
    ''' Does nothing once BindingImage is set, so the GDI conversion runs at most once per action
    ''' item.
    ''' </summary>
    Public Sub SetActionBindingImage(ByVal props As Unique.CAIRS.Common.ActionItem)
        If props.BindingImage IsNot Nothing Then Exit Sub

        Dim actionButtonImage As System.Drawing.Bitmap = ResolveImageForAction(props)
        If actionButtonImage Is Nothing Then Exit Sub

        ' The GDI handle is released in Finally so it is freed even when the WPF conversion
        ' throws.
        Dim hBitmap As IntPtr = actionButtonImage.GetHbitmap()
        Try
            props.BindingImage = System.Windows.Interop.Imaging.CreateBitmapSourceFromHBitmap(hBitmap, IntPtr.Zero, Int32Rect.Empty, System.Windows.Media.Imaging.BitmapSizeOptions.FromEmptyOptions())
        Finally
            DeleteObject(hBitmap)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the image to bind, falling back to a built-in resource. A SmallImage or list entry
    ''' that is an Image but not a Bitmap casts to Nothing and also gets the fallback.
    ''' </summary>
    Private Function ResolveImageForAction(ByVal props As Unique.CAIRS.Common.ActionItem) As System.Drawing.Bitmap
        Dim actionButtonImage As System.Drawing.Bitmap = Nothing
        If props.SmallImage IsNot Nothing Then
            actionButtonImage = TryCast(props.SmallImage, Drawing.Bitmap)
        ElseIf props.ImageIndexSmall >= 0 Then
            ' The null-conditional check evaluates to Nothing when ImageList or Images is missing,
            ' and the If then treats it as False.
            If ImageList?.Images?.Count > props.ImageIndexSmall Then
                actionButtonImage = TryCast(ImageList.Images(props.ImageIndexSmall), Drawing.Bitmap)
            End If
        End If

        If actionButtonImage Is Nothing Then actionButtonImage = My.Resources.Images.Import_External_Data_16
        Return actionButtonImage
    End Function

    Public Sub HideActionGroup()
        ' The group visibility lives on the shared navigation settings, so the panel collapses and
        ' expands through binding.
        NavModel.Settings.ActionVisibility = System.Windows.Visibility.Collapsed
    End Sub
    Public Sub ShowActionGroup()
        NavModel.Settings.ActionVisibility = System.Windows.Visibility.Visible
    End Sub

    Public Sub HideViewGroup()
        NavModel.Settings.ViewVisibility = System.Windows.Visibility.Collapsed
    End Sub

    Public Sub ShowViewGroup()
        NavModel.Settings.ViewVisibility = System.Windows.Visibility.Visible
    End Sub

    ''' <summary>
    ''' Hides the view group only when custom reporting is off and there are no views. With custom
    ''' reporting on, the group stays visible even with an empty list.
    ''' </summary>
    Public Sub SetViewsGroupNavBar(ByVal viewKeyList As List(Of KeyValuePair(Of String, String)), ByVal resetViews As Boolean, ByVal selectedIndex As Integer, ByVal includeSimpleView As Boolean, ByVal includeBasicView As Boolean, ByVal lastViewLoaded As String)
        Dim viewKey, viewDesc As String

        If resetViews Then ResetNavGroupViews()
        If Not ReportMenuModel.SupportsCustomReporting AndAlso (viewKeyList Is Nothing OrElse Not viewKeyList.Any) Then
            Me.HideViewGroup()
            Exit Sub
        End If
        Me.ShowViewGroup()

        If ReportMenuModel.SupportsCustomReporting Then
            ' The favorite list is loaded lazily and only once; IndexFavoriteList below reads it.
            If ReportMenuModel.FavoriteList Is Nothing Then ReportMenuModel.LoadFavoriteList()
        End If


        Dim dictFavorite = ReportMenuModel.IndexFavoriteList

        ' Basic Lookup and the simple view are added before the supplied views, so they come first
        ' in the list.
        If includeBasicView Then SetViewItemGroupNavBar("Basic Lookup", "Basic Lookup", dictFavorite)
        If includeSimpleView Then SetViewItemGroupNavBar(SIMPLE_VIEW_KEY, SIMPLE_VIEW_KEY, dictFavorite)

        If viewKeyList IsNot Nothing Then
            For Each kv In viewKeyList
                viewKey = kv.Key
                viewDesc = kv.Value
                Me.SetViewItemGroupNavBar(viewKey, viewDesc, dictFavorite)
            Next
        End If

        'If this is MenuFormManager then ViewList may be empty at this point
        If Not ReportMenuModel.SupportsCustomReporting Then
            ' Without custom reporting, the favorites are simply the full view list just built.
            ReportMenuModel.FavoriteList = ReportMenuModel.ViewList
        End If

        'If this is nav control and the list of favorites is currently empty then select them all because the ones in the menu are most likely needed by this menu
        If ReportMenuModel.SupportsCustomReporting _
            AndAlso ReportMenuModel.FavoriteList.Count = 0 _
            AndAlso Not ReportMenuModel.IsFavoriteListCustomized Then
            ' The flag is raised while every view is selected and cleared in Finally, even if a
            ' selection throws, so later selections are not treated as initialization.
            ReportMenuModel.IsFavoriteListInitializing = True
            Try
                For Each viewItem In ReportMenuModel.ViewList
                    viewItem.IsSelected = True
                Next
            Finally
                ReportMenuModel.IsFavoriteListInitializing = False
            End Try
        End If

        ' Runs last so the current view is chosen from the fully built list.
        ReportMenuModel.SetCurrentView()


    End Sub


    Public Sub UnselectViews()
    End Sub

    ''' <summary>
    ''' The favorites index is passed through so the model can match each view against the user's
    ''' favorites.
    ''' </summary>
    Private Sub SetViewItemGroupNavBar(ByVal key As String, ByVal value As String, ByVal dictFavorite As Dictionary(Of String, Unique.CAIRS.WPF.Areas.Reporting.ReportItemViewModel))
        ReportMenuModel.AddViewToList(key, value, dictFavorite)
    End Sub

    ''' <summary>
    ''' Besides clearing both action lists, points the shared menu monitor at this panel so its
    ''' ActionToolClicked events are handled here.
    ''' </summary>
    Public Sub ResetNavGroupActions()
        ReportMenuModel.ResetActions()
        Main.MenuFormManager.ResetActions()
        m_MenuMonitor = Main.MenuFormMonitor
        m_MenuMonitor.ActiveNavBar = Me
    End Sub


    Public Sub ResetNavGroupViews()
        ReportMenuModel.ResetViews()
        Main.MenuFormManager.ResetViews()
    End Sub


#Region "Open Menu"
    ''' <summary>
    ''' Returns False when the key is not in the main menu. Otherwise it opens the item with history
    ''' logging.
    ''' </summary>
    Friend Shared Function OpenFormFromMenuKey(ByVal menuKey As String) As Boolean
        Dim menuItem As Unique.Utilities.Menu.MenuItem = Nothing
        If Main.Menu.Menu.TryGetMenuItem(menuKey, menuItem) Then
            Return OpenFormFromMenuItemDirect(menuItem)
        Else
            Return False
        End If
    End Function
    ''' <summary> Associates the form with the menu and then sets the view </summary>
    Friend Shared Function OpenFormFromMenuKeyAndSetView(ByVal menuKey As String, ByVal viewKey As String) As Boolean
        Dim menuItem As Unique.Utilities.Menu.MenuItem = Nothing
        If Main.Menu.Menu.TryGetMenuItem(menuKey, menuItem) Then
            ' The view key is applied only after the form opens successfully; see
            ' OpenFormFromMenuItemDirect.
            Return OpenFormFromMenuItemDirect(menuItem, True, viewKey, Nothing)
        Else
            Return False
        End If
    End Function

    ''' <summary>Opens form and performs action.</summary>
    Friend Shared Function OpenFormFromMenuKeyAndPerformAction(ByVal menuKey As String, ByVal actionKey As String) As Boolean
        Dim menuItem As Unique.Utilities.Menu.MenuItem = Nothing
        If Main.Menu.Menu.TryGetMenuItem(menuKey, menuItem) Then
            Return OpenFormFromMenuItemDirect(menuItem, True, Nothing, actionKey)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' On success, the view is changed before the action runs, so the action sees the requested
    ''' view. On failure, neither is applied.
    ''' </summary>
    Friend Shared Function OpenFormFromMenuItemDirect(ByVal menuItem As Unique.Utilities.Menu.MenuItem, Optional ByVal isLogHistory As Boolean = True, Optional ByVal p_setViewKey As String = Nothing, Optional ByVal p_actionKey As String = Nothing) As Boolean
        ' Throws when the item belongs to no navigation panel, before any form is opened.
        Dim nav = GetGroupNavControlForMenuItem(menuItem)

        Dim result As Boolean = nav.OpenFormFromMenu(menuItem, , isLogHistory)

        If result Then
            HighlightMenu(nav, menuItem)
            If (p_setViewKey IsNot Nothing) Then nav.DoChangeView(p_setViewKey)
            If (p_actionKey IsNot Nothing) Then nav.DoInvokeAction(p_actionKey)
        End If
        Return result

    End Function

    Friend Shared Sub HighlightMenu(ByVal nav As GroupNavControl, ByVal menuItem As Unique.Utilities.Menu.MenuItem)
        'for now we do not do anything and we don't add a highlight extender for this UI control
    End Sub

    Friend Shared Function GetGroupNavControlForMenuItem(menuItem As Unique.Utilities.Menu.MenuItem) As GroupNavControl
        Dim nav As GroupNavControl
        'GroupNavControl in various tabs or one big one
        If TypeOf menuItem.RelatedMenuGroup Is UniqueMenuGroup Then
            Dim menuGroup = DirectCast(menuItem.RelatedMenuGroup, UniqueMenuGroup)
            menuGroup.ExplorerBar.SelectedGroup = menuGroup.ExplorerBar.Groups(menuGroup.Key)
            nav = menuGroup.NavControl
        ElseIf TypeOf menuItem.RelatedMenuGroup Is GroupNavControl Then

            nav = DirectCast(menuItem.RelatedMenuGroup, GroupNavControl)
        Else
            Throw New Exception("Navigation Control not available for menu, " & menuItem.Name)
        End If
        Return nav
    End Function


    ''' <summary>Returns true if form has been opened successfully.</summary>
    Friend Function OpenFormFromMenu(ByVal menuItem As Unique.Utilities.Menu.MenuItem, Optional ByVal openSubMenuOnly As Boolean = False, Optional ByVal isLogHistory As Boolean = True) As Boolean
        ' The key is read before a favorite is unwrapped, so the privilege check uses the original
        ' item's key. initMenu keeps the unwrapped item for the form path.
        Dim menuKey As String = menuItem.Key
        ' initMenu keeps the favorite wrapper so the form path can record the item the user
        ' actually clicked.
        Dim initMenu = menuItem
        Dim possibleFavoriteCollection = TryCast(menuItem, Unique.Utilities.Menu.FavoriteMenuItem)
        If possibleFavoriteCollection IsNot Nothing Then menuItem = possibleFavoriteCollection.ChildMenu
        Try
            ' State updates of the report grid stay suspended for the whole open, and Finally
            ' turns them back on on every exit.
            ReportGridControl.SuspendStateUpdates = True
            'The Favorites menu is only available to users if they have something in it.
            'When trying to load the favorites menu, the AvailableTo property of each child
            'has already been checked at this point. We can simply allow loading without
            'checking because this is a system menu that does not need to be secured.  
            If menuItem IsNot menuItem.MainMenu.FavoritesMenu Then
                Dim privileges As Unique.CAIRS.Common.CommonBase.Interfaces.IPrivileges = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges
                ' The root menu key passes even without a privilege for it. Other keys without one
                ' throw, and the Catch below reports that as a load failure.
                If Not privileges.MenuItemAvailable(menuKey) AndAlso menuKey <> Main.Menu.Menu.RootMenu.Key Then
                    Throw New ApplicationException("The current user is not allowed to access this menu : " & menuItem.FullPath)
                End If
            End If
            ' Keys ending in the no-form suffix open nothing and report failure.
            If menuKey.EndsWith(NO_FORM) Then
                Return False
            End If
            OpenFormFromMenu_SetActionGroupForDebug(menuItem)


            ' OpenFormFromMenu_IsCoreMenuItem returns False, so every item takes the menu-form
            ' branch.
            If OpenFormFromMenu_IsCoreMenuItem(menuItem) Then
                OpenFormFromMenu_CoreMenuItem(menuItem)
            Else
                Return OpenFormFromMenu_CAIRSMenuForm(initMenu, openSubMenuOnly, isLogHistory)
            End If

        Catch ex As Exception
            ' Drops any form cached under the key during the failed open, so the next attempt
            ' creates a new one instead of reusing it.
            If menuItem IsNot Nothing AndAlso menuItem.Key <> String.Empty AndAlso m_frmHashTable.Contains(menuItem.Key) Then m_frmHashTable.Remove(menuItem.Key)
            DisplayMessage.ShowErrorForm(Me.FindForm, New Exception("Failed to load menu:  " & ex.Message, ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        Finally
            ReportGridControl.SuspendStateUpdates = False
        End Try
    End Function

    Public Sub DoChangeView(ByVal p_setViewKey As String)
        ReportMenuModel.SetCurrentView(p_setViewKey)
    End Sub


    Private Function OpenFormFromMenu_IsCoreMenuItem(ByVal menuItem As Unique.Utilities.Menu.MenuItem) As Boolean
        Return False
    End Function

    ''' <summary>A core menu item's form is not a menu form: it is created from the item's form type and shown over the main window.</summary>
    Private Sub OpenFormFromMenu_CoreMenuItem(ByVal menuItem As Unique.Utilities.Menu.MenuItem)
        ' The form type comes from the menu item, and the form is created and shown as an owned
        ' window of the manager form, not as an MDI child.
        Dim frm = DirectCast(Activator.CreateInstance(New FormClassAndInstance(menuItem).FormObjectType()), Form)
        Main.PositionToMainForm(frm)
        frm.Show(Main.MenuFormManager)
    End Sub

    Private Function OpenFormFromMenu_CAIRSMenuForm(ByVal menuItem As Unique.Utilities.Menu.MenuItem, Optional ByVal openSubMenuOnly As Boolean = False, Optional ByVal isLogHistory As Boolean = True) As Boolean
        Dim actualMenu = menuItem
        Dim possibleFavoriteCollection = TryCast(menuItem, Unique.Utilities.Menu.FavoriteMenuItem)
        ' Favorites are unwrapped again here because callers pass the wrapper. actualMenu keeps
        ' the wrapper for the navigation settings below.
        If possibleFavoriteCollection IsNot Nothing Then menuItem = possibleFavoriteCollection.ChildMenu
        Dim menuKey As String = menuItem.Key
        Dim frmMenu As CAIRSMenuForm
        If m_frmHashTable.Contains(menuKey) Then
            frmMenu = DirectCast(m_frmHashTable(menuKey), CAIRSMenuForm)

            ' A cached form that is already the active MDI child returns at once, without touching
            ' history, the menu model or the layout.
            If frmMenu.ParentForm.ActiveMdiChild Is frmMenu Then
                Return True
            End If
        Else

            ' A menu item with no form of its own, or a call asking for the sub-menu, opens the
            ' first sub-item the user has privilege for. That recursive call logs history with
            ' default arguments. It returns False when there are no sub-items or none is
            ' available.
            If menuItem.FormClassName = String.Empty OrElse openSubMenuOnly Then
                If menuItem.SubMenu.Count > 0 Then
                    Dim subMenuIndex As Integer
                    For subMenuIndex = 0 To menuItem.SubMenu.Count - 1
                        If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.MenuItemAvailable(menuItem.SubMenu(subMenuIndex).Key) Then
                            Return OpenFormFromMenu(menuItem.SubMenu.Item(subMenuIndex))
                        End If
                    Next
                    Return False
                Else
                    Return False
                End If
            End If

            Dim createdForm = New FormClassAndInstance(menuItem)
            frmMenu = createdForm.CreateInstance(Me)
            ' Caches the instance returned by GetFormInstance under the unwrapped key. A duplicate
            ' key cannot reach this line because cached keys take the branch above.
            m_frmHashTable.Add(menuKey, createdForm.GetFormInstance())
        End If
        m_activeForm = frmMenu
        m_activeOldMenuForm = frmMenu

        Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm = m_activeForm

        Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuItem = actualMenu

        ' Swaps the panel's model to this form's model, which also moves the ActionClicked
        ' subscription to it.
        ReportMenuModel = frmMenu.MenuModel

        frmMenu.ControlBox = False
        frmMenu.MinimizeBox = False
        frmMenu.MaximizeBox = False
        ' The form is kept minimized through showing, initial view and setup, and is maximized
        ' only after its first refresh.
        frmMenu.WindowState = FormWindowState.Minimized
        frmMenu.DisplayOptionForForm = menuItem.FormDisplayOption
        ShowForm(menuItem, frmMenu, , isLogHistory)
        frmMenu.SetInitialView()
        ' Forms that load data on form load are set up now. Others get a placeholder back color
        ' here and run PerformInitialLoadAndSetup after maximizing.
        If frmMenu.LoadDataOnFormLoad Then
            frmMenu.SetUpForm()
        Else
            frmMenu.BackColor = System.Drawing.Color.AliceBlue
        End If

        frmMenu.Refresh()
        ' Marks the item as its own selected sub-item.
        menuItem.SelectedSubMenu = menuItem
        frmMenu.WindowState = FormWindowState.Maximized
        If Not frmMenu Is Nothing AndAlso Not frmMenu.LoadDataOnFormLoad Then
            frmMenu.PerformInitialLoadAndSetup()
        End If
        Return True
    End Function


    ''' <summary>
    ''' Only in debug mode: records the current menu key and the action group that the item's
    ''' RelatedActions delegate returns. The group is cleared first so a previous menu's group does
    ''' not remain when the new item has none.
    ''' </summary>
    Private Sub OpenFormFromMenu_SetActionGroupForDebug(ByVal menuItem As Unique.Utilities.Menu.MenuItem)
        If Main.DebugMode Then
            WinController.ActiveActionGroup = Nothing
            WinController.CurrentMenuKey = menuItem.Key
            If menuItem.RelatedActions IsNot Nothing Then
                Dim actionSecurityGroup = menuItem.RelatedActions.Invoke()
                If TypeOf actionSecurityGroup Is ActionSecurityGroup Then
                    Dim actionGroup = DirectCast(actionSecurityGroup, ActionSecurityGroup)
                    WinController.ActiveActionGroup = actionGroup
                End If
            End If
        End If
    End Sub

#End Region

#Region "History"
    Private Class MenuHistory
        Public Property MenuItem As Unique.Utilities.Menu.MenuItem
    End Class
    ''' <summary>
    ''' A browser-style history. ActiveMenuItemIndex points at the entry currently shown, and
    ''' entries after it are forward steps.
    ''' </summary>
    Private Shared Property MenuHistoryList As List(Of MenuHistory) = New List(Of MenuHistory)
    Private Shared Property ActiveMenuItemIndex As Integer = 0
    Public Shared ReadOnly Property HasActiveMenuItem() As Boolean
        Get
            If MenuHistoryList Is Nothing Then Return False
            ' An empty list has Count 0, so index 0 gives False.
            If MenuHistoryList.Count <= ActiveMenuItemIndex Then Return False
            Return True
        End Get
    End Property
    Public Shared ReadOnly Property ActiveMenuItem() As Unique.Utilities.Menu.MenuItem
        Get
            ' Throws when there is no entry at the index; callers check HasActiveMenuItem first.
            Return MenuHistoryList.Item(ActiveMenuItemIndex).MenuItem
        End Get
    End Property
    ''' <summary>
    ''' Opening a new item discards forward entries. Example: with A, B, C at index 1 (B), opening D
    ''' removes C, appends D and sets the index to 2.
    ''' </summary>
    Private Shared Sub AddHistory(ByVal menuItem As Unique.Utilities.Menu.MenuItem)
        If ActiveMenuItemIndex < (MenuHistoryList.Count - 1) Then
            MenuHistoryList.RemoveRange(ActiveMenuItemIndex + 1, MenuHistoryList.Count - (ActiveMenuItemIndex + 1))
        End If


        MenuHistoryList.Add(New MenuHistory With {.MenuItem = menuItem})
        ActiveMenuItemIndex = MenuHistoryList.Count() - 1
    End Sub

    Public Shared Sub GoBack()
        GoHistory(-1)
    End Sub

    Public Shared Sub GoForward()
        GoHistory(1)
    End Sub

    Public Shared Sub GoCurrent()
        GoHistory(0)
    End Sub

    ''' <summary>
    ''' Steps outside the list are ignored. From index 0, GoHistory(-1) gives -1 and does nothing.
    ''' Moves are reopened without logging, so stepping back keeps the forward entries.
    ''' </summary>
    Public Shared Sub GoHistory(ByVal p_NumScreens As Integer)
        If (ActiveMenuItemIndex + p_NumScreens) >= 0 _
        AndAlso (ActiveMenuItemIndex + p_NumScreens) < MenuHistoryList.Count Then

            ActiveMenuItemIndex = ActiveMenuItemIndex + p_NumScreens
            Dim goToMenuItem = MenuHistoryList(ActiveMenuItemIndex)

            OpenFormFromMenuItemDirect(goToMenuItem.MenuItem, False)

        End If
    End Sub

#End Region


    ''' <summary>
    ''' History is logged before the form is shown, and even if showing then fails. A Nothing form
    ''' logs nothing.
    ''' </summary>
    Public Sub ShowForm(ByVal menuItem As Unique.Utilities.Menu.MenuItem, ByVal frmToShow As Form, Optional ByVal fromLink As Boolean = False, Optional ByVal isLogHistory As Boolean = True)

        If frmToShow Is Nothing Then
            Exit Sub
        End If
        If isLogHistory Then AddHistory(menuItem)

        Dim frm = TryCast(frmToShow, CAIRSMenuForm)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' A form without an MDI parent is treated as new and docked into the manager form. A form
        ' that already has one is only brought to the front.
        If frmToShow.MdiParent Is Nothing Then
            Try
                If frm IsNot Nothing Then NewFrmProperties(frm)
                frmToShow.Show()
            Catch ex As ObjectDisposedException
                DisplayMessage.ShowMessage(ex.ToString, MsgBoxStyle.OkOnly, Nothing)
            End Try
        Else
            ExistingFrmProperties(frmToShow)
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ExistingFrmProperties(ByVal frm As Form)
        Try
            With frm
                .Focus()
                .BringToFront()
                .Refresh()
            End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub NewFrmProperties(ByVal frm As CAIRSMenuForm)
        Dim managerForm As Form = Main.MenuFormManager
        With frm
            .ControlBox = False
            ' The manager form becomes both the MDI parent and the docking form, and Dock Fill
            ' makes the child fill its client area.
            .MdiParent = managerForm
            .Dock = DockStyle.Fill
            .DockingForm = managerForm
        End With
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs)
        Dim menuKey As String = e.Item.Key
        ' Only items in the Actions group invoke anything; other groups are ignored here.
        If e.Item.Group.Key.Equals(ACTIONS) Then
            Me.DoInvokeAction(e.Item.Key)
        End If
    End Sub

    ''' <summary>
    ''' WithEvents ties the Handles clauses below to whichever monitor this field holds, so setting
    ''' it to Nothing detaches them.
    ''' </summary>
    Private WithEvents m_MenuMonitor As FrmMenu.MenuFormMonitorClass


    Private Sub m_MenuMonitor_ActionToolClicked(ByVal toolKey As String) Handles m_MenuMonitor.ActionToolClicked
        ' The monitor is shared. When another panel has become the active one, this panel drops
        ' its reference and stops receiving the monitor's events.
        If m_MenuMonitor.ActiveNavBar Is Me Then
            DoInvokeAction(toolKey)
        Else
            m_MenuMonitor = Nothing
        End If
    End Sub

    Private Sub m_MenuMonitor_ViewToolClicked(ByVal viewKey As String) Handles m_MenuMonitor.ViewToolClicked
    End Sub

    ''' <summary>
    ''' Does nothing until a menu form has been opened by this panel.
    ''' </summary>
    Public Sub DoInvokeAction(ByVal p_actionKey As String)
        If m_activeOldMenuForm IsNot Nothing Then
            m_activeOldMenuForm.PerformAction(p_actionKey)
        End If
    End Sub

#Region "Class Members"
    Public Const NAVIGATIONS As String = "Navigations"
    Public Const ACTIONS As String = "Actions"
    Public Const VIEWS As String = "Views"
    Public Const SIMPLE_VIEW_KEY As String = "Simple List"
    Private Const NO_FORM As String = "_NO_FORM"
    ''' <summary>
    ''' Filled and emptied only through the open path: added on creation, removed when an open
    ''' fails.
    ''' </summary>
    Private m_frmHashTable As Hashtable
    ''' <summary>
    ''' Set to the same form as m_activeOldMenuForm each time a menu form opens.
    ''' </summary>
    Private m_activeForm As CAIRSMenuForm 'The form that is currently showing, could be inside a docking environment or not.
    Private m_activeOldMenuForm As CAIRSMenuForm
    Private m_ignoreViewSelectionChangedEvent As Boolean

    Public ReadOnly Property GroupActiveForm() As CAIRSMenuForm
        Get
            Return m_activeForm
        End Get
    End Property


    ''' <summary>
    ''' Read from the shared navigation settings, so it reflects the last form opened by any panel.
    ''' It is Nothing if that object is not a menu form.
    ''' </summary>
    Public Shared ReadOnly Property ActiveMenuForm() As CAIRSMenuForm
        Get
            Return TryCast(Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
        End Get
    End Property


#End Region


    Public ReadOnly Property NavModel() As Unique.CAIRS.WPF.Areas.Menu.MenuNavViewModel
        Get
            Return MenuGroupNavControl1.NavViewModel
        End Get
    End Property


    ''' <summary>
    ''' The model lives on the hosted navigation view model, not on this control.
    ''' </summary>
    Public Property ReportMenuModel() As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel
        Get
            Return MenuGroupNavControl1.NavViewModel.MenuModel
        End Get
        Set(ByVal value As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel)
            Dim ex As Unique.CAIRS.WPF.Areas.Reporting.ReportMenuViewModel = MenuGroupNavControl1.NavViewModel.MenuModel
            ' The old model's handler is removed before the new one is attached, so a model swap
            ' never leaves two models invoking actions.
            If ex IsNot Nothing Then RemoveHandler ex.ActionClicked, AddressOf ActionClicked

            MenuGroupNavControl1.NavViewModel.MenuModel = value
            If value IsNot Nothing Then
                AddHandler value.ActionClicked, AddressOf ActionClicked
                ' Assigning a model shows the view group. Assigning Nothing leaves visibility
                ' unchanged.
                ShowViewGroup()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Model action clicks take the same path as toolbar and explorer-bar clicks.
    ''' </summary>
    Private Sub ActionClicked(sender As Object, e As ActionEventArgs)
        DoInvokeAction(e.ActionItem.ActionKey)
    End Sub

End Class
