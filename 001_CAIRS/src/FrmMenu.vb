' Hosts the main MDI window. It builds the File and Options toolbars, the navigation explorer bar
' and the search box, then sends every toolbar click through one dispatcher to the active child
' form, the shared navigation control or a dialog. Child menu forms reach it through
' IMenuFormManager to add, enable and clear action buttons, and they hear clicks through
' MenuFormMonitorClass events. ShowForm fixes the start-up order: the menu must exist before the
' toolbars, which read its menu items. Timers then poll for new orders, tickets and error states
' and send heartbeats, while favorites, pane state and the last menu are saved through settings
' storage.
Imports Unique.CAIRS.Common.SysSettings.ValueHelper
Imports System.Reflection
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinExplorerBar
Imports Unique.Utilities.Menu
Imports Unique.Framework.SystemSetting
Imports Unique.Framework.SystemSetting.Data
Imports System.Collections.Specialized
Imports System.Collections.ObjectModel
Imports Unique.Framework.User
Imports Unique.Framework.Security.Model
Imports Unique.Meta
Imports System.Text
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.WPFToolKit
Imports Unique.CAIRS
Imports Unique.CAIRS.ClientFacade
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports Microsoft.SqlServer.MessageBox
Imports System.Windows.Forms

Partial Public Class FrmMenu
    Inherits CAIRSBaseForm
    Implements FrmMenu.IMenuFormManager

#Region "Interfaces"

    ''' <summary>
    ''' Carries toolbar clicks back to whichever menu form subscribed. ManageToolbarClick calls the
    ''' Friend raisers when a clicked key belongs to the Actions or Views popup, so only code in
    ''' this assembly can fire the events while any holder of the monitor can listen.
    ''' </summary>
    Public Class MenuFormMonitorClass

        Public Event ActionToolClicked(toolKey As String)
        Public Event ViewToolClicked(viewKey As String)

        Friend Sub RaiseActionToolClicked(toolKey As String)
            RaiseEvent ActionToolClicked(toolKey)
        End Sub
        Friend Sub RaiseViewToolClicked(viewKey As String)
            RaiseEvent ViewToolClicked(viewKey)
        End Sub

        Property ActiveNavBar As GroupNavControl
    End Class
    ''' <summary>
    ''' Keys of the two toolbars built in ToolbarInitialize. ToolBarFile and ToolBarOptions look the
    ''' toolbars up by these same strings, so renaming one side alone breaks those lookups.
    ''' </summary>
    Private Class StandardToolbarKeys
        Public Const FileToolbar As String = "ToolbarFile"
        Public Const OptionsToolbar As String = "ToolbarOptions"
    End Class
    ''' <summary>
    ''' Tool keys for the File toolbar menus. The builder creates tools under these keys and
    ''' ManageToolbarClick matches clicks against them. Keep every key distinct from the Options
    ''' keys, since Select Case runs only the first case whose value matches.
    ''' </summary>
    Private Class StandardFileActions
        Public Const mnuFile = "mnuFile"
        Public Const mnuFileChangeConnection As String = "mnuFileChangeConnection"
        Public Const mnuFileExit = "mnuFileExit"

        Public Const mnuHelp = "mnuHelp"
        Public Const mnuHelpAbout = "mnuHelpAbout"
        Public Const mnuHelpDevNotes = "mnuDevNotes"
        Public Const mnuHelpUpdate = "mnuHelpUpdate"
        Public Const mnuHelpKeyboardShortcuts = "mnuHelpKeyboardShortcuts"
        Public Const mnuHelpSendAnalytics = "mnuHelpSendAnalytics"

        Public Const mnuInstantMessenger = "mnuInstantMessenger"

        Public Const mnuTools = "mnuTools"
        Public Const mnuOptions = "mnuOptions"
        Public Const mnuDeleteIsolatedStorage = "mnuDeleteIsolatedStorage"
        Public Const mnuFileVoiceCommand As String = "mnuFileVoiceCommand"

        Public Const mnuActions As String = "mnuActions"
        Public Const mnuViews As String = "mnuViews"

        Public Const mnuFocus As String = "mnuFocus"
        Public Const mnuFocusHomeMenu As String = "mnuFocusHomeMenu"
        Public Const mnuFocusFavoritesMenu As String = "mnuFocusFavoritesMenu"
        Public Const mnuFocusNavigation As String = "mnuFocusNavigation"
        Public Const mnuFocusActions As String = "mnuFocusActions"
        Public Const mnuFocusViews As String = "mnuFocusViews"
        Public Const mnuFocusActiveMenu As String = "mnuFocusActiveMenu"
        Public Const mnuFocusCustomReports As String = "mnuFocusCustomReports"
        Public Const mnuFocusDefaultViews As String = "mnuFocusDefaultViews"

        Public Const mnuToggle As String = "mnuToggle"
        Public Const mnuToggleHomeMenu As String = "mnuToggleHomeMenu"
        Public Const mnuToggleNavigation As String = "mnuToggleNavigation"
        Public Const mnuToggleActions As String = "mnuToggleActions"
        Public Const mnuToggleViews As String = "mnuToggleViews"
        Public Const mnuToggleGlobalReports As String = "mnuToggleGlobalReports"
        Public Const mnuToggleCustomReports As String = "mnuToggleCustomReports"
        Public Const mnuToggleDefaultViews As String = "mnuToggleDefaultViews"
    End Class
    ''' <summary>
    ''' Tool keys for the Options toolbar. AddNewPrefix and ReportPrefix are not tools themselves:
    ''' each is joined to a menu key or report key to form a dynamic tool key, which the Case Else
    ''' branch of ManageToolbarClick strips again. For example, AddNewPrefix &amp; "ABC" gives
    ''' "AddNew-ABC".
    ''' </summary>
    Public Class StandardOptionsActions
        Public Const AddNewGroup As String = "AddNewGroup"
        Public Const AddNewCurrentForm As String = "AddNewCurrentForm"
        Public Const AddNewPrefix As String = "AddNew-"

        Public Const Home As String = "Home"
        Public Const Refresh As String = "Refresh"
        Public Const UserFavorites As String = "User Favorites"
        Public Const SystemFavorites As String = "System Favorites"

        Public Const InstantMessenger As String = "Messenger"

        Public Const Print As String = "Print"
        Public Const Delete As String = "Delete"
        Public Const Export As String = "Export"
        Public Const PDF As String = "PDF"
        Public Const PdfFlat As String = "PdfFlat"
        Public Const PDFExpanded As String = "PDFExpanded"
        Public Const Excel As String = "Excel"
        Public Const ExlFlat As String = "ExlFlat"
        Public Const ExlExpanded As String = "ExlExpanded"
        Public Const ExlMultiple As String = "ExlMultiple"
        Public Const ExportTabText As String = "ExportTabText"
        Public Const UserTaskSchedule As String = "UserTaskSchedule"

        Public Const ReportGroup As String = "ReportGroup"
        Public Const ReportCreateNew As String = "ReportCreateNew"
        Public Const ReportPrefix As String = "Report-"

        Public Const HistoryBack = "HistoryBack"
        Public Const HistoryForward = "HistoryForward"

        Public Const HideSearchResults = "Hide Search Results"

        Public Const VoiceCommands As String = "VoiceCommands"
    End Class
    ''' <summary>
    ''' Everything a child menu form needs from the main window: managing the Actions menu and
    ''' reading size, position, window state and an owner handle. Action tools added through it get
    ''' their clicks back through MenuFormMonitor, because ManageToolbarClick routes any key found
    ''' in the Actions popup there.
    ''' </summary>
    Public Interface IMenuFormManager
        Sub ResetActions()
        Sub ResetViews()
        Sub AddAction(key As String, value As String, enabled As Boolean, image As Image)
        Sub AddView(key As String, value As String)
        Sub SetActionEnabled(key As String, enabled As Boolean)
        ReadOnly Property MenuFormMonitor As MenuFormMonitorClass

        ReadOnly Property FormSize As Size
        ReadOnly Property FormLocation As Point
        ReadOnly Property FormWindowState As FormWindowState
        Function GetOwner() As IWin32Window
    End Interface
    ''' <summary>
    ''' Creates a button and registers it in the toolbar manager's root collection, which must hold
    ''' the key before any popup or toolbar can hold an instance of it. It then adds an instance to
    ''' the Actions popup and enables the popup. Unless the key is an insert-begin or delete action,
    ''' a second instance goes on the Options toolbar. Both instances share SharedProps, so
    ''' SetActionEnabled later changes both at once. When the popup is missing, the call does
    ''' nothing.
    ''' </summary>
    Sub AddAction(key As String, value As String, enabled As Boolean, image As Image) Implements IMenuFormManager.AddAction
        Dim popup As PopupMenuTool = Me.ActionsPopupMenuTool
        If popup Is Nothing Then Exit Sub

        Dim ntb As ButtonTool = AddAction_CreateTool(key, value, enabled, image)
        Me.UltraToolbarsManager1.Tools.Add(ntb)
        popup.Tools.AddTool(ntb.Key)
        popup.SharedProps.Enabled = True

        ' Keys ending in these suffixes stay in the Actions popup only and never get an Options
        ' toolbar button. For example, "X.DELETE" exits here while "X.UPDATE" carries on.
        If key.EndsWith(".INSERT.BEGIN") Then Exit Sub
        If key.EndsWith(".DELETE") Then Exit Sub

        'Check whether Add First in group is needed
        Dim firstGroup As Boolean
        ' Count is 1 only for the first tool in the popup since the last ResetActions. That
        ' action's toolbar instance starts a new group, and later actions join the same group.
        If popup.Tools.Count = 1 Then firstGroup = True

        'Request to add to Options toolbar
        Dim toolBarOptions As UltraToolbar = Me.ToolBarOptions
        toolBarOptions.Tools.AddTool(ntb.Key)
        ' Re-reads the tool from the toolbar's own collection to get the toolbar instance.
        ' InstanceProps set here change only this toolbar copy, not the one in the popup.
        ntb = CType(toolBarOptions.Tools(ntb.Key), ButtonTool)
        ntb.InstanceProps.IsFirstInGroup = firstGroup
        ntb.InstanceProps.DisplayStyle = ToolDisplayStyle.ImageAndText

    End Sub
    ''' <summary>
    ''' Builds a button that is not yet registered anywhere. A null image falls back to a stock
    ''' resource image, so every action made here shows an icon.
    ''' </summary>
    Private Function AddAction_CreateTool(key As String, value As String, enabled As Boolean, image As Image) As ButtonTool
        Dim ntb As New ButtonTool(key)

        ntb.SharedProps.Caption = value
        ntb.SharedProps.Enabled = enabled
        If image Is Nothing Then image = My.Resources.Images.Documents_Check
        ntb.SharedProps.AppearancesSmall.Appearance.Image = image

        Return ntb

    End Function
    Sub AddView(key As String, value As String) Implements IMenuFormManager.AddView
    End Sub
    ''' <summary>
    ''' Pair this with AddAction. Clearing first empties the popup, which resets the count AddAction
    ''' uses to mark the start of the toolbar group.
    ''' </summary>
    Sub ResetActions() Implements IMenuFormManager.ResetActions

        ResetPopupTool(Me.ActionsPopupMenuTool)

    End Sub
    Sub ResetViews() Implements IMenuFormManager.ResetViews
    End Sub
    ''' <summary>
    ''' Disables the popup and removes each tool it holds from the toolbar manager's root
    ''' collection. The tools are copied to a list first, so removing them cannot change the
    ''' collection being looped over. A null popup is ignored.
    ''' </summary>
    Private Sub ResetPopupTool(popupTool As PopupMenuTool)
        If popupTool Is Nothing Then Exit Sub

        popupTool.SharedProps.Enabled = False

        Dim toolsToRemove As New List(Of Infragistics.Win.UltraWinToolbars.ToolBase)

        Dim tb As ToolBase
        For Each tb In popupTool.Tools
            toolsToRemove.Add(tb)
        Next

        For Each tb In toolsToRemove
            Me.UltraToolbarsManager1.Tools.Remove(tb)
        Next
    End Sub
    ''' <summary>
    ''' Looks the key up in the manager's root collection, so through SharedProps the change reaches
    ''' both the popup and the toolbar instances. Unknown keys and a missing Actions popup are
    ''' ignored silently. The cast assumes the key names a ButtonTool, which holds for tools made by
    ''' AddAction.
    ''' </summary>
    Public Sub SetActionEnabled(key As String, enabled As Boolean) Implements IMenuFormManager.SetActionEnabled
        Dim popup As PopupMenuTool = Me.ActionsPopupMenuTool
        If popup Is Nothing Then Exit Sub

        If Not Me.UltraToolbarsManager1.Tools.Exists(key) Then Exit Sub

        Dim ntb As ButtonTool = CType(Me.UltraToolbarsManager1.Tools(key), ButtonTool)
        ntb.SharedProps.Enabled = enabled

    End Sub


    ''' <summary>
    ''' These read-only members pass the live form values to IMenuFormManager callers. Each call
    ''' returns the current value, not a snapshot taken at start-up.
    ''' </summary>
    Public ReadOnly Property FormLocation As Point Implements IMenuFormManager.FormLocation
        Get
            Return Me.Location
        End Get
    End Property

    Public ReadOnly Property FormSize As Size Implements IMenuFormManager.FormSize
        Get
            Return Me.Size
        End Get
    End Property

    Public ReadOnly Property FormWindowState As FormWindowState Implements IMenuFormManager.FormWindowState
        Get
            Return Me.WindowState
        End Get
    End Property

    ''' <summary>
    ''' Returns the form itself, as the IWin32Window owner that callers can pass when showing
    ''' dialogs.
    ''' </summary>
    Public Function GetOwner() As IWin32Window Implements IMenuFormManager.GetOwner
        Return Me
    End Function

    Public ReadOnly Property MenuFormMonitor As MenuFormMonitorClass Implements IMenuFormManager.MenuFormMonitor
        Get
            Return m_MenuFormMonitor
        End Get
    End Property
    ''' <summary>
    ''' Created once in the constructor and never replaced, so handlers attached to its events stay
    ''' valid for the form's lifetime.
    ''' </summary>
    Dim m_MenuFormMonitor As MenuFormMonitorClass

#End Region

#Region "Form"
    ''' <summary>
    ''' Key of the designer-built search toolbar. The constructor removes that toolbar when the
    ''' global search setting is off.
    ''' </summary>
    Public Const GlobalSearchToolbarKey As String = "GlobalSearchToolbar"
    ''' <summary>
    ''' Set by RestartCairs so FrmMain_FormClosing skips saving menu settings and the exit prompt
    ''' while the application restarts.
    ''' </summary>
    Dim m_restart As Boolean = False
    ''' <summary>
    ''' InitializeComponent must run first because it creates UltraToolbarsManager1 and its
    ''' toolbars; only after that can the search toolbar be looked up and removed. The monitor is
    ''' created here, before ShowForm, so MenuFormMonitor is set from the moment the form exists.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        m_MenuFormMonitor = New MenuFormMonitorClass
        If Not Unique.Framework.SystemSetting.Category.SOLR.EnableSOLRSearch Then
            Dim globalSearchToolbar As Infragistics.Win.UltraWinToolbars.UltraToolbar
            globalSearchToolbar = UltraToolbarsManager1.Toolbars(GlobalSearchToolbarKey)
            UltraToolbarsManager1.Toolbars.Remove(globalSearchToolbar)
        End If
    End Sub
    ''' <summary>
    ''' Debounce timer for saving favorites. It is recreated on each favorites change and set back
    ''' to Nothing once it fires.
    ''' </summary>
    Dim m_timWaitFavorite As Timer
    ''' <summary>
    ''' Makes the message about a failed favorites save appear at most once per form instance,
    ''' however many saves fail.
    ''' </summary>
    Dim m_hasShownFavoriteSaveFailure As Boolean
    ''' <summary>
    ''' Overwritten from settings by CloseIfTooManyInstancesOpen before it is compared, so the
    ''' initial 2 never takes part in a comparison.
    ''' </summary>
    Private m_InstanceLimit As Integer = 2
    ''' <summary>
    ''' These three public fields fill the last three status bar segments. Setting one shows nothing
    ''' until UpdateStatusBarText runs again.
    ''' </summary>
    Public StatusBarProgressMessage As String
    Public StatusBarLastKey As String
    Public StatusBarMenuPath As String


    ''' <summary>
    ''' Start-up sequence; the order matters. The instance check can end the process before any menu
    ''' work. MenuInitialize creates Main.Menu, which ToolbarInitialize reads for the Add New
    ''' entries and the home navigation reads afterwards. The form is shown before the first child
    ''' form opens. The home form opens before StartupMenuNavigationInitialize, so a last-visited or
    ''' custom start menu opens after it.
    ''' </summary>
    Public Sub ShowForm()
        SetFormCaption()
        CloseIfTooManyInstancesOpen()
        MenuInitialize()
        ToolbarInitialize()
        UpdateStatusBarText()
        MyBase.Show()

        ShowForm_ShowInitialSubMenuForm()
        WorkOrderNotificationInitialize()
        TroubleTicketNotificationInitialize()
        TollTicketNotificationInitialize()
        HeartbeatInitialize()
        UCEStatusCheckInitialize()
        InitializeDistributedEventMonitor()
        StartupMenuNavigationInitialize()
        ' Voice commands are set up only in debug mode, matching the debug-only voice command
        ' buttons.
        If Main.DebugMode Then InitializeVoiceCommands()
        ShowTutorial()
        DiagnosticNotification()
    End Sub
    ''' <summary>
    ''' Opens the home page only when the system favorites menu item is available to the user;
    ''' otherwise no child form opens at this step.
    ''' </summary>
    Private Sub ShowForm_ShowInitialSubMenuForm()
        If Main.Menu.MenuItemAvailable(Main.Menu.SystemFavoritesMenuItem) Then
            ShowHomeForm()
        End If
    End Sub
    Private Sub SetFormCaption()
        Dim strCaption As String = "cairs.net - Version " & CStr(My.Application.Info.Version.Major) & "." & CStr(My.Application.Info.Version.Minor)
        Me.Text = strCaption
    End Sub
    Private m_showballoontime As Integer
    Private Sub ShowHomeForm()
        ' Tries the configured home page option first. NavigateToMenuOption returns False when no
        ' option is set or its menu key is empty, and the root menu form opens instead.
        Dim success = NavigateToMenuOption(CairsOptions.CairsOptionUtility.CairsOption.HomePage)
        If Not success Then GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.Menu.RootMenu, True)
    End Sub
    Public Sub ShowSystemFavorites()
        GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.SystemFavoritesMenuItem, True)
    End Sub
    Public Sub ShowUserFavorites()
        GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.UserFavoritesMenuItem, True)
    End Sub
    Public Sub ShowUserTaskSchedule()
        GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.SystemFavoritesMenuItem, True)
    End Sub
    Public Sub InitializeDistributedEventMonitor()
        ' The event monitor starts when a debugger is attached or the web service connection is
        ' configured. Sessions that connect directly, outside a debugger, never start it.
        If System.Diagnostics.Debugger.IsAttached OrElse My.Settings.UseWebService Then DistributedEventMonitor.SharedInstance.StartEventMonitor()
    End Sub

    ''' <summary>
    ''' Clicking an explorer bar group opens that group's form; groups without a menu item are
    ''' ignored. SelectedSubMenu is cleared first, so the open starts from the group's own item. A
    ''' failed cast or a failed open is caught and shown in the error dialog.
    ''' </summary>
    Private Sub uebMain_GroupClick(ByVal sender As Object, ByVal e As GroupEventArgs) Handles uebMain.GroupClick
        Dim selectedMenu As Unique.Utilities.Menu.MenuItem = Nothing
        Try

            Dim uniGrp As UniqueMenuGroup = CType(e.Group, UniqueMenuGroup)

            If uniGrp.MenuItem IsNot Nothing Then
                'OK
                selectedMenu = uniGrp.MenuItem
            Else
                Exit Sub
            End If

            If selectedMenu.SelectedSubMenu IsNot Nothing Then selectedMenu.SelectedSubMenu = Nothing

            uniGrp.NavControl.OpenFormFromMenu(selectedMenu, False, True)

        Catch ex As Exception
            DisplayMessage.Show("Error opening the Home form." & vbCrLf & vbCrLf & ex.Message, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' ResetMenu returns the explorer bar's default navigation context menu. The loop hides only
    ''' the first item of the listed type and then stops. The edited menu is handed back through
    ''' e.NavigationContextMenu, so the change is what the user sees.
    ''' </summary>
    Private Sub uebMain_NavigationContextMenuInitializing(sender As Object, e As CancelableNavigationContextMenuInitializingEventArgs) Handles uebMain.NavigationContextMenuInitializing

        Dim contextMenu As System.Windows.Forms.ContextMenu = e.ResetMenu()
        For Each mnuItem As System.Windows.Forms.MenuItem In contextMenu.MenuItems
            If e.GetMenuItemType(mnuItem) = CType(16, ContextMenuItemType) Then
                mnuItem.Visible = False
                Exit For
            End If
        Next

        e.NavigationContextMenu = contextMenu

    End Sub

#End Region

#Region "Menu"

    ''' <summary>
    ''' Builds the application menu over the explorer bar and stores it in the shared Main.Menu that
    ''' other code reads. Any failure is rethrown wrapped with a clearer message, so ShowForm stops
    ''' before the toolbars, which depend on the menu, are built.
    ''' </summary>
    Private Sub MenuInitialize()
        Try
            Main.Menu = New CAIRSMenu(uebMain)
            AddHandler Main.Menu.Menu.FavoritesMenu.SubMenu.MenuList.CollectionChanged, AddressOf FavoritesChanged

            InitExpandedState()
        Catch ex As Exception
            Throw New Exception("Failed to load the menu", ex)

        End Try

    End Sub

    ''' <summary>
    ''' Debounces favorites saves. Every change to the favorites list discards any pending timer and
    ''' starts a fresh one-second timer. A burst of changes, such as three moves within half a
    ''' second, is therefore saved once, about a second after the last change.
    ''' </summary>
    Private Sub FavoritesChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
        StopFavoriteTimer()
        m_timWaitFavorite = New Timer
        AddHandler m_timWaitFavorite.Tick, AddressOf TimAddFavorite_Tick
        m_timWaitFavorite.Interval = 1000
        m_timWaitFavorite.Start()

    End Sub
    ''' <summary>
    ''' Stops the pending timer, unhooks its handler and releases it, so a discarded timer cannot
    ''' tick. Does nothing when no timer is pending.
    ''' </summary>
    Private Sub StopFavoriteTimer()
        If m_timWaitFavorite Is Nothing Then Exit Sub
        m_timWaitFavorite.Stop()
        RemoveHandler m_timWaitFavorite.Tick, AddressOf TimAddFavorite_Tick
        m_timWaitFavorite = Nothing
    End Sub

    ''' <summary>
    ''' Runs once per debounce: the timer is stopped first so it cannot fire again while the save is
    ''' in flight. The whole favorites list is written, keeping each item's key and display name in
    ''' order. The save is sent asynchronously, with AfterFavoriteSaved as its callback.
    ''' </summary>
    Private Sub TimAddFavorite_Tick(sender As Object, e As EventArgs)
        StopFavoriteTimer()

        Dim favorites As ObservableCollection(Of Unique.Utilities.Menu.MenuItem) = Main.Menu.Menu.FavoritesMenu.SubMenu.MenuList
        Dim data As FavoriteMenuModel = ApplicationData.UserSettings.GetMenuFavorites()
        ' The capacity is sized to the current count. The old stored list is replaced outright, so
        ' removals are saved as well as additions.
        data.List = New List(Of FavoriteMenuModel.FavoriteMenuItem)(favorites.Count)
        For Each favMenu As Unique.Utilities.Menu.MenuItem In favorites
            Dim item As New FavoriteMenuModel.FavoriteMenuItem()
            item.Key = favMenu.Key
            item.Caption = favMenu.Name
            data.List.Add(item)
        Next
        Dim modelState = ApplicationData.UserSettings.UpdateForSave(data)
        WinController.TransferControlAsync(modelState, AddressOf AfterFavoriteSaved)

    End Sub

    ''' <summary>
    ''' A successful save needs no action. The first failure shows an error; later failures stay
    ''' silent because m_hasShownFavoriteSaveFailure remains True for the life of the form.
    ''' </summary>
    Private Sub AfterFavoriteSaved(sender As Object, e As ModelState)
        If e.Exception Is Nothing Then Exit Sub
        If m_hasShownFavoriteSaveFailure Then Exit Sub
        m_hasShownFavoriteSaveFailure = True
        DisplayMessage.ShowErrorForm(Me, New Exception("Failed to save favorites.  Preferences will be lost after logging out.", e.Exception))
    End Sub

    ''' <summary>
    ''' Compares this instance's number with the configured limit. Example: with a limit of 2, a
    ''' third instance gives 3 &gt; 2. That shows the message, then EndProcess kills a process with
    ''' the same executable name, and Application.Exit closes this one's forms.
    ''' </summary>
    Private Sub CloseIfTooManyInstancesOpen()
        m_InstanceLimit = GetInstanceLimit()

        Dim currentInstanceCount As Integer = Main.InstanceNumber

        If currentInstanceCount > m_InstanceLimit Then
            DisplayMessage.ShowMessage("You are attempting to start " & currentInstanceCount.ToString & " instances of this application running, " & _
                                "that exceeds the system limit of " & m_InstanceLimit.ToString & ".")
            EndProcess()
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Finds running processes by this executable's file name without its extension and kills the
    ''' first one returned. When none is found, nothing happens.
    ''' </summary>
    Private Sub EndProcess()
        Dim liveCount As Int32
        Dim processName As String
        Dim sProcess() As System.Diagnostics.Process
        processName = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
        Dim processNameNoExtension As String = IO.Path.GetFileNameWithoutExtension(processName)
        sProcess = System.Diagnostics.Process.GetProcessesByName(processNameNoExtension)

        liveCount = sProcess.Length
        If liveCount > 0 Then
            sProcess(0).Kill()
        End If

    End Sub

    ''' <summary>
    ''' Offline sessions always allow one instance. Online, the "InstanceCount" setting is used,
    ''' defaulting to 1 when unset.
    ''' </summary>
    Private Function GetInstanceLimit() As Int32
        Dim defaultInstanceCount As Integer = 1
        If Main.WorkOffline Then Return defaultInstanceCount
        Return LoadStandard.GetInteger("InstanceCount", defaultInstanceCount)
    End Function

    ''' <summary>
    ''' Rebuilds the whole status text from six segments joined by " | ": greeting, server info,
    ''' connection, progress message, last shortcut key and menu path. Null segments, such as
    ''' missing server info or an unset progress message, join as empty text and leave adjacent
    ''' separators. Refresh repaints the label at once.
    ''' </summary>
    Public Sub UpdateStatusBarText()

        Dim s As String = ""
        s &= StatusBarGetLastLogin()
        s &= " | "
        s &= StatusBarGetServerInfo()
        s &= " | "
        s &= StatusBarGetConnection()
        s &= " | "
        s &= StatusBarProgressMessage
        s &= " | "
        s &= StatusBarLastKey
        s &= " | "
        s &= StatusBarMenuPath

        UltraStatusLbl.Text = s

        UltraStatusLbl.ShowToolTips = True
        UltraStatusLbl.WrapText = False
        UltraStatusLbl.Refresh()

    End Sub
    Private Function StatusBarGetServerInfo() As String
        Dim serverInfo = ClientFacadeController.ServerInfo
        ' The null-conditional call returns Nothing when no server info is available, and
        ' UpdateStatusBarText joins that as empty text.
        Return serverInfo?.ToString()
    End Function
    ''' <summary>
    ''' PreviousLoginDate is nullable, and no value means the user has no earlier login. Trim only
    ''' tidies the greeting: an empty user name gives "Welcome!" followed by the first-time text.
    ''' </summary>
    Private Function StatusBarGetLastLogin() As String
        Dim priv As UserPrivileges = ApplicationData.Privileges.CoreUser
        If priv.PreviousLoginDate Is Nothing Then
            Return Trim("Welcome " & priv.UserName) & "!  First time cairs user."
        Else
            Return Trim("Welcome " & priv.UserName) & "! Your last login was: " & priv.PreviousLoginDate.Value.ToString & " from " & priv.PreviousLoginLocation & "."
        End If
    End Function
    ''' <summary>
    ''' Shows the web service address when that connection mode is configured. Otherwise it shows
    ''' "server : database" parsed from the default connection string. The "Customer Name" setting
    ''' is appended in parentheses when it is not empty.
    ''' </summary>
    Private Function StatusBarGetConnection() As String
        Dim serverAndDB As String
        If Unique.Base.Gateway.Settings.UseWebService Then
            serverAndDB = Unique.Base.Gateway.Settings.WebServiceURL
        Else
            serverAndDB = GetServerAndDBName(Unique.CoreBase.Root.DAOCore.DAOSettings.GetDefaultConnectionString)
        End If

        Dim customerName As String = LoadStandard.GetString("Customer Name")
        If Not String.IsNullOrEmpty(customerName) Then
            serverAndDB &= " (" & customerName & ")"
        End If
        Return serverAndDB.ToString
    End Function

    ''' <summary>
    ''' Splits on ';' and then on '=', keeping only parts with exactly one '=' and matching the key
    ''' text exactly. Example: "Data Source=SRV;Initial Catalog=DB;Integrated Security=True" gives
    ''' "SRV : DB". A key written with a leading space, or a value containing '=', is skipped. A
    ''' missing part leaves that side empty, e.g. " : DB".
    ''' </summary>
    Private Function GetServerAndDBName(connectionString As String) As String
        Dim splitConnection() As String
        Dim splitParameter() As String
        Dim serverName As String = ""
        Dim databaseName As String = ""
        splitConnection = Split(connectionString, ";")
        For Each parameter As String In splitConnection
            splitParameter = Split(parameter, "=")
            If splitParameter.Length = 2 Then
                If splitParameter(0) = "Data Source" Then serverName = splitParameter(1)
                If splitParameter(0) = "Initial Catalog" Then databaseName = splitParameter(1)
            End If
        Next
        Return serverName & " : " & databaseName
    End Function

    ''' <summary>
    ''' Public way to refresh the active child form; it does the same as the Refresh toolbar button.
    ''' </summary>
    Sub DoRefresh()
        ManageToolbarClick_RefreshActiveFormList()
    End Sub

#End Region

#Region "Work Order"

    ''' <summary>
    ''' Milliseconds counted so far by the work order balloon timer toward m_showballoontime.
    ''' </summary>
    Private m_WOtickCounter As Integer
    ''' <summary>
    ''' Highest work order count reported so far. It starts at 0, so the first successful poll
    ''' announces every order the server counts.
    ''' </summary>
    Private m_workOrderCount As Integer = 0
    Private m_troubleOrderCount As Integer = 0
    ''' <summary>
    ''' Replaced with the hooked instance from HookBalloonEvents when work order notifications are
    ''' enabled.
    ''' </summary>
    Private m_clsWOBalloonEvents As New Balloon.NotifyIconBalloon
    Private m_clsTTBalloonEvents As New Balloon.NotifyIconBalloon
    ''' <summary>
    ''' Enables the work order tray icon unless the setting disables it, system notifications are
    ''' turned off, or the user may not run the count action. When enabled, it hooks the balloon
    ''' events and polls every 300000 ms (5 minutes). The first poll comes only after that first
    ''' interval.
    ''' </summary>
    Private Sub WorkOrderNotificationInitialize()
        Dim disableIconNotifications As Boolean = LoadStandard.GetBoolean("Disable Work Order Notifications", False)
        If Main.TurnOffSystemNotifications Then
            disableIconNotifications = True
        ElseIf Not ApplicationData.Privileges.ActionAllowed(mc_actionCountOrders) Then
            disableIconNotifications = True
        End If

        If disableIconNotifications Then
            nicWorkOrders.Visible = False
        Else
            m_clsWOBalloonEvents = Balloon.HookBalloonEvents(nicWorkOrders)
            tmrCheckForNewOrdersTimer.Interval = 300000
            tmrCheckForNewOrdersTimer.Start()
        End If
    End Sub
    ''' <summary>
    ''' Shows the balloon and plays a sound unless a setting disables it. For a positive
    ''' balloonTime, it starts a one-second timer that hides the balloon later; for example,
    ''' balloonTime 20 sets m_showballoontime to 20000 ms. An empty message is replaced with a
    ''' default text. The trouble and toll ticket balloons also write m_showballoontime.
    ''' </summary>
    Private Sub WorkOrderBalloonShow(ByVal ballonTitle As String, ByVal ballonMsg As String, Optional ByVal balloonTime As Integer = 0, Optional ByVal balloonType As Balloon.BalloonMessageTypes = Balloon.BalloonMessageTypes.Info)
        If ballonMsg = "" Then ballonMsg = "Action Complete"
        Balloon.DisplayBalloon(nicWorkOrders, ballonTitle, ballonMsg, balloonType)

        'If user has disabled sounds, then don't play  
        Dim NoSound As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Disable Sound Played For Work Order Notifications", False)
        If Not NoSound Then
            My.Computer.Audio.Play(My.Resources.Audio.Tinkle, AudioPlayMode.Background)
        End If

        If balloonTime > 0 Then
            m_showballoontime = balloonTime * 1000
            tmrWorkOrderBalloonTimer.Interval = 1000
            tmrWorkOrderBalloonTimer.Start()
        End If

        Exit Sub

    End Sub
    ''' <summary>
    ''' Adds 1000 per tick until the counter equals m_showballoontime, then hides the balloon and
    ''' resets both values to 0. With 20000, the counter reaches 20000 on the 20th tick and the 21st
    ''' tick hides the balloon, about 21 seconds after it appeared.
    ''' </summary>
    Private Sub tmrWorkOrderBalloonTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrWorkOrderBalloonTimer.Tick
        If m_WOtickCounter = m_showballoontime Then
            Balloon.HideBalloon(nicWorkOrders)
            m_WOtickCounter = 0
            m_showballoontime = 0
        Else
            m_WOtickCounter += 1000
        End If
    End Sub

    ''' <summary>
    ''' Poll guard. m_inCheckForNewOrders stays True until the completion callback clears it in its
    ''' Finally, so ticks that arrive before the response are skipped instead of sending a second
    ''' request.
    ''' </summary>
    Private Sub tmrCheckForNewOrdersTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheckForNewOrdersTimer.Tick
        If m_inCheckForNewOrders Then Exit Sub

        m_inCheckForNewOrders = True
        Try
            CountOrders("Work Order", AddressOf TmrCheckForNewOrdersTimerCompleted)
        Catch
            Exit Sub
        End Try

        ' Clicking the work order balloon opens the menu item for the user's own orders.
        AddHandler m_clsWOBalloonEvents.BallonClicked, AddressOf BalloonClickOpenNewWorkOrdersWindow
    End Sub
    Private Sub BalloonClickOpenNewWorkOrdersWindow()
        GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.MyOrderMenuItem, True)
    End Sub

#End Region

#Region "Trouble Notificaiton"
    ''' <summary>
    ''' Same gating and 5-minute polling as work orders, using the trouble ticket setting, tray icon
    ''' and count action.
    ''' </summary>
    Private Sub TroubleTicketNotificationInitialize()
        Dim disableIconNotifications As Boolean = LoadStandard.GetBoolean("Disable Trouble Ticket Notifications", False)
        If Main.TurnOffSystemNotifications Then
            disableIconNotifications = True
        ElseIf Not ApplicationData.Privileges.ActionAllowed(mc_actionCountTroubles) Then
            disableIconNotifications = True
        End If

        If disableIconNotifications Then
            nicTroubleTickets.Visible = False
        Else
            m_clsTTBalloonEvents = Balloon.HookBalloonEvents(nicTroubleTickets)
            tmrCheckForNewTroublesTimer.Interval = 300000
            tmrCheckForNewTroublesTimer.Start()
        End If
    End Sub
    ''' <summary>
    ''' Trouble ticket version of WorkOrderBalloonShow, with its own icon, sound setting, sound and
    ''' hide timer. It writes the same m_showballoontime.
    ''' </summary>
    Private Sub TroubleTicketBalloonShow(ByVal balloonTitle As String, ByVal balloonMsg As String, Optional ByVal balloonTime As Integer = 0, Optional ByVal balloonType As Balloon.BalloonMessageTypes = Balloon.BalloonMessageTypes.Info)
        If balloonMsg = "" Then balloonMsg = "Action Complete"
        Balloon.DisplayBalloon(nicTroubleTickets, balloonTitle, balloonMsg, balloonType)

        'If user has disabled sounds, then don't play  
        Dim NoSound As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Disable Sound Played For Trouble Ticket Notifications", False)
        If Not NoSound Then
            My.Computer.Audio.Play(My.Resources.Audio.Arrived, AudioPlayMode.Background)
        End If
        If balloonTime > 0 Then
            m_showballoontime = balloonTime * 1000
            tmrTroubleTicketBalloonTimer.Interval = 1000
            tmrTroubleTicketBalloonTimer.Start()
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Counts up in 1000 ms steps like the work order balloon timer, but uses its own counter,
    ''' m_TTtickCounter.
    ''' </summary>
    Private Sub tmrTroubleTicketBalloonTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTroubleTicketBalloonTimer.Tick
        If m_TTtickCounter = m_showballoontime Then
            Balloon.HideBalloon(nicTroubleTickets)
            m_TTtickCounter = 0
            m_showballoontime = 0
        Else
            m_TTtickCounter += 1000
        End If
    End Sub

    ''' <summary>
    ''' Guarded by m_inCheckForNewTroubles, which TmrCheckForNewTroublesTimerCompleted clears in its
    ''' Finally. Clicking the balloon opens the user's trouble tickets.
    ''' </summary>
    Private Sub tmrCheckForNewTroublesTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheckForNewTroublesTimer.Tick
        If m_inCheckForNewTroubles Then Exit Sub

        m_inCheckForNewTroubles = True
        Try
            CountOrders("Trouble Ticket", AddressOf TmrCheckForNewTroublesTimerCompleted)
        Catch
            Exit Sub
        End Try

        AddHandler m_clsTTBalloonEvents.BallonClicked, AddressOf BalloonClickOpenNewTroubleWindow
    End Sub

    Private m_TTtickCounter As Integer
    Private m_TollTticketTickCounter As Integer
    Private m_TollTicketCount As Integer = 0
    Private m_clsTollTicketEvents As New Balloon.NotifyIconBalloon

#End Region

#Region "Count Nav"
    Private m_inCheckForNewOrders As Boolean
    Private m_inCheckForNewTroubles As Boolean

    Const mc_actionCountOrders As String = "WorkOrderMain.LIST.CountMyOrders"
    Const mc_actionCountTroubles As String = "WorkOrderMain.LIST.CountMyTroubles"


    ''' <summary>
    ''' Maps the order type text to its count action; any other text returns without a request. The
    ''' privilege is checked on every poll as well as at start-up. Example: "Work Order" posts the
    ''' count-my-orders action, and callBack receives the ModelState with the count in ReturnValue.
    ''' </summary>
    Private Sub CountOrders(orderType As String, callBack As TransferControlAsyncCompleted)

        Dim ms As ModelState
        If orderType = "Work Order" Then
            ms = New ModelState(mc_actionCountOrders)
        ElseIf orderType = "Trouble Ticket" Then
            ms = New ModelState(mc_actionCountTroubles)
        Else
            Exit Sub
        End If

        If Not ApplicationData.Privileges.ActionAllowed(ms.ActionKey) Then Exit Sub
        WinController.TransferControlAsync(ms, callBack)

    End Sub

    ''' <summary>
    ''' Reads the count from ReturnValue and announces only growth over the stored count. Example:
    ''' with 3 stored, a result of 5 gives "There are 2 new work orders" and stores 5. A later
    ''' result of 4 announces nothing and keeps 5, so orders are announced again only once the count
    ''' passes 5. Exceptions, such as a missing or non-numeric ReturnValue, end quietly, and Finally
    ''' clears the poll flag.
    ''' </summary>
    Private Sub TmrCheckForNewOrdersTimerCompleted(sender As Object, e As ModelState)

        Try
            Dim myOrders As Int32 = CInt(e.HashTable.Item("ReturnValue"))
            If myOrders > m_workOrderCount Then
                Dim numNewOrders As Integer = myOrders - m_workOrderCount
                m_workOrderCount = myOrders
                Dim msg As String = "There "
                If numNewOrders = 1 Then
                    msg &= "is " & numNewOrders.ToString & " new work order"
                Else
                    msg &= "are " & numNewOrders.ToString & " new work orders"
                End If
                msg &= " for you. Orders were entered at " & Now.ToLongTimeString & vbCrLf & vbCrLf & ". Click this balloon to show the new orders."
                WorkOrderBalloonShow("New Work Orders have been entered. ", msg, 20)
            End If
        Catch ex As Exception
            Exit Sub
        Finally
            m_inCheckForNewOrders = False
        End Try

    End Sub

    ''' <summary>
    ''' Same growth-only logic as the work order completion. The text is singular for exactly one
    ''' new ticket and plural otherwise, and the balloon stays 20 seconds.
    ''' </summary>
    Private Sub TmrCheckForNewTroublesTimerCompleted(sender As Object, e As ModelState)

        Try

            Dim troubleOrders As Int32 = CInt(e.HashTable.Item("ReturnValue"))
            If troubleOrders > m_troubleOrderCount Then
                Dim numnewtroubleOrders As Integer = troubleOrders - m_troubleOrderCount
                m_troubleOrderCount = troubleOrders
                Dim msg As String = "There "
                If numnewtroubleOrders = 1 Then
                    msg &= "is " & numnewtroubleOrders.ToString & " new trouble ticket"
                Else
                    msg &= "are " & numnewtroubleOrders.ToString & " new trouble tickets"
                End If
                msg &= " for you. Trouble Tickets were entered at " & Now.ToLongTimeString & vbCrLf & vbCrLf & ". Click this balloon to show the new trouble tickets."
                TroubleTicketBalloonShow("New Trouble Tickets have been entered. ", msg, 20)
            End If

        Catch ex As Exception
            Exit Sub
        Finally
            m_inCheckForNewTroubles = False
        End Try

    End Sub

    Private Sub BalloonClickOpenNewTroubleWindow()
        GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.MyTroublesMenuItem, True)
    End Sub

#End Region

#Region "Heartbeat Functions"

    ''' <summary>
    ''' Completion of the heartbeat configuration lookup. The period comes from the service record's
    ''' configured cycle seconds. It falls back to the default when the request failed, when the
    ''' value is null, or when it is zero or negative. Example: 45 seconds gives a 45000 ms
    ''' interval.
    ''' </summary>
    Private Sub HearbeatInitializeComplete(sender As Object, e As ModelState)
        Dim heartbeatsec As Int32

        If e.Exception IsNot Nothing Then
            heartbeatsec = Numbers.DefaultHeartbeatCycleTimeInSeconds
        Else
            Dim serviceManager As Common.Helpers.DAOCore.CESServiceManager.ModelService
            serviceManager = CType(e.HashTable("CustomDTOValue"), Common.Helpers.DAOCore.CESServiceManager.ModelService)
            heartbeatsec = serviceManager.Config.CyclePeriodSec.GetValueOrDefault(Numbers.DefaultHeartbeatCycleTimeInSeconds)
        End If
        If heartbeatsec <= 0 Then heartbeatsec = Numbers.DefaultHeartbeatCycleTimeInSeconds

        tmrHeartbeatTimer.Interval = 1000 * heartbeatsec
        tmrHeartbeatTimer.Start()

    End Sub


    ''' <summary>
    ''' Asks for the service manager record of the named user clean-up service, and the heartbeat
    ''' then runs at that service's cycle period. The timer starts only in the completion callback,
    ''' once the period is known.
    ''' </summary>
    Private Sub HeartbeatInitialize()
        Dim ms As New ModelState("Maintenance.GetServiceManagerRecordByName")
        ms.HashTable(Common.Schema.ServiceManagerConfiguration.Fields.Service_Action_Name.ToString()) = "Clean Up Users Not Logged in"
        WinController.TransferControlAsync(ms, AddressOf HearbeatInitializeComplete)

    End Sub

    ''' <summary>
    ''' Sends a heartbeat record update synchronously on the UI thread each cycle. Any exception is
    ''' caught and dropped, so a missed heartbeat shows the user no error.
    ''' </summary>
    Private Sub tmrHeartbeatTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHeartbeatTimer.Tick

        Try
            Dim heartbeat As New Common.Schema.SecurityMonitor
            Dim ms As New ModelState("Maintenance.UpdateOrAddNewRecordForHeartbeat")
            WinController.TransferControl(ms)

        Catch
        End Try

    End Sub

#End Region

#Region "Toll Ticket Notification"

    ''' <summary>
    ''' Count action for toll ticket reminders. It is also the privilege checked before enabling the
    ''' toll tray icon and before each poll.
    ''' </summary>
    Const mc_actionCountTollTickets As String = "TollTicketMain.LIST.CountReminders"
    Private m_inCheckForNewTollTicket As Boolean

    ''' <summary>
    ''' Same gating and 5-minute polling as work orders, using the toll ticket setting and tray
    ''' icon.
    ''' </summary>
    Private Sub TollTicketNotificationInitialize()
        Dim disableIconNotifications As Boolean = LoadStandard.GetBoolean("Disable Toll Ticket Notifications", False)
        If Main.TurnOffSystemNotifications Then
            disableIconNotifications = True
        ElseIf Not ApplicationData.Privileges.ActionAllowed(mc_actionCountTollTickets) Then
            disableIconNotifications = True
        End If

        If disableIconNotifications Then
            nicTollTickets.Visible = False
        Else
            m_clsTollTicketEvents = Balloon.HookBalloonEvents(nicTollTickets)
            tmrCheckForNewTollTicketTimer.Interval = 300000
            tmrCheckForNewTollTicketTimer.Start()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other two balloons, this one plays no sound. The hide timer works the same way,
    ''' using m_TollTticketTickCounter.
    ''' </summary>
    Private Sub TollTicketBalloonShow(ByVal balloonTitle As String, ByVal balloonMsg As String, Optional ByVal balloonTime As Integer = 0, Optional ByVal balloonType As Balloon.BalloonMessageTypes = Balloon.BalloonMessageTypes.Info)
        If balloonMsg = "" Then balloonMsg = "Action Complete"
        Balloon.DisplayBalloon(nicTollTickets, balloonTitle, balloonMsg, balloonType)
        If balloonTime > 0 Then
            m_showballoontime = balloonTime * 1000
            tmrTollTicketBalloonTimer.Interval = 1000
            tmrTollTicketBalloonTimer.Start()
        End If

    End Sub
    Private Sub tmrTollTicketBalloonTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTollTicketBalloonTimer.Tick
        If m_TollTticketTickCounter = m_showballoontime Then
            Balloon.HideBalloon(nicTollTickets)
            m_TollTticketTickCounter = 0
            m_showballoontime = 0
        Else
            m_TollTticketTickCounter += 1000
        End If
    End Sub

    ''' <summary>
    ''' Completion callback for the toll count request. It clears the poll flag so the next tick can
    ''' send another request.
    ''' </summary>
    Private Sub TmrCheckForNewTollTicket(sender As Object, e As ModelState)
        Try

        Catch ex As Exception

        Finally
            m_inCheckForNewTollTicket = False
        End Try
    End Sub

    ''' <summary>
    ''' Guarded the same way as the other polls. Clicking the toll balloon opens the toll ticket
    ''' main menu.
    ''' </summary>
    Private Sub tmrCheckForNewTollTicketTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCheckForNewTollTicketTimer.Tick
        If m_inCheckForNewTollTicket Then Exit Sub

        m_inCheckForNewTollTicket = True
        Try
            CountTollTickets()

        Catch
            'Do nothing
            Exit Sub
        End Try

        AddHandler m_clsTollTicketEvents.BallonClicked, AddressOf BalloonClickOpenNewTollTicketWindow
    End Sub

    ''' <summary>
    ''' Posts the toll count action when the user may run it; otherwise no request is sent.
    ''' </summary>
    Private Sub CountTollTickets()

        Dim ms As New ModelState(mc_actionCountTollTickets)
        If Not ApplicationData.Privileges.ActionAllowed(ms.ActionKey) Then Exit Sub
        WinController.TransferControlAsync(ms, AddressOf TmrCheckForNewTollTicket)

    End Sub

    Private Sub BalloonClickOpenNewTollTicketWindow()
        GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.TollTicketMainMenu, True)
    End Sub

#End Region

#Region "UCE Status Notifications"

    Const mc_actionCheckUCEState As String = "UCEState.SELECT.UceHasErrors"

    ''' <summary>
    ''' Starts the error state check only when system notifications are on, the user may run the
    ''' check action and the user's UCE notification level is above zero. The first tick comes after
    ''' 15 seconds.
    ''' </summary>
    Private Sub UCEStatusCheckInitialize()

        If Main.TurnOffSystemNotifications Then Exit Sub
        If Not ApplicationData.Privileges.ActionAllowed(mc_actionCheckUCEState) Then Exit Sub

        If CType(ApplicationData.Privileges, Common.Privileges).UCENotificationLevel > 0 Then
            tmrUCEStatus.Interval = 15000
            tmrUCEStatus.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' On a True ReturnValue, lists each row in error. The row's switch GUID is looked up in the
    ''' drop-down lookup table of the same DataSet to get a display name, and underscores in the
    ''' status enum name become spaces. Answering Yes opens the monitor form. Any failure, such as a
    ''' GUID with no lookup row, ends quietly.
    ''' </summary>
    Private Sub UceStatusCheckComplete(sender As Object, e As ModelState)
        Try
            Dim hasError As Boolean = CBool(e.HashTable("ReturnValue"))

            If hasError Then

                Dim obj As New Common.Schema.UCEState
                Dim errorStatus As New StringBuilder()
                Dim thisDs As DataSet = DirectCast(e.HashTable("DataSet"), DataSet)
                For Each thisRow As DataRow In thisDs.Tables(obj.TableName).Rows
                    Dim value = thisRow(obj.Fn(Common.Schema.UCEState.Fields.SwitchGUID))
                    ' The filter compares the lookup key column with the quoted GUID value, in the
                    ' form "<key column> = '<guid>'". The first matching row supplies the display
                    ' text.
                    Dim dataRows As DataRow() = thisDs.Tables(Displays.DropDownTableName(obj.Fn(Common.Schema.UCEState.Fields.SwitchGUID))).Select(String.Format("{0} = '{1}'", Global.Unique.CAIRS.Common.StateItems.ValueKey, value))
                    Dim itemName As String = Convert.ToString(dataRows(0)(Global.Unique.CAIRS.Common.StateItems.DataVALUE))
                    Dim statusName As Common.Schema.UCEState.UCEStatus = CType(thisRow(obj.Fn(Common.Schema.UCEState.Fields.Current_Status)), Common.Schema.UCEState.UCEStatus)
                    errorStatus.AppendFormat("{0} has a state of {1}" & vbCrLf, itemName, statusName.ToString().Replace("_", " "))
                Next

                Dim webDisplayMsg As String = "UCE errors reported for the following:" & vbCrLf & errorStatus.ToString() & vbCrLf & "Would you like to view more details?"
                Dim resp As DialogResult = DisplayMessage.Show(webDisplayMsg, "Critical UCE Message", MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                If resp = DialogResult.Yes Then
                    FrmSwitchMenu.LoadUCEMonitor(Me)
                End If

            End If

        Catch er As Exception
            Exit Sub

        End Try
    End Sub

    ''' <summary>
    ''' The first tick raises the interval from 15 seconds to 10 minutes (600000 ms). Checks
    ''' therefore run 15 seconds after start and then every 10 minutes. The privilege is checked
    ''' again on each tick, and errors are ignored.
    ''' </summary>
    Private Sub tmrUCEStatus_Tick(sender As Object, e As EventArgs) Handles tmrUCEStatus.Tick
        Try
            If tmrUCEStatus.Interval < 10 * 60 * 1000 Then
                tmrUCEStatus.Interval = 10 * 60 * 1000
            End If

            Dim ms As New ModelState(mc_actionCheckUCEState)
            If Not ApplicationData.Privileges.ActionAllowed(mc_actionCheckUCEState) Then Exit Sub
            WinController.TransferControlAsync(ms, AddressOf UceStatusCheckComplete)

        Catch ex As Exception
            'Do nothing
        End Try
    End Sub

#End Region

#Region "Shutdown"
    ''' <summary>
    ''' Returns True to let the window close. The form position is saved first. A forced close skips
    ''' the question; otherwise the dialog asks, and only a No answer keeps the window open. When
    ''' closing goes ahead, the three tray balloons are hidden and the error check timer is
    ''' disposed.
    ''' </summary>
    Private Function ReallyShutdown() As Boolean
        'This is a good point at which to ensure the form position is saved in case of a Windows crash
        SaveFormPosition()

        Dim shutdown As DialogResult
        If Main.ForceClose Then
            shutdown = Windows.Forms.DialogResult.Yes
        Else
            shutdown = FrmRememberDialog.ShowForm(Me,
                                                  Common.StateItems.UserSetting.Show_Shutdown_Dialog,
                                                  "You have requested to close your cairs.net session.  Are you sure you want to exit?  Click Yes to continue or No to cancel the close process.",
                                                  "Close notification",
                                                  MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                                                  MessageBoxDefaultButton.Button1)
        End If

        If shutdown = Windows.Forms.DialogResult.No Then
            Return False
        Else
            Balloon.HideBalloon(nicWorkOrders)
            Balloon.HideBalloon(nicTroubleTickets)
            Balloon.HideBalloon(nicTollTickets)

            tmrUCEStatus.Dispose()
            Return True
        End If
    End Function
    ''' <summary>
    ''' A restart skips both the save and the prompt. Otherwise the explorer bar layout is saved
    ''' before asking, so it is stored even if the user then cancels. A False from ReallyShutdown
    ''' cancels the close.
    ''' </summary>
    Private Sub FrmMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If m_restart Then Exit Sub
        ControlUtilities.Storage.MenuSettings.Save(uebMain)
        If Not ReallyShutdown() Then
            e.Cancel = True
        End If

    End Sub

#End Region

#Region "Form diagnostic state"
    ''' <summary>
    ''' Warns system administrators only, and only when the diagnostic logging setting is on; other
    ''' users see nothing.
    ''' </summary>
    Private Sub DiagnosticNotification()
        Dim diagnostic As Boolean = LoadStandard.GetBoolean("Diagnostic Logging", False)
        Dim isAdministrator = ApplicationData.Privileges.IsSystemAdministrator
        If diagnostic AndAlso isAdministrator Then
            DisplayMessage.ShowMessage("Diagnostic logging is turned on; this will affect system performance if not turned off.", MsgBoxStyle.Exclamation)
        End If
    End Sub
#End Region

#Region "Form Activate > Menu Form Active"

    ''' <summary>
    ''' The active MDI child as a menu form, or Nothing when there is no child or the child is
    ''' another kind of form.
    ''' </summary>
    Private ReadOnly Property ActiveMenuForm As CAIRSMenuForm
        Get
            Dim frm As Form = Me.ActiveMdiChild
            If frm Is Nothing Then
                Return Nothing
            Else
                Dim menuForm As CAIRSMenuForm = TryCast(frm, CAIRSMenuForm)
                If menuForm Is Nothing Then Return Nothing Else Return menuForm
            End If
        End Get
    End Property
    Private Sub FrmMenu_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F11 AndAlso e.Control Then
            'Set a panic button that can recover the lost form
            Me.Location = New Point(0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Non-menu children return early, so the toolbar states set by the last menu form stay as they
    ''' were.
    ''' </summary>
    Private Sub FrmMenu_MdiChildActivate(sender As Object, e As EventArgs) Handles Me.MdiChildActivate
        'We need to access the active menu form in order to retrieve information for assorted tools
        Dim menuForm As CAIRSMenuForm = Me.ActiveMenuForm()
        If menuForm Is Nothing Then Exit Sub

        ManageMenuFormActivate(menuForm)
    End Sub
    ''' <summary>
    ''' Enables each Options tool according to what the active form supports: Delete, Report, Print,
    ''' and Export. Export is enabled when Excel, PDF or XML export is supported, as read through
    ''' the form's default indexed property. The Add New popup is refreshed in between.
    ''' </summary>
    Private Sub ManageMenuFormActivate(menuForm As CAIRSMenuForm)
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper(UltraToolbarsManager1)

        Dim aDeleteAllowed As Boolean = menuForm.DeleteSupported
        helper.EnableToolItemInToolbars(StandardOptionsActions.Delete, aDeleteAllowed)

        ManageMenuFormActivate_ToolbarUpdateAddNew(menuForm)

        Dim aCreateReportAllowed As Boolean = menuForm.ReportSupported
        helper.EnableToolItemInToolbars(StandardOptionsActions.ReportGroup, aCreateReportAllowed)

        Dim aPrintingRecordAllowed As Boolean = menuForm.PrintingSupported
        helper.EnableToolItemInToolbars(StandardOptionsActions.Print, aPrintingRecordAllowed)

        Dim aExportDataAllowed As Boolean = menuForm(CAIRSMenuForm.ExportFormat.Excel)
        aExportDataAllowed = aExportDataAllowed OrElse menuForm(CAIRSMenuForm.ExportFormat.PDF)
        aExportDataAllowed = aExportDataAllowed OrElse menuForm(CAIRSMenuForm.ExportFormat.XML)
        helper.EnableToolItemInToolbars(StandardOptionsActions.Export, aExportDataAllowed)

    End Sub

#Region "Form Activate - Create New"

    ''' <summary>
    ''' Refreshes the Add New popup for the newly active form. The current-form entry is shown, with
    ''' the form's caption and image, only when creating records is supported. In that case the
    ''' button gets a segmented arrow so its main part can be clicked; otherwise it gets a standard
    ''' arrow.
    ''' </summary>
    Private Sub ManageMenuFormActivate_ToolbarUpdateAddNew(activeMenuForm As CAIRSMenuForm)

        Dim mgr As CAIRSMenuActionHelper = activeMenuForm.NewRecordManager

        Dim utilHelper As New ControlUtilities.UltraToolbar.ToolHelper(UltraToolbarsManager1)
        Dim popupTool As PopupMenuTool = GetAddNewPopupMenuTool(utilHelper)
        If popupTool Is Nothing Then Exit Sub

        Dim tcurrent As ToolBase = utilHelper.FindToolItemCollection(popupTool.Tools, StandardOptionsActions.AddNewCurrentForm)

        If Not mgr.CreateNewSupported Then
            tcurrent.SharedProps.Visible = False
            popupTool.DropDownArrowStyle = DropDownArrowStyle.Standard
        Else
            tcurrent.SharedProps.Visible = True
            tcurrent.SharedProps.Caption = mgr.CaptionInNewButton
            tcurrent.SharedProps.AppearancesSmall.Appearance.Image = mgr.ImageForNewButton
            popupTool.DropDownArrowStyle = DropDownArrowStyle.Segmented
        End If

        'Update the current "Add"
        Dim currentAddNewRecordTool As ToolBase = GetActiveAddNewRecordTool()
        ' Reads visibility after the current-form entry was updated above but before the loop
        ' below. The popup's own image then mirrors the first visible entry.
        If currentAddNewRecordTool IsNot Nothing Then popupTool.SharedProps.AppearancesSmall.Appearance.Image = currentAddNewRecordTool.SharedProps.AppearancesSmall.Appearance.Image

        'Define the "Add New" key for the popup
        Dim addNewKey = StandardOptionsActions.AddNewPrefix & activeMenuForm.RelatedMenuItem.Key

        ' Example: for a form whose menu key is "ABC", "AddNew-ABC" is hidden, while entries
        ' hidden for the previous form are shown again. The current-form entry is left as set
        ' above.
        For Each t As ToolBase In popupTool.Tools
            If t.Key = StandardOptionsActions.AddNewCurrentForm Then
                'Ignore
            ElseIf addNewKey = t.Key Then
                t.SharedProps.Visible = False
            Else
                t.SharedProps.Visible = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Overload that builds its own tool helper before searching.
    ''' </summary>
    Private Function GetAddNewPopupMenuTool() As PopupMenuTool
        Dim utilHelper As New ControlUtilities.UltraToolbar.ToolHelper(UltraToolbarsManager1)
        Return GetAddNewPopupMenuTool(utilHelper)
    End Function

    ''' <summary>
    ''' Returns the Add New popup found on any toolbar, or Nothing when it is absent. The cast
    ''' assumes the tool under that key is a popup, which holds for the one built by the Options
    ''' builder.
    ''' </summary>
    Private Function GetAddNewPopupMenuTool(helper As ControlUtilities.UltraToolbar.ToolHelper) As PopupMenuTool
        Dim t As ToolBase = helper.FindToolItemInToolbar(StandardOptionsActions.AddNewGroup)
        If t Is Nothing Then Return Nothing Else Return CType(t, PopupMenuTool)
    End Function

#End Region

#Region "Form Activate > Toolbar Resources"

    ''' <summary>
    ''' Builds both toolbars inside BeginInit and EndInit, registering both toolbars and the root
    ''' tools from both helpers before EndInit. The Actions and Views menus then start disabled;
    ''' AddAction enables Actions when a form supplies actions. Search categories are filled last,
    ''' once the tools exist.
    ''' </summary>
    Private Sub ToolbarInitialize()

        UltraToolbarsManager1.BeginInit()

        Dim fileToolbar As UltraToolbar
        fileToolbar = ToolbarInitialize_BuildFileToolbar()
        Dim fileHelper As ControlUtilities.UltraToolbar.ToolHelper
        fileHelper = ToolbarInitialize_BuildFileToolHelper(fileToolbar)

        Dim optionsToolbar As UltraToolbar
        optionsToolbar = ToolbarInitialize_BuildOptionsToolbar()
        Dim optionsHelper As ControlUtilities.UltraToolbar.ToolHelper
        optionsHelper = ToolbarInitialize_BuildOptionsToolHelper(optionsToolbar)

        UltraToolbarsManager1.Toolbars.AddRange(New Infragistics.Win.UltraWinToolbars.UltraToolbar() {fileToolbar, optionsToolbar})
        UltraToolbarsManager1.Tools.AddRange(fileHelper.FinalToolArray)
        UltraToolbarsManager1.Tools.AddRange(optionsHelper.FinalToolArray)
        UltraToolbarsManager1.EndInit()

        If fileToolbar.Tools.Exists(StandardFileActions.mnuActions) Then
            fileToolbar.Tools(StandardFileActions.mnuActions).SharedProps.Enabled = False
        End If
        If fileToolbar.Tools.Exists(StandardFileActions.mnuViews) Then
            fileToolbar.Tools(StandardFileActions.mnuViews).SharedProps.Enabled = False
        End If

        Dim popupTool As PopupMenuTool = GetAddNewPopupMenuTool()

        PopulateSearchCategory()

    End Sub
    ''' <summary>
    ''' Docked at column 0, row 0, above the Options toolbar on row 1.
    ''' </summary>
    Private Function ToolbarInitialize_BuildFileToolbar() As UltraToolbar

        Dim fileToolbar As New UltraToolbar(StandardToolbarKeys.FileToolbar)
        fileToolbar.DockedColumn = 0
        fileToolbar.DockedRow = 0
        fileToolbar.Text = "File Menu"

        Return fileToolbar
    End Function
    ''' <summary>
    ''' Adds the File, Key Focus, Expand/Collapse, Tools and Help popups. Each BeginNewGroup and
    ''' Finish pair bundles the buttons added between them. Actions is finished straight after
    ''' Expand/Collapse with no new buttons, and AddAction fills it at run time. The Options button
    ''' starts a group that the Tools finish closes, so it sits in the Tools popup.
    ''' ManageToolbarClick matches each of these keys.
    ''' </summary>
    Private Function ToolbarInitialize_BuildFileToolHelper(fileToolbar As UltraToolbar) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper(UltraToolbarsManager1)

        'File
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardFileActions.mnuFileChangeConnection, "Change Connection")
        helper.AddButtonTool(StandardFileActions.mnuFileExit, "Exit")
        helper.FinishNewGroupAsPopup(StandardFileActions.mnuFile, "&File")

        'Focus
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardFileActions.mnuFocusHomeMenu, "&Home Menu")
        helper.AddButtonTool(StandardFileActions.mnuFocusFavoritesMenu, "&Favorites Menu")
        helper.AddButtonTool(StandardFileActions.mnuFocusNavigation, "&Navigation")
        helper.AddButtonTool(StandardFileActions.mnuFocusActions, "&Actions")
        helper.AddButtonTool(StandardFileActions.mnuFocusViews, "Favorite Reports and &Views ")
        helper.AddButtonTool(StandardFileActions.mnuFocusActiveMenu, "Active &Menu")
        helper.AddButtonTool(StandardFileActions.mnuFocusCustomReports, "Custom &Reports")
        helper.AddButtonTool(StandardFileActions.mnuFocusDefaultViews, "&Default Views")
        helper.FinishNewGroupAsPopup(StandardFileActions.mnuFocus, "&Key Focus")

        'Expand/Collapse
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardFileActions.mnuToggleHomeMenu, "&Home Menu")
        helper.AddButtonTool(StandardFileActions.mnuToggleNavigation, "&Navigation")
        helper.AddButtonTool(StandardFileActions.mnuToggleActions, "&Actions")
        helper.AddButtonTool(StandardFileActions.mnuToggleViews, "Favorite Reports and &Views")
        helper.AddButtonTool(StandardFileActions.mnuToggleGlobalReports, "&Global Reports")
        helper.AddButtonTool(StandardFileActions.mnuToggleCustomReports, "Custom &Reports")
        helper.AddButtonTool(StandardFileActions.mnuToggleDefaultViews, "&Default Views")
        helper.FinishNewGroupAsPopup(StandardFileActions.mnuToggle, "&Expand \ Collapse")
        helper.FinishNewGroupAsPopup(StandardFileActions.mnuActions, "&Actions")

        'Options
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardFileActions.mnuOptions, "&Options...")
        If Main.DebugMode Then helper.AddButtonTool(StandardFileActions.mnuFileVoiceCommand, "&Voice Commands DEBUG")

        'Tools
        Dim svm As New ServerToClientMessaging
        If Not svm.IsDisabled() Then helper.AddButtonTool(StandardFileActions.mnuInstantMessenger, "&Messenger")
        helper.AddButtonTool(StandardFileActions.mnuDeleteIsolatedStorage, "&Delete Local Settings")
        helper.FinishNewGroupAsPopup(StandardFileActions.mnuTools, "&Tools")

        'Help
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardFileActions.mnuHelpAbout, "About")
        helper.AddButtonTool(StandardFileActions.mnuHelpDevNotes, "Version Notes")

        helper.AddButtonTool(StandardFileActions.mnuHelpUpdate, "Check for Software Updates")

        helper.AddButtonTool(StandardFileActions.mnuHelpKeyboardShortcuts, "Keyboard Shortcuts")
        helper.AddButtonTool(StandardFileActions.mnuHelpSendAnalytics, "Send Analytics to Northwind")

        helper.FinishNewGroupAsPopup(StandardFileActions.mnuHelp, "&Help")

        ' Only the popups go on the toolbar here. The returned helper's FinalToolArray supplies
        ' the root tools that ToolbarInitialize registers.
        fileToolbar.NonInheritedTools.AddRange(helper.FinalPopupArray)

        Return helper
    End Function

    ''' <summary>
    ''' Marked as the main menu bar and docked on row 1, below the File toolbar.
    ''' </summary>
    Private Function ToolbarInitialize_BuildOptionsToolbar() As UltraToolbar
        Dim optionsToolbar As New UltraToolbar(StandardToolbarKeys.OptionsToolbar)
        optionsToolbar.DockedColumn = 0
        optionsToolbar.DockedRow = 1
        optionsToolbar.Text = "Options Menu"
        optionsToolbar.Settings.CaptionPlacement = CType(4, Infragistics.Win.TextPlacement)
        optionsToolbar.IsMainMenuBar = True

        Return optionsToolbar
    End Function

    ''' <summary>
    ''' Adds the Options items in this order: Back and Forward buttons directly, then the New,
    ''' optional Report and Export popups, then the Print, Delete, Refresh and Home group. Each Add
    ''' New key is the prefix plus a fixed menu item's key, so
    ''' ManageToolbarClick_ManageAddNewFromMenuItem can recover the menu key. Set Device appears
    ''' only when that menu item exists, and the Report popup only in debug mode.
    ''' </summary>
    Private Function ToolbarInitialize_BuildOptionsToolHelper(optionsToolbar As UltraToolbar) As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper(UltraToolbarsManager1)

        'Navigation back and forward
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardOptionsActions.HistoryBack, "Back (Alt + <-)", My.Resources.Images.BrowserBack)
        helper.AddButtonTool(StandardOptionsActions.HistoryForward, "Forward (Alt + ->)", My.Resources.Images.BrowserForward)
        helper.FinishNewGroupAsToolbarItems(optionsToolbar)

        'Add New
        helper.BeginNewGroup()
        ' The current-form entry is first in the popup, so whenever it is visible,
        ' GetActiveAddNewRecordTool picks it as the default Add action.
        helper.AddButtonTool(StandardOptionsActions.AddNewCurrentForm, "(current group)", My.Resources.Images.Subscriber_16, RibbonToolSize.Default, False, Nothing, True)
        If Main.Menu.SetDeviceMenuItem IsNot Nothing Then helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.SetDeviceMenuItem.Key, "Set Device", My.Resources.Images.Set_Device_16, RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.CircuitMenuItem.Key, "Circuit", My.Resources.Images.Circuit_16)
        helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.MyOrderMenuItem.Key, "Work Order", My.Resources.Images.all_orders_folder_16, RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.MyTroublesMenuItem.Key, "Trouble Ticket", My.Resources.Images.all_orders_folder_16, RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.SubscriberMenuItem.Key, "Subscriber", My.Resources.Images.Subscriber_16, RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.OfficialBillingAccountMenuItem.Key, "Official Billing Account", My.Resources.Images.Accounts_16, RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.BuildingMenuItem.Key, "Building", My.Resources.Images.Building_16, RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.AddNewPrefix & Main.Menu.ConnectionMenuItem.Key, "Connection", My.Resources.Images.Connections_16)
        ' The segmented arrow splits the button. Clicking the main part raises AddNewGroup, which
        ' ManageToolbarClick_AddNewRecord turns into the first visible entry.
        Dim popup As PopupMenuTool = helper.FinishNewGroupAsPopup(StandardOptionsActions.AddNewGroup, "&New", False, True)
        popup.SharedProps.DisplayStyle = ToolDisplayStyle.ImageAndText
        popup.DropDownArrowStyle = DropDownArrowStyle.Segmented

        'Reports
        If Main.DebugMode Then
            helper.BeginNewGroup()
            helper.AddButtonTool(StandardOptionsActions.ReportCreateNew, "(New Report)", My.Resources.Images.History_16_Configuration)
            Dim popupReport As PopupMenuTool = helper.FinishNewGroupAsPopup(StandardOptionsActions.ReportGroup, "&Report")
            popupReport.SharedProps.DisplayStyle = ToolDisplayStyle.ImageAndText
            popupReport.SharedProps.AppearancesSmall.Appearance.Image = My.Resources.Images.History_16_Configuration
            popupReport.DropDownArrowStyle = DropDownArrowStyle.Standard
        End If

        'Export
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardOptionsActions.Excel, "Excel (All levels)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.xls"), RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.ExlFlat, "Excel (Top level only)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.xls"))
        helper.AddButtonTool(StandardOptionsActions.ExlExpanded, "Excel (Expanded levels only)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.xls"))
        helper.AddButtonTool(StandardOptionsActions.ExlMultiple, "Excel (Multiple Files)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.xls"))
        helper.AddButtonTool(StandardOptionsActions.PDF, "PDF (All levels)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.pdf"), RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.PdfFlat, "PDF (Top level only)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.pdf"))
        helper.AddButtonTool(StandardOptionsActions.PDFExpanded, "PDF (Expanded levels only)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.pdf"))
        helper.AddButtonTool(StandardOptionsActions.ExportTabText, "Tab-Delimited Text (Top level only)", CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.txt"), RibbonToolSize.Default, False, Nothing, True)

        Dim popupExport As PopupMenuTool = helper.FinishNewGroupAsPopup(StandardOptionsActions.Export, "E&xport")
        popupExport.SharedProps.DisplayStyle = ToolDisplayStyle.ImageAndText
        popupExport.SharedProps.AppearancesSmall.Appearance.Image = CAIRS.UI.Utilities.IconHelper.GetIconFromWindows("file.xls")
        popupExport.DropDownArrowStyle = DropDownArrowStyle.Standard

        'Export to optionsToolbar, which is different from export drop-down (settings they share)
        optionsToolbar.NonInheritedTools.AddRange(helper.FinalPopupArray)

        'Delete / Print
        helper.BeginNewGroup()
        helper.AddButtonTool(StandardOptionsActions.Print, "Print", My.Resources.Images.Printer_16, RibbonToolSize.Default, False, Nothing, True)
        helper.AddButtonTool(StandardOptionsActions.Delete, "Delete", My.Resources.Images.delete_16)
        helper.AddButtonTool(StandardOptionsActions.Refresh, "Refresh", My.Resources.Images.Refresh_16)

        'Quick Links
        helper.AddButtonTool(StandardOptionsActions.Home, "Home", My.Resources.Images.Work_Center_16, RibbonToolSize.Default, False, Nothing, True)
        ' Messenger is added only when server-to-client messaging is not disabled, the same rule
        ' as in the File toolbar's Tools menu.
        Dim svm As New ServerToClientMessaging
        If Not svm.IsDisabled() Then helper.AddButtonTool(StandardOptionsActions.InstantMessenger, "Messenger", My.Resources.Images.Comm_Off_16)

        If Main.DebugMode Then helper.AddButtonTool(StandardOptionsActions.UserTaskSchedule, "User Schedule (DEBUG)", My.Resources.Images.User_16)
        If Main.DebugMode Then helper.AddButtonTool(StandardOptionsActions.VoiceCommands, "Voice Commands DEBUG", My.Resources.Images.Microphone_16)
        helper.FinishNewGroupAsToolbarItems(optionsToolbar)

        Return helper
    End Function

#End Region

#End Region

#Region "Scroll Selected Menu Path"

    ''' <summary>
    ''' History navigation is handed to the shared navigation control. Both Alt+Left and the Back
    ''' button end here.
    ''' </summary>
    Private Sub GoBack()
        GroupNavControl.GoBack()
    End Sub

    Private Sub GoForward()
        GroupNavControl.GoForward()
    End Sub

    ''' <summary>
    ''' Returns to the current entry; DoHideSearchResults uses it.
    ''' </summary>
    Private Sub GoCurrent()
        GroupNavControl.GoCurrent()
    End Sub

#End Region

#Region "Form Activate > Menu Form Active > Action | View"

    ''' <summary>
    ''' Nothing when the File toolbar lacks the Actions popup. That makes AddAction,
    ''' SetActionEnabled and ResetActions do nothing, and ManageToolbarClick skips its Actions
    ''' routing.
    ''' </summary>
    Private ReadOnly Property ActionsPopupMenuTool As PopupMenuTool
        Get
            If Me.ToolBarFile.Tools.Exists(StandardFileActions.mnuActions) Then
                Return CType(Me.ToolBarFile.Tools(StandardFileActions.mnuActions), PopupMenuTool)
            Else
                Return Nothing
            End If
        End Get
    End Property
    Private ReadOnly Property ViewsPopupMenuTool As PopupMenuTool
        Get
            If Me.ToolBarFile.Tools.Exists(StandardFileActions.mnuViews) Then
                Return CType(Me.ToolBarFile.Tools(StandardFileActions.mnuViews), PopupMenuTool)
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Looked up by key on every use instead of being cached. The toolbar exists once
    ''' ToolbarInitialize has run.
    ''' </summary>
    Private ReadOnly Property ToolBarFile As UltraToolbar
        Get
            Return Me.UltraToolbarsManager1.Toolbars(StandardToolbarKeys.FileToolbar)
        End Get
    End Property
    Private ReadOnly Property ToolBarOptions As UltraToolbar
        Get
            Return Me.UltraToolbarsManager1.Toolbars(StandardToolbarKeys.OptionsToolbar)
        End Get
    End Property

#End Region

#Region "Form Activate > Toolbar Click"

    ''' <summary>
    ''' Every tool click, from any toolbar or popup, is routed by its key alone.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        ManageToolbarClick(sender, e.Tool.Key)
    End Sub

    ''' <summary>
    ''' Central dispatcher by tool key; fixed keys go to their handlers. Any other key is tried, in
    ''' order, as an Actions popup item passed to the monitor, a Views popup item, a prefixed Add
    ''' New key and a prefixed report key. An unmatched key shows a message only while a debugger is
    ''' attached. Errors are shown in an error form instead of being rethrown.
    ''' </summary>
    Private Sub ManageToolbarClick(sender As Object, toolKey As String)
        Try
            Select Case toolKey
                Case StandardFileActions.mnuFileChangeConnection
                    ManageToolbarClick_ChangeConnection()
                Case StandardFileActions.mnuHelpAbout
                    ManageToolbarClick_ShowAbout()
                Case StandardFileActions.mnuHelpSendAnalytics
                    ManageToolbarClick_ShowSendAnalytics()
                Case StandardFileActions.mnuHelpDevNotes
                    Try
                        ' Opens the release notes from a path under the startup folder with the
                        ' shell's default handler; a failure shows the reason.
                        System.Diagnostics.Process.Start(Application.StartupPath & "\Code\Release_Notes.htm")
                    Catch ex As Exception
                        DisplayMessage.ShowMessage("The release notes could not be opened." + vbNewLine + vbNewLine + "Details:" + vbNewLine + ex.Message)
                    End Try
                Case StandardFileActions.mnuOptions
                    ManageToolbarClick_ShowOptions()
                Case StandardFileActions.mnuDeleteIsolatedStorage
                    RemoveIsolatedStorage()
                Case StandardFileActions.mnuHelpUpdate
                    Main.DownloadAndUpdateSoftwareIfNeeded()
                Case StandardOptionsActions.Home
                    ShowHomeForm()
                Case StandardOptionsActions.UserFavorites
                    ShowUserFavorites()
                Case StandardOptionsActions.SystemFavorites
                    ShowSystemFavorites()
                Case StandardOptionsActions.UserTaskSchedule
                    ShowUserTaskSchedule()
                Case StandardOptionsActions.Print
                    ManageToolbarClick_PrintCurrentForm()
                Case StandardOptionsActions.Excel
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.Excel, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.AllLevels)
                Case StandardOptionsActions.ExlFlat
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.Excel, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.TopLevel)
                Case StandardOptionsActions.ExlExpanded
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.Excel, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.ExpandedOnly)
                Case StandardOptionsActions.ExlMultiple
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.Excel, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.SpreadOverMultiple)
                Case StandardOptionsActions.PDF
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.PDF, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.AllLevels)
                Case StandardOptionsActions.PdfFlat
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.PDF, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.TopLevel)
                Case StandardOptionsActions.PDFExpanded
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.PDF, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.ExpandedOnly)
                Case StandardOptionsActions.ExportTabText
                    ManageToolbarClick_ExportDataCurrentForm(CAIRSMenuForm.ExportFormat.TabText, Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption.TopLevel)
                Case StandardOptionsActions.Delete
                    ManageToolbarClick_DeleteSelectedRecord()
                Case StandardOptionsActions.Refresh
                    ManageToolbarClick_RefreshActiveFormList()
                Case StandardOptionsActions.AddNewGroup
                    ManageToolbarClick_AddNewRecord()
                Case StandardOptionsActions.AddNewCurrentForm
                    ManageToolbarClick_AddNewFromActiveForm()
                Case StandardFileActions.mnuFileExit
                    ManageSystemExit()
                Case StandardOptionsActions.ReportCreateNew
                    ManageToolbarClick_CreateNewReport()
                Case StandardOptionsActions.HistoryBack
                    GoBack()
                Case StandardOptionsActions.HistoryForward
                    GoForward()
                Case StandardOptionsActions.HideSearchResults
                    DoHideSearchResults()
                ' A click under the search box key is passed on to subscribers as
                ' SearchBoxEnterKeyPressed.
                Case SearchComboBox
                    DoSearchBoxEnter()
                Case StandardFileActions.mnuHelpKeyboardShortcuts
                    DoHelpKeyboardShortcuts()
                Case StandardFileActions.mnuInstantMessenger
                    DoInstantMessenger()
                Case StandardOptionsActions.VoiceCommands
                    DoVoiceCommands()
                Case StandardOptionsActions.InstantMessenger
                    DoInstantMessenger()
                Case StandardFileActions.mnuFileVoiceCommand
                    DoVoiceCommands()
                Case StandardFileActions.mnuFocusHomeMenu
                    GroupNavControl.OpenFormFromMenuKey(Main.Menu.Menu.RootMenu.Key)
                Case StandardFileActions.mnuFocusFavoritesMenu
                    GroupNavControl.OpenFormFromMenuKey(Main.Menu.Menu.FavoritesMenu.Key)
                Case StandardFileActions.mnuFocusNavigation
                    ' Focus and toggle commands act on the menu form reported by the navigation
                    ' settings view model, not on ActiveMdiChild. With no such form they do
                    ' nothing.
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    mnuFrm?.FocusOnNavigation()
                Case StandardFileActions.mnuFocusActions
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    mnuFrm?.FocusOnActionList()
                Case StandardFileActions.mnuFocusViews
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    mnuFrm?.FocusOnViewList()
                Case StandardFileActions.mnuFocusActiveMenu
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.SetFormFocus()
                Case StandardFileActions.mnuFocusCustomReports
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.FocusOnCustomReportList()
                Case StandardFileActions.mnuFocusDefaultViews
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.FocusOnDefaultViewList()
                Case StandardFileActions.mnuToggleHomeMenu
                    ' Toggles the explorer bar's navigation pane. The expanded and collapsed
                    ' handlers below then store the new state.
                    If Me.uebMain.NavigationPaneExpandedState = NavigationPaneExpandedState.NormallyExpanded Then
                        Me.uebMain.NavigationPaneExpandedState = NavigationPaneExpandedState.Collapsed
                    Else
                        Me.uebMain.NavigationPaneExpandedState = NavigationPaneExpandedState.NormallyExpanded
                    End If
                Case StandardFileActions.mnuToggleNavigation
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.SetFormFocus()
                Case StandardFileActions.mnuToggleActions
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.ToggleActionList()
                Case StandardFileActions.mnuToggleViews
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.ToggleViewList()
                Case StandardFileActions.mnuToggleGlobalReports
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.ToggleGlobalReports()
                Case StandardFileActions.mnuToggleCustomReports
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.ToggleCustomReports()
                Case StandardFileActions.mnuToggleDefaultViews
                    Dim mnuFrm As CAIRSMenuForm = TryCast(Global.Unique.CAIRS.WPF.Areas.Menu.NavSettingsViewModel.Instance.ActiveMenuForm, CAIRSMenuForm)
                    If mnuFrm Is Nothing Then Exit Sub
                    mnuFrm.ToggleDefaultViews()
                Case Else
                    ' Action and view keys created at run time are recognised by being present in
                    ' their popup, and are passed to the monitor's subscribers.
                    If Me.ActionsPopupMenuTool IsNot Nothing Then
                        If Me.ActionsPopupMenuTool.Tools.Exists(toolKey) Then
                            MenuFormMonitor.RaiseActionToolClicked(toolKey) 'Let the parent handle this
                            Exit Sub
                        End If
                    End If

                    If Me.ViewsPopupMenuTool IsNot Nothing Then
                        If Me.ViewsPopupMenuTool.Tools.Exists(toolKey) Then
                            MenuFormMonitor.RaiseViewToolClicked(toolKey) 'Let the parent handle this
                            Exit Sub
                        End If
                    End If

                    ' Each prefix handler returns False when the key lacks its prefix, and the
                    ' report handler also when there is no active menu form. A True ends the
                    ' search for a handler.
                    If ManageToolbarClick_ManageAddNewFromMenuItem(toolKey) Then
                        'The method handled this
                    ElseIf ManageToolbarClick_ManageOpenReportFromMenuItem(toolKey) Then
                        'The method handled this
                    Else
                        If System.Diagnostics.Debugger.IsAttached Then
                            DisplayMessage.ShowMessage(Me, "DEV ONLY MESSAGE. Tool key not implemented: " & " " & toolKey, "DEV ONLY - Missing tool key", ExceptionMessageBoxSymbol.Error)
                        End If
                    End If
            End Select

        Catch ex1 As InvalidOperationException
            ' An InvalidOperationException during Exit disposes the form directly instead of
            ' reporting the error.
            If toolKey = StandardFileActions.mnuFileExit Then
                MyBase.Dispose()
            Else
                DisplayMessage.ShowErrorForm(Me, ex1, ExceptionMessageBoxSymbol.Error)
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error)
        End Try

    End Sub

#Region "Form Activate > Toolbar Click > Create New Report"

    ''' <summary>
    ''' Report creation needs an active menu form; without one, the user is told so.
    ''' </summary>
    Private Sub ManageToolbarClick_CreateNewReport()
        Dim activeMenuForm As CAIRSMenuForm = Me.ReturnActiveMenuForm()
        If activeMenuForm Is Nothing Then
            DisplayMessage.ShowMessage("There is no active menu to create reports from.", MsgBoxStyle.Information)
            Exit Sub
        End If

        activeMenuForm.ReportCreateNew()
    End Sub

    ''' <summary>
    ''' Strips the prefix by position: "Report-" is 7 characters, so Mid from 8 turns "Report-R1"
    ''' into "R1". Returns False for other keys, or when there is no active menu form, so the
    ''' dispatcher carries on.
    ''' </summary>
    Private Function ManageToolbarClick_ManageOpenReportFromMenuItem(toolKey As String) As Boolean
        If toolKey.StartsWith(StandardOptionsActions.ReportPrefix) = False Then Return False

        Dim activeMenuForm As CAIRSMenuForm = Me.ReturnActiveMenuForm()
        If activeMenuForm Is Nothing Then Return False

        Dim reportKey As String = Mid(toolKey, StandardOptionsActions.ReportPrefix.Length + 1)

        activeMenuForm.ReportGenerate(reportKey)

        Return True
    End Function

#End Region

#Region "Form Activate > Toolbar Click > Change Connection"

    ''' <summary>
    ''' Continues only on OK from the connection dialog. The new connection is checked and the
    ''' application restarts on success; otherwise a message explains and the session carries on.
    ''' </summary>
    Private Sub ManageToolbarClick_ChangeConnection()
        Dim frmConn As New FrmConnection
        If frmConn.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim connectionCheck As New ConnectionCheck
        If connectionCheck.Check(ConnectionCheck.ChangeConnectionOption.Always) Then
            RestartCairs()
        Else
            DisplayMessage.Show("The connection did not work because the cairs.net server was not found.", "Invalid Connection", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' The flag must be set before Restart, which closes the forms. FrmMain_FormClosing sees it and
    ''' skips the save and the confirmation.
    ''' </summary>
    Private Sub RestartCairs()
        m_restart = True
        System.Windows.Forms.Application.Restart()
    End Sub

#End Region

#Region "Form Activate > Toolbar Click > About"

    ''' <summary>
    ''' Both dialogs are modal and owned by this window.
    ''' </summary>
    Private Sub ManageToolbarClick_ShowAbout()
        Dim frm As New FrmAbout
        frm.ShowDialog(Me)
    End Sub
    Private Sub ManageToolbarClick_ShowSendAnalytics()
        Dim frm As New FrmAnalytics
        frm.ShowDialog(Me)
    End Sub

#End Region

#Region "Form Activate > Toolbar Click > Delete Isolated Storage"

    ''' <summary>
    ''' Deletes all local isolated storage through a manager created with an empty name. The Using
    ''' block disposes the manager before the success message shows. Errors are reported, not
    ''' rethrown.
    ''' </summary>
    Private Sub RemoveIsolatedStorage()
        Try
            Using sm As New ControlUtilities.Storage.StorageManager(String.Empty)
                sm.DeleteAllIsolatedStorage(Me)
            End Using
            DisplayMessage.ShowMessage("Process completed successfully.", MsgBoxStyle.Information)
        Catch ex As Exception
            DisplayMessage.ShowMessage("Error occurred when trying to delete isolated storage." + vbNewLine + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

#End Region

#Region "Form Activate > Toolbar Click > Options"

    ''' <summary>
    ''' The options window is modeless, so the main window stays usable while it is open.
    ''' </summary>
    Private Sub ManageToolbarClick_ShowOptions()
        Dim frm As New FrmCairsOptions
        frm.Show()
    End Sub

    ''' <summary>
    ''' Asks for a normal application exit, which raises FormClosing and its confirmation.
    ''' </summary>
    Private Sub ManageSystemExit()
        System.Windows.Forms.Application.Exit()
    End Sub

#End Region

#Region "Form Activate > Toolbar Click > Print Current Form"

    ''' <summary>
    ''' Needs an active child that is a menu form. The export format and level come from the clicked
    ''' tool; for example, the top-level Excel tool passes Excel with TopLevel. Errors from the
    ''' export are shown, not rethrown.
    ''' </summary>
    Private Sub ManageToolbarClick_ExportDataCurrentForm(exportForm As CAIRSMenuForm.ExportFormat, p_exportOption As Unique.CAIRS.Common.ExportBase.UniqueExportBase.ExportOption)
        Try
            Dim frm As Form = Me.ActiveMdiChild
            If frm Is Nothing Then
                DisplayMessage.ShowMessage("There is no active window to print.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If TypeOf frm Is CAIRSMenuForm Then

                Dim menuForm As CAIRSMenuForm = DirectCast(frm, CAIRSMenuForm)
                menuForm.ExportForm(exportForm, p_exportOption)

            Else
                DisplayMessage.ShowMessage("The current form does not support printing.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same active-child checks as the export path, then asks the menu form to print.
    ''' </summary>
    Private Sub ManageToolbarClick_PrintCurrentForm()
        Try
            Dim frm As Form = Me.ActiveMdiChild
            If frm Is Nothing Then
                DisplayMessage.ShowMessage("There is no active window to print.", MsgBoxStyle.Information)
                Exit Sub
            End If

            If TypeOf frm Is CAIRSMenuForm Then

                Dim menuForm As CAIRSMenuForm = DirectCast(frm, CAIRSMenuForm)
                menuForm.PrintForm()

            Else
                DisplayMessage.ShowMessage("The current form does not support printing.", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error)
        End Try
    End Sub

#End Region

#Region "Form Activate > Toolbar Click > Delete"


    ''' <summary>
    ''' Deletes through the active menu form. Only the delete call itself is guarded, and its errors
    ''' are shown in an error form.
    ''' </summary>
    Private Sub ManageToolbarClick_DeleteSelectedRecord()
        Dim frm As Form = Me.ActiveMdiChild
        If frm Is Nothing Then
            DisplayMessage.ShowMessage("There is no active window to delete records from.", MsgBoxStyle.Information)
            Exit Sub
        End If

        If TypeOf frm Is CAIRSMenuForm Then

            Dim menuForm As CAIRSMenuForm = DirectCast(frm, CAIRSMenuForm)
            Try
                menuForm.DeleteSelectedRecord()
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error)
            End Try

        Else
            DisplayMessage.ShowMessage("Records cannot be deleted from this location.")
        End If
    End Sub
    
#End Region

#Region "Form Activate > Toolbar Click > Refresh Active Form List"

    ''' <summary>
    ''' With no active child, nothing happens and no message shows; a non-menu child gets a message
    ''' instead.
    ''' </summary>
    Private Sub ManageToolbarClick_RefreshActiveFormList()
        Dim frm As Form = Me.ActiveMdiChild
        If frm Is Nothing Then Exit Sub

        Dim menuForm As CAIRSMenuForm = ReturnActiveMenuForm(frm)
        If menuForm IsNot Nothing Then
            Try
                menuForm.RefreshData()
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error)
            End Try
        Else
            DisplayMessage.ShowMessage("Records cannot be refreshed from this location.", MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Both overloads return Nothing when there is no child or the child is not a menu form.
    ''' </summary>
    Private Function ReturnActiveMenuForm() As CAIRSMenuForm
        Dim frm As Form = Me.ActiveMdiChild
        Return ReturnActiveMenuForm(frm)
    End Function

    Private Function ReturnActiveMenuForm(frm As Form) As CAIRSMenuForm
        If frm Is Nothing Then Return Nothing

        Dim menuForm As CAIRSMenuForm = TryCast(frm, CAIRSMenuForm)
        If menuForm Is Nothing Then Return Nothing

        Return menuForm
    End Function
#End Region

#Region "Form Activate > Toolbar Click > Add New..."

    ''' <summary>
    ''' Turns an "AddNew-" key into a menu key: "AddNew-ABC" becomes "ABC" (prefix length 7, Mid
    ''' from 8). It finds that menu item anywhere under the root and creates its form on the
    ''' matching navigation control. The related group is either an explorer bar group, which is
    ''' also selected, or a navigation control itself. Returns True for every prefixed key, even
    ''' after showing an error, so the dispatcher stops looking.
    ''' </summary>
    Private Function ManageToolbarClick_ManageAddNewFromMenuItem(toolKey As String) As Boolean
        If toolKey.StartsWith(StandardOptionsActions.AddNewPrefix) = False Then Return False

        Dim menuKey As String = Mid(toolKey, StandardOptionsActions.AddNewPrefix.Length + 1)

        Dim relatedMenu As Unique.Utilities.Menu.MenuItem = Main.Menu.Menu.RootMenu.GetMenuByKey(menuKey)
        If relatedMenu Is Nothing Then
            DisplayMessage.ShowMessage(Me, "Menu key not found: " & " " & menuKey, "Missing menu key", ExceptionMessageBoxSymbol.Error)
            Return True
        End If

        Dim groupObj As Object = relatedMenu.RelatedMenuGroup
        Dim sharedNavControl As GroupNavControl = Nothing

        Dim groupWithNavControl As UniqueMenuGroup = TryCast(groupObj, UniqueMenuGroup)
        If groupWithNavControl IsNot Nothing Then
            groupWithNavControl.ExplorerBar.SelectedGroup = groupWithNavControl.ExplorerBar.Groups(groupWithNavControl.Key)
            sharedNavControl = groupWithNavControl.NavControl
        Else
            Dim workingObj As GroupNavControl = TryCast(groupObj, GroupNavControl)
            If workingObj IsNot Nothing Then sharedNavControl = workingObj
        End If

        If sharedNavControl Is Nothing Then
            DisplayMessage.ShowMessage("Cannot find related menu reference.", MsgBoxStyle.OkOnly)
            Return True
        End If

        ' A new form instance is created for the menu item and receives the create-new request
        ' directly.
        Dim navHelper = New FormClassAndInstance(relatedMenu)
        Dim dataForm As CAIRSMenuForm = navHelper.CreateInstance(sharedNavControl)
        AddNewFromMenuForm(dataForm)

        Return True
    End Function

    ''' <summary>
    ''' Clicking the main part of the New button runs the first visible entry by feeding its key
    ''' back into ManageToolbarClick; with no visible entry, nothing happens. Example: when the
    ''' current form supports creating records, its entry is visible and first, so the click creates
    ''' a record there.
    ''' </summary>
    Private Sub ManageToolbarClick_AddNewRecord()
        Dim tool As ToolBase = GetActiveAddNewRecordTool()
        If tool IsNot Nothing Then ManageToolbarClick(Nothing, tool.Key)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Scans the Add New popup in order and returns the first visible tool. Returns Nothing when
    ''' the popup is missing or every entry is hidden.
    ''' </summary>
    Private Function GetActiveAddNewRecordTool() As ToolBase
        Dim helper As New ControlUtilities.UltraToolbar.ToolHelper(UltraToolbarsManager1)

        Dim popupTool As ToolBase = helper.FindToolItemInToolbar(StandardOptionsActions.AddNewGroup)
        If popupTool Is Nothing Then Return Nothing

        Dim tp As PopupMenuTool = CType(popupTool, PopupMenuTool)
        For Each tb As ToolBase In tp.Tools
            If tb.SharedProps.Visible Then Return tb
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Uses the active MDI child. A non-menu child, or no child, arrives as Nothing and gets the
    ''' not-supported message.
    ''' </summary>
    Private Sub ManageToolbarClick_AddNewFromActiveForm()
        Dim frm As CAIRSMenuForm = ActiveMenuForm
        AddNewFromMenuForm(frm)
    End Sub

    ''' <summary>
    ''' Gate for creating records: a missing form and an unsupported form each get their own
    ''' message. Only the manager of a supporting form creates the record.
    ''' </summary>
    Private Sub AddNewFromMenuForm(myForm As CAIRSMenuForm)

        If myForm Is Nothing Then
            DisplayMessage.ShowMessage("Adding new records from the menu is not supported for this menu item.", MsgBoxStyle.Information)
            Exit Sub
        End If

        Dim mgr As CAIRSMenuActionHelper = myForm.NewRecordManager
        If Not mgr.CreateNewSupported Then
            mgr.ShowErrorCreateNewRecordsNotSupported()
            Exit Sub
        End If

        mgr.CreateNewRecord()

    End Sub
#End Region

#End Region

#Region "Search"
    ''' <summary>
    ''' Tool key of the search text box. ManageToolbarClick, the edit-mode handler and the
    ''' value-changed handler all match on it.
    ''' </summary>
    Private Const SearchComboBox As String = "SearchComboBox"
    ''' <summary>
    ''' WithEvents lets value changes in the category combo run the search again.
    ''' </summary>
    Private WithEvents m_SearchCategoryComboBoxTool As ComboBoxTool
    Public ReadOnly Property SearchCategoryControl As ComboBoxTool
        Get
            Return m_SearchCategoryComboBoxTool
        End Get
    End Property

    Private WithEvents m_SearchBoxTool As TextBoxTool
    Public ReadOnly Property SearchBoxControl As TextBoxTool
        Get
            Return m_SearchBoxTool
        End Get
    End Property

    Public Event SearchTextChanged(srchTxt As String, ctgKey As SearchCategoryDefinition.CategoryKey)
    Public Event SearchBoxEnterKeyPressed()

    Private m_SearchText As String
    ''' <summary>
    ''' The getter returns the last text seen by DoSearchTextChanged, not the box's live text. The
    ''' setter writes the box, and the field follows only when the manager reports the value change.
    ''' </summary>
    Public Property SearchText As String
        Get
            Return m_SearchText
        End Get
        Set(value As String)
            SearchBoxControl.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Reads the data value at the selected index, so at least one category must be listed and
    ''' selected. PopulateSearchCategory selects index 0 for this.
    ''' </summary>
    Public ReadOnly Property SearchCategory As SearchCategoryDefinition.CategoryKey
        Get
            Return CType(SearchCategoryControl.ValueList.ValueListItems(Me.SearchCategoryControl.SelectedIndex).DataValue, SearchCategoryDefinition.CategoryKey)
        End Get
    End Property


    ''' <summary>
    ''' Selects the category whose data value matches; an unknown key leaves the selection
    ''' unchanged.
    ''' </summary>
    Public Sub DoChangeCategory(categoryKey As SearchCategoryDefinition.CategoryKey)
        Dim valueListItem = Me.SearchCategoryControl.ValueList.FindByDataValue(categoryKey)

        If valueListItem IsNot Nothing Then
            Me.SearchCategoryControl.SelectedItem = valueListItem
        End If

    End Sub

    ''' <summary>
    ''' Entering the search box opens the results form, then puts the box back into edit mode so
    ''' typing continues there.
    ''' </summary>
    Private Sub UltraToolbarsManager1_AfterToolEnterEditMode(sender As Object, e As AfterToolEnterEditModeEventArgs) Handles UltraToolbarsManager1.AfterToolEnterEditMode
        If e.Tool.Key = SearchComboBox Then
            OpenSearchResultsForm()
            DirectCast(e.Tool, TextBoxTool).IsInEditMode = True
        End If

    End Sub
    Private Sub UltraToolbarsManager1_ToolValueChanged(sender As Object, e As ToolEventArgs) Handles UltraToolbarsManager1.ToolValueChanged
        If e.Tool.Key = SearchComboBox Then
            DoSearchTextChanged(e.Tool)
        End If
    End Sub

    ''' <summary>
    ''' Stores the new text and runs the search; a tool under this key that is not a text box is
    ''' ignored.
    ''' </summary>
    Private Sub DoSearchTextChanged(tool As ToolBase)
        Dim searchTb As TextBoxTool = TryCast(tool, TextBoxTool)
        If searchTb IsNot Nothing Then
            m_SearchText = searchTb.Text
            DoSearch()
        End If

    End Sub

    ''' <summary>
    ''' Runs only once some text has been stored, since the field is Nothing before the first edit;
    ''' an empty string still runs the search. The results form is opened before the event is
    ''' raised.
    ''' </summary>
    Private Sub DoSearch()
        If SearchText IsNot Nothing Then
            OpenSearchResultsForm()
            RaiseEvent SearchTextChanged(SearchText, SearchCategory)
        End If
    End Sub
    Private Sub OpenSearchResultsForm()
        GroupNavControl.OpenFormFromMenuItemDirect(Main.Menu.SearchResultMenuItem, False)
    End Sub


    ''' <summary>
    ''' Lists only the categories the user's privileges allow, in the order of the category
    ''' collection. Each item stores the key as its data value and the caption as its text. The
    ''' first item is then selected.
    ''' </summary>
    Private Sub PopulateSearchCategory()
        Dim matrix = New Common.GlobalSearch.CairsNetSearchCategoryHelper(Of Object)
        For Each category As SearchCategoryDefinition.CategoryKey In SearchCategoryDefinition.CategoryKeyCollection
            If matrix.IsAllowed(category, ApplicationData.Privileges) Then
                Me.SearchCategoryControl.ValueList.ValueListItems.Add(New Infragistics.Win.ValueListItem(category, SearchCategoryDefinition.CategoryKeyCaption(category)))
            End If
        Next
        Me.SearchCategoryControl.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Changing the category runs the search again with the current text.
    ''' </summary>
    Private Sub m_SearchCategoryComboBoxTool_ToolValueChanged(sender As Object, e As ToolEventArgs) Handles m_SearchCategoryComboBoxTool.ToolValueChanged
        DoSearch()
    End Sub


    ''' <summary>
    ''' Does nothing unless the search setting is enabled. Otherwise it enters edit mode and selects
    ''' the whole text, so typing replaces it.
    ''' </summary>
    Public Sub SetFocusOnGlobalSearchBox()
        If Not ApplicationData.Settings.GetBool("Enable SOLR Search", False) Then Exit Sub

        Me.SearchBoxControl.IsInEditMode = True
        Me.SearchBoxControl.SelectionStart = 0
        Me.SearchBoxControl.SelectionLength = Me.SearchBoxControl.Text.Length

    End Sub
    Private Sub DoSearchBoxEnter()
        RaiseEvent SearchBoxEnterKeyPressed()
    End Sub

    ''' <summary>
    ''' Clears the box, then returns navigation to its current entry.
    ''' </summary>
    Private Sub DoHideSearchResults()
        Me.SearchBoxControl.Text = String.Empty
        GoCurrent()
    End Sub
#End Region

#Region "Keyboard Shortcuts"
    Public Event KeyboardShortcutPressed(keyData As System.Windows.Forms.Keys)
    ''' <summary>
    ''' Every command key is first announced through KeyboardShortcutPressed. Normal processing then
    ''' continues through the base result, so a shortcut seen here does not block other handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, keyData As System.Windows.Forms.Keys) As Boolean
        RaiseEvent KeyboardShortcutPressed(keyData)
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function


    ''' <summary>
    ''' Alt+Left and Alt+Right move through history; every other key feeds the menu shortcut buffer.
    ''' </summary>
    Private Sub FrmMenu_KeyboardShortcutPressed(keyData As System.Windows.Forms.Keys) Handles Me.KeyboardShortcutPressed

        Select Case keyData
            Case Keys.Alt Or Keys.Left
                GoBack()
            Case Keys.Alt Or Keys.Right
                GoForward()
            Case Else
                DoMenuShortcutKey(keyData)
        End Select

        Exit Sub
    End Sub

    ''' <summary>
    ''' Runs from construction, and each tick acts on any pending shortcut and refreshes the status
    ''' bar. DoMenuShortcutKey restarts it with 1000 ms after a recognised code, or 5000 ms
    ''' otherwise.
    ''' </summary>
    Friend WithEvents mnuKeyShortcutTimer As New Timer With {.Interval = 2000, .Enabled = True}
    ''' <summary>
    ''' Characters typed so far while holding the shortcut modifier, e.g. "C3". Cleared by a
    ''' non-shortcut key, or once a tick acts on it.
    ''' </summary>
    Private m_menuShortcutKeyBuffer As String = ""

    ''' <summary>
    ''' Turns modifier+letter or modifier+digit, including keypad digits while Num Lock is on, into
    ''' a character and appends it. Subtracting the modifier leaves the plain key code, which for
    ''' letters and top-row digits is the character code: modifier+C gives 67, so Chr gives "C".
    ''' Keypad keys map back to '0' to '9', so NumPad3 (99) gives Chr(48 + 3) = "3". Any other key
    ''' clears the buffer.
    ''' </summary>
    Private Sub DoMenuShortcutKey(keyData As System.Windows.Forms.Keys)
        If (keyData >= (CAIRSMenuKeyboardShorcut.KeyModifier Or Keys.A)) AndAlso (keyData <= (CAIRSMenuKeyboardShorcut.KeyModifier Or Keys.Z)) Then
            m_menuShortcutKeyBuffer &= Chr(CInt(Keys.A) + (CInt(keyData) - CInt(CAIRSMenuKeyboardShorcut.KeyModifier) - CInt(Keys.A)))
        ElseIf (keyData >= (CAIRSMenuKeyboardShorcut.KeyModifier Or Keys.D0)) AndAlso (keyData <= (CAIRSMenuKeyboardShorcut.KeyModifier Or Keys.D9)) Then
            m_menuShortcutKeyBuffer &= Chr(CInt(Keys.D0) + (CInt(keyData) - CInt(CAIRSMenuKeyboardShorcut.KeyModifier) - CInt(Keys.D0)))
        ElseIf (Control.IsKeyLocked(Keys.NumLock) AndAlso (keyData >= (CAIRSMenuKeyboardShorcut.KeyModifier Or Keys.NumPad0)) AndAlso (keyData <= (CAIRSMenuKeyboardShorcut.KeyModifier Or Keys.NumPad9))) Then
            m_menuShortcutKeyBuffer &= Chr(CInt(Keys.D0) + (CInt(keyData) - CInt(CAIRSMenuKeyboardShorcut.KeyModifier) - CInt(Keys.NumPad0)))
        Else
            m_menuShortcutKeyBuffer = ""
        End If

        If m_menuShortcutKeyBuffer <> "" Then

            Me.StatusBarLastKey = CAIRSMenuKeyboardShorcut.KeyModifierCaption & " + " & m_menuShortcutKeyBuffer
            Dim menuItemKey As String
            ' A code that matches a shortcut shortens the wait to one second and shows that item's
            ' menu path. A partial or unknown code waits five seconds, which leaves room to type
            ' more characters.
            If CAIRSMenuKeyboardShorcut.TryGetMenuKey(m_menuShortcutKeyBuffer, menuItemKey) Then
                Dim menuItem As Unique.Utilities.Menu.MenuItem = Main.Menu.Menu.GetMenuItem(menuItemKey)
                Me.StatusBarMenuPath = menuItem.FullPath
                mnuKeyShortcutTimer.Interval = 1000
            Else
                Me.StatusBarMenuPath = String.Empty
                mnuKeyShortcutTimer.Interval = 5000
            End If

            Me.UpdateStatusBarText()
            ' Stop followed by Start restarts the countdown, so the wait is measured from the
            ' latest key.
            mnuKeyShortcutTimer.Stop()
            mnuKeyShortcutTimer.Start()

        End If
    End Sub
    ''' <summary>
    ''' When the wait ends, "F" on its own focuses the global search box. Any other buffer opens its
    ''' mapped menu item, if one exists, and the buffer is cleared either way. Errors are shown only
    ''' in debug mode.
    ''' </summary>
    Private Sub mnuKeyShortcutTimer_Tick(sender As System.Object, e As System.EventArgs) Handles mnuKeyShortcutTimer.Tick
        Dim menuItemKey As String
        Try
            If m_menuShortcutKeyBuffer <> "" Then
                If m_menuShortcutKeyBuffer = "F" Then
                    SetFocusOnGlobalSearchBox()
                Else
                    If CAIRSMenuKeyboardShorcut.TryGetMenuKey(m_menuShortcutKeyBuffer, menuItemKey) Then
                        GroupNavControl.OpenFormFromMenuKey(menuItemKey)
                    End If
                End If

                m_menuShortcutKeyBuffer = ""
            End If

            UpdateStatusBarText()

        Catch ex As Exception
            If Main.DebugMode Then DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Collects one table row for each menu item that has a shortcut, walking the whole tree from
    ''' the root's sub menu, and shows the result as HTML. The braces {0} and {1} in the XML literal
    ''' are plain text, not embedded expressions, so String.Format fills them with the modifier
    ''' caption and the rows.
    ''' </summary>
    Private Sub DoHelpKeyboardShortcuts()

        Dim s As New StringBuilder
        Dim mnuGrp As Unique.Utilities.Menu.MenuGroup

        mnuGrp = Main.Menu.Menu.RootMenu.SubMenu
        Dim index As Integer = 0
        DoHelpKeyboardShortcuts_MenuRecurse(mnuGrp, s, index)

        Dim html = <Div>
                       <H2>Keyboard Shortcuts</H2>
                       <P>Press and Hold {0}, followed by the key code to navigate to the corresponding menu item.</P>
                       <P>
                           <Table>
                               <TR style="background-color: #8888FF">
                                   <TH>#</TH>
                                   <TH>Menu</TH>
                                   <TH>Shortcut</TH>
                                   <TH>Location</TH>
                                   <TH>Description</TH>
                               </TR>
                               {1}
                           </Table>
                       </P>
                   </Div>
        Dim strHTML As String = String.Format(html.ToString, CAIRSMenuKeyboardShorcut.KeyModifierCaption, s)
        DisplayMessage.ShowHTML("Keyboard Shortcuts", strHTML, 600, 800)

        Exit Sub
    End Sub
    ''' <summary>
    ''' Depth-first walk: each item's own row is written before the rows of its sub menu. The index
    ''' is passed ByRef, so numbering runs on across levels, e.g. 1 and 2 in the first group, then 3
    ''' inside its sub menu. A null or empty group ends that branch.
    ''' </summary>
    Private Sub DoHelpKeyboardShortcuts_MenuRecurse(subMnu As Unique.Utilities.Menu.MenuGroup, _
                                              ByRef content As StringBuilder, _
                                              Optional ByRef index As Integer = 0)

        If subMnu Is Nothing Then Exit Sub
        If subMnu.Count = 0 Then Exit Sub

        Dim o As Integer
        Dim m As Unique.Utilities.Menu.MenuItem
        Dim myKeyCode As String

        For o = 0 To subMnu.Count - 1
            m = subMnu.Item(o)
            If CAIRSMenuKeyboardShorcut.TryGetShortCut(m.Key, myKeyCode) Then
                index += 1
                DoHelpKeyboardShortcuts_MenuRecurse_AppendTR(content, _
                                                       index, _
                                                       index.ToString, _
                                                       m.CustomName, _
                                                       CAIRSMenuKeyboardShorcut.KeyModifierCaption & " + " & myKeyCode, _
                                                       m.FullPath, _
                                                       m.Description)
            End If

            'Recurse next menu
            DoHelpKeyboardShortcuts_MenuRecurse(m.SubMenu, content, index)

        Next

    End Sub
    ''' <summary>
    ''' oddEven picks the background: index 1 gives the second colour, 2 the first, and so on
    ''' alternately. Each string argument becomes one cell, in the order given: number, name,
    ''' shortcut, path and description.
    ''' </summary>
    Private Sub DoHelpKeyboardShortcuts_MenuRecurse_AppendTR(ByRef content As StringBuilder, _
                                                      oddEven As Integer, _
                                                 ParamArray tdContents As String())

        Dim bc As String() = {"#EEEEEE", "#E5E5FF"}

        content.Append("<TR style='background-color:" & bc(oddEven Mod 2) & "'>")
        For Each td In tdContents
            content.Append("<TD style='padding:5px;'>")
            content.Append(td)
            content.Append("</TD>")
        Next
        content.Append("</TR>")

    End Sub

#End Region

#Region "Instant Messenger"

    ''' <summary>
    ''' The messenger tools on both the File and Options toolbars end here.
    ''' </summary>
    Private Sub DoInstantMessenger()
        InstantMessageManager.ShowMessengerWindow()
    End Sub

#End Region

#Region "Voice Commands"

    ''' <summary>
    ''' Opens a modeless voice command window; only debug-mode tools lead here.
    ''' </summary>
    Private Sub DoVoiceCommands()
        Dim frm As New FrmVoiceCommand
        frm.Show()
    End Sub

    Private Sub InitializeVoiceCommands()
        CAIRS.VoiceCommand.VoiceCommandUtility.Initialize()
    End Sub

#End Region

#Region "Customize Start Menu"

    ''' <summary>
    ''' Local storage file that holds the last visited menu key and view.
    ''' </summary>
    Const CAIRS_LAST_MENU_FILENAME As String = "cairslastmenuitem.bin"

    ''' <summary>
    ''' Registers the shutdown handler that records the last menu, then applies the chosen start
    ''' option. The home page option needs nothing more here; last-visited reopens the saved menu
    ''' and view; a custom menu opens the configured one.
    ''' </summary>
    Private Sub StartupMenuNavigationInitialize()

        AddHandler SystemEventsManager.SystemShutdown, AddressOf LastMenuPersist

        Select Case CairsOptions.CairsOptionUtility.CairsOption.StartOption
            Case CairsOptions.CairsOption.StartOptionType.HomePage
                'Do not customize start menu
            Case CairsOptions.CairsOption.StartOptionType.LastVisited
                NavigateToLastMenu()
            Case CairsOptions.CairsOption.StartOptionType.CustomMenu
                NavigateToMenuOption(CairsOptions.CairsOptionUtility.CairsOption.CustomMenu)

        End Select
    End Sub

    ''' <summary>
    ''' Loads the saved option. A Nothing result or an empty menu key makes NavigateToMenuOption
    ''' return False, so nothing opens.
    ''' </summary>
    Private Sub NavigateToLastMenu()
        Dim mnuStg As New ControlUtilities.Storage.GenericLocalStorageUtility(Of CairsOptions.MenuOption)(CAIRS_LAST_MENU_FILENAME, True)
        Dim mnu As CairsOptions.MenuOption = mnuStg.Load()
        NavigateToMenuOption(mnu)

    End Sub
    ''' <summary>
    ''' Saves only when the start option is last-visited and a menu item is active. The record holds
    ''' that item's key and its form's last selected view.
    ''' </summary>
    Private Sub LastMenuPersist(sender As Object, e As System.EventArgs)
        If CairsOptions.CairsOptionUtility.CairsOption.StartOption <> CairsOptions.CairsOption.StartOptionType.LastVisited Then Exit Sub
        If Not GroupNavControl.HasActiveMenuItem Then Exit Sub
        Dim mnuStg As New ControlUtilities.Storage.GenericLocalStorageUtility(Of CairsOptions.MenuOption)(CAIRS_LAST_MENU_FILENAME, True)

        Dim mnu As New CairsOptions.MenuOption With {.MenuKey = GroupNavControl.ActiveMenuItem.Key,
                                                     .ViewKey = GroupNavControl.ActiveMenuForm.LastSelectedView}

        mnuStg.Save(mnu)
    End Sub

    ''' <summary>
    ''' Returns False without navigating for a Nothing option or an empty menu key. With a view key,
    ''' it opens the menu and selects that view; without one, it opens the menu alone. Both cases
    ''' return True.
    ''' </summary>
    Private Function NavigateToMenuOption(mnu As CairsOptions.MenuOption) As Boolean

        If mnu Is Nothing Then Return False
        If String.IsNullOrEmpty(mnu.MenuKey) Then Return False


        If Not String.IsNullOrEmpty(mnu.ViewKey) Then
            GroupNavControl.OpenFormFromMenuKeyAndSetView(mnu.MenuKey, mnu.ViewKey)
        Else
            GroupNavControl.OpenFormFromMenuKey(mnu.MenuKey)
        End If

        Return True
    End Function

#End Region

#Region "Tutorials"

    Private Sub ShowTutorial()
        Dim betaTutAllowed As Boolean = ApplicationData.Privileges.CoreUser.BetaFeatures.Tutorial

        If betaTutAllowed Then
        End If
    End Sub

    ''' <summary>
    ''' Loads the hidden-features list from a local JSON file and passes that storage to the
    ''' tutorial window.
    ''' </summary>
    Private Sub DoShowTutorial()
        Dim stgTutVersionLoc As New ControlUtilities.Storage.GenericLocalStorageUtility(Of FrmNewTutorial.HiddenList)("HiddenNewFeatures.JSON", True)
        FrmNewTutorial.ShowTutorial(stgTutVersionLoc)
    End Sub


#End Region

#Region "Expanding/Collapsing Menu"

    ''' <summary>
    ''' True while InitExpandedState applies the saved pane state, so the expanded and collapsed
    ''' handlers do not write it back.
    ''' </summary>
    Dim m_loadingNavState As Boolean

    ''' <summary>
    ''' Sets the pane from the stored expansion of the root menu. The Finally clears the guard even
    ''' if reading the state fails, and the failure is shown only in debug mode.
    ''' </summary>
    Private Sub InitExpandedState()

        Try
            m_loadingNavState = True

            Dim isExpanded = MenuExpansion.IsExpanded(Main.Menu.Menu.RootMenu)

            If isExpanded Then
                Me.uebMain.NavigationPaneExpandedState = NavigationPaneExpandedState.NormallyExpanded
            Else
                Me.uebMain.NavigationPaneExpandedState = NavigationPaneExpandedState.Collapsed
            End If

        Catch ex As Exception
            If Main.DebugMode Then
                DisplayMessage.ShowErrorForm(Me, New Exception("Failed to set initial menu expanded state (debug message)", ex))
            End If
        Finally
            m_loadingNavState = False
        End Try
    End Sub
    ''' <summary>
    ''' Expanding or collapsing by the user is stored against the root menu, so InitExpandedState
    ''' restores it on the next start.
    ''' </summary>
    Private Sub uebMain_NavigationPaneExpanded(sender As Object, e As EventArgs) Handles uebMain.NavigationPaneExpanded
        If m_loadingNavState Then Exit Sub
        MenuExpansion.UpdateMenuExpanded(Main.Menu.Menu.RootMenu, True)
    End Sub

    Private Sub uebMain_NavigationPaneCollapsed(sender As Object, e As EventArgs) Handles uebMain.NavigationPaneCollapsed
        If m_loadingNavState Then Exit Sub
        MenuExpansion.UpdateMenuExpanded(Main.Menu.Menu.RootMenu, False)
    End Sub

#End Region

#Region "Server Info"

    ''' <summary>
    ''' Double-clicking the status bar shows the full server information in a message box.
    ''' </summary>
    Private Sub UltraStatusLbl_DoubleClick(sender As Object, e As EventArgs) Handles UltraStatusLbl.DoubleClick
        Dim message = "Server Information: " + Me.StatusBarGetServerInfo()
        DisplayMessage.Show(message)
    End Sub

#End Region

End Class 'FrmMenu
