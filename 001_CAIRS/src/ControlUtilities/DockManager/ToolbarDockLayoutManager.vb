' Builds a contextual "Form Layout" ribbon tab on a form's toolbar manager and connects its
' buttons and galleries to a LayoutManager, which applies, saves, imports, exports, renames and
' deletes dock layouts. The host must call UpdateToolbarWithLayout first: the first call with a
' manager builds the tab, later calls refresh the galleries and enablement, and Nothing hides the
' tab. Button clicks reach ManageLayoutToolClicked from the host. Gallery clicks, tab selection
' and gallery drop-downs arrive through the WithEvents ToolbarManager handlers in this class,
' which share the last active gallery item in a field. The pane and personal galleries are rebuilt
' synchronously from the current layout group. The shared gallery is loaded from the server by an
' asynchronous command and rebuilt in that command's callback.
Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Collections.Generic
Imports Infragistics.Shared
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinDock
Imports System.Windows.Forms

Imports CAIRS.ControlUtilities.Storage.DockManager
Imports CAIRS.My.Resources
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Events
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.Framework.SystemSetting.Data

Namespace ControlUtilities.DockManager

    ''' <summary>
    ''' One instance serves one toolbar manager and one form. The ribbon objects are built once, but
    ''' CurrentLayoutManager can be replaced on every UpdateToolbarWithLayout call, so every gallery
    ''' and enablement step reads the layout manager in use at that moment.
    ''' </summary>
    Public Class ToolbarDockLayoutManager

        ''' <summary>
        ''' All ribbon access goes through this wrapper: its UltraToolbarsManager1 for tools and
        ''' init brackets, and its SettingsToolHelper for finding and enabling tools.
        ''' </summary>
        Private m_toolBar As UltraToolbar
        ''' <summary>
        ''' Serves as owner for every dialog, error form and context menu shown here. The pane
        ''' toggle also checks its exact runtime type.
        ''' </summary>
        Private m_frmContainer As System.Windows.Forms.Form
        ' Ribbon members
        Private WithEvents ToolbarManager As UltraToolbarsManager
        ''' <summary>
        ''' Stays Nothing until InitializeRibbonContextGroup runs. UpdateToolbarWithLayout uses that
        ''' Nothing state to decide between building the ribbon and only refreshing it.
        ''' </summary>
        Private m_ribbonContextGroup As ContextualTabGroup
        ''' <summary>
        ''' Identifies this class's tab in BeforeRibbonTabSelected and scopes the enable and disable
        ''' calls in EnableAllowedTools.
        ''' </summary>
        Private m_ribbonTab As RibbonTab
        ''' <summary>
        ''' Created only when the user may save layouts, so it can stay Nothing. The refresh, click
        ''' and context-menu code checks for Nothing before using it.
        ''' </summary>
        Private m_ribbonPersonalGallery As Infragistics.Win.UltraWinToolbars.PopupGalleryTool
        Private m_ribbonActiveToolInPersonalGallery As Infragistics.Win.UltraWinToolbars.GalleryToolItem
        ''' <summary>
        ''' Always created during initialization. RefreshGallery_DoRefresh_PanesGallery therefore
        ''' uses it without a Nothing check, which relies on the ribbon having been built first.
        ''' </summary>
        Private m_ribbonPanesGallery As Infragistics.Win.UltraWinToolbars.PopupGalleryTool
        ''' <summary>
        ''' Always created during initialization. Whether its "(Add New Layout)" entry appears
        ''' depends on a privilege checked at each refresh.
        ''' </summary>
        Private m_ribbonSharedGallery As Infragistics.Win.UltraWinToolbars.PopupGalleryTool
        Private m_ribbonActiveToolInSharedGallery As Infragistics.Win.UltraWinToolbars.GalleryToolItem
        ''' <summary>
        ''' Default extension for the import and export dialogs. A name typed without an extension,
        ''' such as "MyLayout", gets this extension added by the file dialog.
        ''' </summary>
        Private Const mc_ExportExtension As String = "CairsFormLayout"
        ''' <summary>
        ''' Every key starts with "DockLayout", and IsDockLayoutRibbonKey depends on that prefix. A
        ''' new key without the prefix would not be routed to this class by a host that filters with
        ''' it.
        ''' </summary>
        Private Class MyToolKeys
            'GROUPS
            Public Const GroupName As String = "DockLayout"
            'CONTEXT GROUP
            Public Const ContextGroup As String = "DockLayoutContextGroup"
            'CONTEXT TAB
            Public Const Tab As String = "DockLayoutTab"
            'PERSONAL GALLERY
            Public Const PersonalGroup As String = "DockLayoutPersonalGroup"
            ''' <summary>
            ''' Gallery keys are also compared against the event's gallery key to decide which click
            ''' handler should act.
            ''' </summary>
            Public Const PersonalGallery As String = "DockLayoutPersonalGallery"
            'SHARED GALLERY
            Public Const SharedGroup As String = "DockLayoutSharedGroup"
            Public Const SharedGallery As String = "DockLayoutSharedGallery"
            'PANES GALLERY
            Public Const PanesGallery As String = "DockLayoutPanesGallery"
            Public Const PanesGroup As String = "DockLayoutPanesGroup"
            'BUTTONS
            Public Const SetFromDefault As String = "DockLayoutSetFromDefault"
            Public Const SetFromPreferred As String = "DockLayoutSetFromPreferred"
            Public Const SetFromLast As String = "DockLayoutSetFromLast"
            Public Const SetFromPersonal As String = "DockLayoutSetFromPersonal"
            Public Const SetFromAdmin As String = "DockLayoutSetFromAdmin"
            ''' <summary>
            ''' Key of the popup menu tool. Its four child options, below, are dispatched through
            ''' ManageLayoutToolClicked like ordinary buttons.
            ''' </summary>
            Public Const InitialLayoutOptions As String = "DockLayoutInitialLayoutOptions"
            Public Const InitialLayoutFromLast As String = "DockLayoutInitialLayoutFromLast"
            Public Const InitialLayoutFromDefault As String = "DockLayoutInitialLayoutFromDefault"
            Public Const InitialLayoutFromPreferred As String = "DockLayoutInitialLayoutFromPreferred"
            Public Const InitialLayoutFromAdmin As String = "DockLayoutInitialLayoutFromAdmin"
            Public Const SavePreferredLayout As String = "DockLayoutSavePreferredLayout"
            Public Const SaveAdminLayout As String = "DockLayoutSaveAdminLayout"
            ''' <summary>
            ''' Used as the gallery item key of the "(Add New Layout)" entry rather than as a
            ''' button. The gallery click handlers and GetGalleryActiveItem treat it specially.
            ''' </summary>
            Public Const SavePersonalLayout As String = "DockLayoutSavePersonalLayout"
            ''' <summary>
            ''' Same role as SavePersonalLayout, for the shared gallery.
            ''' </summary>
            Public Const SaveSharedLayout As String = "DockLayoutSaveSharedLayout"
            Public Const ImportLayout As String = "DockLayoutImportLayout"
            Public Const ExportLayout As String = "DockLayoutExportLayout"
        End Class

        ''' <summary>
        ''' Lets the host route only this class's tool clicks here. For example,
        ''' "DockLayoutExportLayout" gives True and "SaveRecord" gives False. The test is an
        ''' ordinal, case-sensitive prefix match, and a Nothing key raises NullReferenceException.
        ''' </summary>
        Public Function IsDockLayoutRibbonKey(ByVal key As String) As Boolean
            Return key.StartsWith("DockLayout")
        End Function

#Region "Constructors"

        ''' <summary>
        ''' Takes the wrapper's manager into the WithEvents field so the ribbon event handlers
        ''' attach. Nothing is built or shown until UpdateToolbarWithLayout is called.
        ''' </summary>
        Public Sub New(ByVal p_toolBar As UltraToolbar, ByVal frmContainer As System.Windows.Forms.Form)
            m_toolBar = p_toolBar
            ToolbarManager = m_toolBar.UltraToolbarsManager1
            m_frmContainer = frmContainer
        End Sub

        Public Sub New(ByVal p_toolBar As Infragistics.Win.UltraWinToolbars.UltraToolbarsManager, ByVal frmContainer As System.Windows.Forms.Form)
            ' Wraps a bare toolbar manager in a new UltraToolbar so the rest of the class can use
            ' the same wrapper members as the other constructor.
            m_toolBar = New UltraToolbar(p_toolBar)
            ToolbarManager = m_toolBar.UltraToolbarsManager1
            m_frmContainer = frmContainer
        End Sub

#End Region

#Region "Layout management"

        ''' <summary>
        ''' Keys that match no case are ignored, so the host may pass any dock-layout key, including
        ''' gallery keys, which are handled by the gallery events instead. Exceptions from the
        ''' called methods, such as a missing layout manager or layout, propagate to the caller.
        ''' </summary>
        Public Sub ManageLayoutToolClicked(ByVal toolKey As String)
            Select Case toolKey
                Case MyToolKeys.InitialLayoutFromDefault
                    UpdateInitialLayoutOption(DockLayoutGroup.LayoutType.DefaultLayout)
                Case MyToolKeys.InitialLayoutFromLast
                    UpdateInitialLayoutOption(DockLayoutGroup.LayoutType.LastLayout)
                Case MyToolKeys.InitialLayoutFromPreferred
                    UpdateInitialLayoutOption(DockLayoutGroup.LayoutType.PreferredLayout)
                Case MyToolKeys.InitialLayoutFromAdmin
                    UpdateInitialLayoutOption(DockLayoutGroup.LayoutType.AdminLayout)
                Case MyToolKeys.SavePreferredLayout
                    SavePreferredLayout()
                Case MyToolKeys.SaveAdminLayout
                    SaveAdminLayout()
                Case MyToolKeys.SetFromPreferred
                    SetLayoutByType(DockLayoutGroup.LayoutType.PreferredLayout)
                Case MyToolKeys.SetFromDefault
                    SetLayoutByType(DockLayoutGroup.LayoutType.DefaultLayout)
                Case MyToolKeys.SetFromLast
                    SetLayoutByType(DockLayoutGroup.LayoutType.LastLayout)
                Case MyToolKeys.SetFromAdmin
                    ' Admin goes through its own path because the admin layout may still need
                    ' loading before it can be found by type.
                    SetLayoutFromAdmin()
                Case MyToolKeys.ImportLayout
                    ImportLayout()
                Case MyToolKeys.ExportLayout
                    ExportLayout()
            End Select
        End Sub

        ''' <summary>
        ''' A cancelled dialog yields String.Empty, which is passed to the layout manager unchanged;
        ''' this method does not check it.
        ''' </summary>
        Private Sub ImportLayout()
            Dim layoutFile As String
            layoutFile = GetLayoutFileForImport()
            CurrentLayoutManager.ImportLayout(layoutFile)
        End Sub

        Private Sub ExportLayout()
            Dim layoutFile As String
            layoutFile = GetLayoutFileForExport()
            CurrentLayoutManager.ExportLayout(layoutFile)
        End Sub

        ''' <summary>
        ''' CheckPathExists rejects folders that do not exist, and OverwritePrompt asks before
        ''' replacing an existing file. A Cancel result returns String.Empty; any other result
        ''' returns the chosen path.
        ''' </summary>
        Private Function GetLayoutFileForExport() As String
            Dim dlg As New SaveFileDialog
            dlg.CheckPathExists = True
            dlg.DefaultExt = mc_ExportExtension
            dlg.OverwritePrompt = True
            dlg.Title = "Save Layout As . . ."
            If dlg.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Return String.Empty
            Return dlg.FileName
        End Function

        Private Function GetLayoutFileForImport() As String
            Dim dlg As New OpenFileDialog
            ' CheckFileExists keeps the dialog open until an existing file is chosen, so a
            ' non-empty result names a file that existed when it was picked.
            dlg.CheckFileExists = True
            dlg.DefaultExt = mc_ExportExtension
            dlg.Title = "Select Form Layout File"
            If dlg.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Return String.Empty
            Return dlg.FileName
        End Function

        ''' <summary>
        ''' LoadAdminLayoutIfMissing runs before the lookup so that GetLayoutByType can find the
        ''' admin layout. Without it, SetLayoutByType would throw "There is no layout defined for
        ''' this type." whenever the admin layout had not been loaded yet.
        ''' </summary>
        Private Sub SetLayoutFromAdmin()
            If CurrentLayoutManager Is Nothing Then Throw New ApplicationException("Failed to set admin layout.  Missing reference to Layout Manager.")
            CurrentLayoutManager.LoadAdminLayoutIfMissing()
            SetLayoutByType(DockLayoutGroup.LayoutType.AdminLayout)
        End Sub

        ''' <summary>
        ''' EnableAllowedTools runs again after the change because the popup option matching the
        ''' current initial layout is disabled. Changing the option moves which entry is greyed out.
        ''' </summary>
        Private Sub UpdateInitialLayoutOption(ByVal layoutType As DockLayoutGroup.LayoutType)
            CurrentLayoutManager.ChangeInitialLayoutOption(layoutType)
            EnableAllowedTools()
        End Sub

        ''' <summary>
        ''' Re-enabling afterwards matters because the "Set From Preferred" button is enabled only
        ''' while the group has a preferred layout. The first save is what turns it on.
        ''' </summary>
        Private Sub SavePreferredLayout()
            If CurrentLayoutManager Is Nothing Then Throw New ApplicationException("Failed to save preferred layout.  Missing reference to Layout Manager.")
            CurrentLayoutManager.SavePreferredLayout()
            EnableAllowedTools()
        End Sub

        ''' <summary>
        ''' The guard throws before any save, and nothing here catches the exception, so it reaches
        ''' whoever called ManageLayoutToolClicked.
        ''' </summary>
        Private Sub SaveAdminLayout()
            If CurrentLayoutManager Is Nothing Then Throw New ApplicationException("Failed to save admin layout.  Missing reference to Layout Manager.")
            CurrentLayoutManager.SaveAdminLayout()
            EnableAllowedTools()
        End Sub

        ''' <summary>
        ''' Public entry that lets the host reset the form to its default layout without going
        ''' through a ribbon key.
        ''' </summary>
        Public Sub SetLayoutToDefault()
            SetLayoutByType(DockLayoutGroup.LayoutType.DefaultLayout)
        End Sub

        ''' <summary>
        ''' Looks up the layout of the requested type in the current group and applies it. If the
        ''' manager is missing, or the group has no layout of that type, an ApplicationException is
        ''' thrown instead of changing anything.
        ''' </summary>
        Private Sub SetLayoutByType(ByVal layoutType As DockLayoutGroup.LayoutType)
            If CurrentLayoutManager Is Nothing Then Throw New ApplicationException("Failed to set layout.  Missing reference to Layout Manager.")
            Dim layoutToApply As DockLayoutItem
            layoutToApply = CurrentLayoutManager.CurrentLayoutGroup.GetLayoutByType(layoutType)
            If layoutToApply Is Nothing Then Throw New ApplicationException("There is no layout defined for this type.")
            CurrentLayoutManager.ApplyLayout(layoutToApply, True)
        End Sub


#End Region

        ''' <summary>
        ''' Because the field is WithEvents, assigning a new manager moves the DockManagerChanged
        ''' handler to that instance, and assigning Nothing detaches it.
        ''' </summary>
        Private WithEvents CurrentLayoutManager As LayoutManager

        ''' <summary>
        ''' The field is assigned before the branch, so every later handler works against the new
        ''' manager. With Nothing, the ribbon objects are hidden but kept, ready for the next call.
        ''' </summary>
        Public Sub UpdateToolbarWithLayout(ByVal p_layoutManager As LayoutManager)
            CurrentLayoutManager = p_layoutManager
            If p_layoutManager Is Nothing Then
                'Hide tab if no layout manager available
                If Not m_ribbonContextGroup Is Nothing Then m_ribbonContextGroup.Visible = False
            Else
                'Show tab and reinitialize galleries if necessary
                If Not m_ribbonContextGroup Is Nothing Then
                    ' Only the pane and personal galleries are rebuilt here. The shared gallery is
                    ' refreshed lazily when the tab is selected.
                    RefreshGallery()
                    m_ribbonContextGroup.Visible = True
                    ' Enablement depends on the new manager's layout group, such as its preferred
                    ' layout and initial option, so it is recomputed on every switch.
                    EnableAllowedTools()
                Else
                    ' First call only. Initialization makes the group visible, fills the galleries
                    ' and sets enablement itself.
                    InitializeRibbonContextGroup()
                End If
            End If
        End Sub

#Region "Ribbon Toolbar Support - Tabs and Galleries"

        ''' <summary>
        ''' BeginInit and EndInit bracket all tool creation. EndInit sits in Finally so the manager
        ''' leaves its init state even when building throws.
        ''' </summary>
        Private Sub InitializeRibbonContextGroup()
            m_toolBar.UltraToolbarsManager1.BeginInit()
            Try
                ' Read once here, this value decides which tools exist at all. EnableAllowedTools
                ' reads it again only to enable or disable tools, so a permission change after the
                ' build never adds or removes tools.
                Dim bCanSaveLayout As Boolean = Layout.HasPermissionToSaveLayout
                ' The helper collects tools and groups. Each BeginNewGroup must be closed by
                ' FinishNewGroup before the next group starts, and the collected arrays are
                ' registered together at the end.
                Dim myHelper As New UltraToolbar.ToolHelper(m_toolBar.UltraToolbarsManager1)
                Dim ribbon As Ribbon
                ribbon = m_toolBar.UltraToolbarsManager1.Ribbon
                'CONTEXT GROUP
                m_ribbonContextGroup = New ContextualTabGroup(MyToolKeys.ContextGroup, "Form Layout")
                m_ribbonContextGroup.Visible = True
                'CONTEXT TAB
                m_ribbonTab = New RibbonTab(MyToolKeys.Tab, "Form Layout")
                ' Linking the tab to the contextual group makes the tab's visibility follow the
                ' group's Visible flag. UpdateToolbarWithLayout toggles that flag.
                m_ribbonTab.ContextualTabGroup = m_ribbonContextGroup
                'Add to collections
                ribbon.ContextualTabGroups.Add(m_ribbonContextGroup)
                ribbon.Tabs.Add(m_ribbonTab)
                'GROUP 1
                myHelper.BeginNewGroup()
                'BUTTONS
                If bCanSaveLayout Then
                    ' The apply-last, apply-preferred, apply-default and save buttons exist only
                    ' for users who may save layouts.
                    myHelper.AddButtonTool(MyToolKeys.SetFromLast, _
                                           "Set From Last", _
                                           Images.AutoFill_Last_Added_32, _
                                           RibbonToolSize.Large, False, Nothing, False, True, -1)
                    myHelper.AddButtonTool(MyToolKeys.SavePreferredLayout, _
                                           "Save Preferred Layout", _
                                           Images.AutoFill_Save_Template_32, _
                                           RibbonToolSize.Large, False, Nothing, False, True, -1)
                    myHelper.AddButtonTool(MyToolKeys.SetFromPreferred, _
                                           "Set From Preferred", _
                                           Images.AutoFill_Template_32, _
                                           RibbonToolSize.Large, False, Nothing, False, True, -1)
                    myHelper.AddButtonTool(MyToolKeys.SetFromDefault, _
                                           "Set From Default", _
                                           Images.AutoFill_Template_32, _
                                           RibbonToolSize.Large, False, Nothing, False, True, -1)
                    myHelper.AddButtonTool(MyToolKeys.SaveAdminLayout, _
                                           "Save Admin Layout", _
                                           Images.AutoFill_Save_Template_32, _
                                           RibbonToolSize.Large, False, Nothing, False, True, -1)
                End If
                ' Added regardless of permission, so users who cannot save layouts can still apply
                ' the admin layout.
                myHelper.AddButtonTool(MyToolKeys.SetFromAdmin, _
                                       "Set From Admin", _
                                       Images.AutoFill_Template_32, _
                                       RibbonToolSize.Large, False, Nothing, False, True, -1)
                ' Stays Nothing without save permission. The option entries added after
                ' registration are then skipped, and EnableAllowedTools_EnablePopupOption finds no
                ' tools to change.
                Dim initialLayoutPopup As PopupMenuTool = Nothing
                If bCanSaveLayout Then
                    initialLayoutPopup = myHelper.AddPopupMenuTool(MyToolKeys.InitialLayoutOptions, _
                                                                   "Initial Layout", _
                                                                   Images.AutoFill_Configuration_32, _
                                                                   RibbonToolSize.Large, _
                                                                   Nothing, _
                                                                   DropDownArrowStyle.Segmented)
                    myHelper.AddButtonTool(MyToolKeys.ImportLayout, _
                                           "Import", _
                                           UI.Utilities.IconHelper.GetIconFromWindows(".xml", False), _
                                           RibbonToolSize.Large, False, Nothing, False, True, -1)
                    myHelper.AddButtonTool(MyToolKeys.ExportLayout, _
                                           "Export", _
                                           UI.Utilities.IconHelper.GetIconFromWindows(".xml", False), _
                                           RibbonToolSize.Large, False, Nothing, False, True, -1)
                End If
                myHelper.FinishNewGroup(MyToolKeys.GroupName, "Form Layout", False)
                'GROUP 2
                myHelper.BeginNewGroup()
                ' The panes gallery is created for every user, has no image, and is filled from
                ' the layout manager's pane list.
                m_ribbonPanesGallery = myHelper.AddPopupGalleryTool(MyToolKeys.PanesGallery, _
                                                                            "Show/Hide Panes", _
                                                                            Nothing, _
                                                                            3, _
                                                                            9, _
                                                                            Nothing)
                m_ribbonPanesGallery.ShowItemText = ShowGalleryItemText.AllItems
                m_ribbonPanesGallery.ShowPreviewInRibbon = True
                myHelper.FinishNewGroup(MyToolKeys.PanesGroup, "Show/Hide Panes", False)
                'GROUP 3
                If bCanSaveLayout Then
                    myHelper.BeginNewGroup()
                    ' Personal layouts are offered only to users who may save layouts. Without
                    ' that permission this gallery field stays Nothing.
                    m_ribbonPersonalGallery = myHelper.AddPopupGalleryTool(MyToolKeys.PersonalGallery, _
                                                                           "Personal Layouts", _
                                                                           Images.AutoFill_Template_32, 3, 9, Nothing)
                    m_ribbonPersonalGallery.ShowItemText = ShowGalleryItemText.AllItems
                    m_ribbonPersonalGallery.ShowPreviewInRibbon = True
                    myHelper.FinishNewGroup(MyToolKeys.PersonalGroup, "Personal Layouts", False)
                End If
                'GROUP 4
                myHelper.BeginNewGroup()
                ' The shared gallery is built for everyone. Its items come later from the
                ' asynchronous load triggered when the tab is selected.
                m_ribbonSharedGallery = myHelper.AddPopupGalleryTool(MyToolKeys.SharedGallery, _
                                                                     "Shared Layouts", _
                                                                     Images.AutoFill_Template_32, 3, 9, Nothing)
                m_ribbonSharedGallery.ShowItemText = ShowGalleryItemText.AllItems
                m_ribbonSharedGallery.ShowPreviewInRibbon = True
                myHelper.FinishNewGroup(MyToolKeys.SharedGroup, "Shared Layouts", False)
                ' Groups and tools are registered only after every group is finished. The popup's
                ' child options are attached afterwards to the already registered popup tool.
                m_ribbonTab.Groups.AddRange(myHelper.FinalGroupArray)
                m_toolBar.UltraToolbarsManager1.Tools.AddRange(myHelper.FinalToolArray)

                'ADD TOOLS TO GALLERIES
                If Not initialLayoutPopup Is Nothing Then
                    ' Adds four initial-layout options, each mapped to a layout type in
                    ' ManageLayoutToolClicked. Their enabled state is set by EnableAllowedTools
                    ' from the group's current InitialLayout.
                    myHelper.AddToolToPopupMenu(initialLayoutPopup, _
                                                MyToolKeys.InitialLayoutFromDefault, _
                                                "Layout from Default", _
                                                Images.AutoFill_Template_16, _
                                                Nothing)
                    myHelper.AddToolToPopupMenu(initialLayoutPopup, _
                                                MyToolKeys.InitialLayoutFromLast, _
                                                "Layout from Last", _
                                                Images.AutoFill_Last_Added_16, _
                                                Nothing)
                    myHelper.AddToolToPopupMenu(initialLayoutPopup, _
                                                MyToolKeys.InitialLayoutFromPreferred, _
                                                "Layout from Preferred", _
                                                Images.AutoFill_Clear_16, _
                                                Nothing)
                    myHelper.AddToolToPopupMenu(initialLayoutPopup, _
                                                MyToolKeys.InitialLayoutFromAdmin, _
                                                "Layout from Admin", _
                                                Images.AutoFill_Clear_16, _
                                                Nothing)
                End If

                ' Calls the inner refresh directly, not RefreshGallery, because the manager is
                ' already inside BeginInit here. The shared gallery is not filled at this point.
                RefreshGallery_DoRefresh()
                EnableAllowedTools()
            Finally
                m_toolBar.UltraToolbarsManager1.EndInit()
            End Try
        End Sub

        ''' <summary>
        ''' Reads CurrentLayoutManager without a Nothing check, so it may run only while a manager
        ''' is attached. The callers here ensure that: the non-Nothing branch of
        ''' UpdateToolbarWithLayout and the actions that already use the manager.
        ''' </summary>
        Private Sub EnableAllowedTools()
            'The preferred layout option should be disabled if the preferred layout is empty
            m_toolBar.SettingsToolHelper.EnableToolItemInGroup(m_ribbonTab, _
                                                               MyToolKeys.GroupName, _
                                                               MyToolKeys.SetFromPreferred, _
                                                               CurrentLayoutManager.CurrentLayoutGroup.HasPreferredLayout)
            ' "Save Admin Layout" is enabled only for system administrators, even when the user
            ' may save other layouts.
            Dim bIsAdmin As Boolean = ApplicationData.Privileges.IsSystemAdministrator
            m_toolBar.SettingsToolHelper.EnableToolItemInGroup(m_ribbonTab, _
                                                               MyToolKeys.GroupName, _
                                                               MyToolKeys.SaveAdminLayout, _
                                                               bIsAdmin)
            ' "Save Preferred Layout" follows the general layout-save permission, read fresh on
            ' each call.
            Dim bCanSaveLayout As Boolean = Layout.HasPermissionToSaveLayout
            m_toolBar.SettingsToolHelper.EnableToolItemInGroup(m_ribbonTab, _
                                                               MyToolKeys.GroupName, _
                                                               MyToolKeys.SavePreferredLayout, _
                                                               bCanSaveLayout)
            Dim bCanSaveSharedLayout As Boolean = ApplicationData.Privileges.ActionAllowed("FormSharedLayout.UPDATE")
            ' The option for the layout type already chosen is disabled. For example, with
            ' InitialLayout = PreferredLayout, "Layout from Preferred" is greyed out while "Layout
            ' from Default" stays enabled.
            EnableAllowedTools_EnablePopupOption(MyToolKeys.InitialLayoutFromDefault, _
                                                 CurrentLayoutManager.CurrentLayoutGroup.InitialLayout <> DockLayoutGroup.LayoutType.DefaultLayout)

            EnableAllowedTools_EnablePopupOption(MyToolKeys.InitialLayoutFromLast, _
                                                 CInt(CurrentLayoutManager.CurrentLayoutGroup.InitialLayout) <> 0)
            EnableAllowedTools_EnablePopupOption(MyToolKeys.InitialLayoutFromPreferred, _
                                                 CurrentLayoutManager.CurrentLayoutGroup.InitialLayout <> DockLayoutGroup.LayoutType.PreferredLayout)
        End Sub
        ''' <summary>
        ''' Looks the tool up anywhere in the ribbon by key and does nothing if it is not found, as
        ''' happens when the popup was never built for a user without save permission.
        ''' </summary>
        Private Sub EnableAllowedTools_EnablePopupOption(ByVal key As String, ByVal doEnable As Boolean)
            Dim item As ToolBase

            item = m_toolBar.SettingsToolHelper.FindToolItemInRibbon(key)
            If Not item Is Nothing Then item.SharedProps.Enabled = doEnable
        End Sub

        ''' <summary>
        ''' Wraps the rebuild in BeginInit and EndInit for use outside initialization. EndInit sits
        ''' in Finally so a failed rebuild does not leave the manager in init state.
        ''' </summary>
        Private Sub RefreshGallery()
            m_toolBar.UltraToolbarsManager1.BeginInit()
            Try
                RefreshGallery_DoRefresh()
            Finally
                m_toolBar.UltraToolbarsManager1.EndInit()
            End Try
        End Sub

        ''' <summary>
        ''' Rebuilds the pane gallery, then the personal gallery. The shared gallery is handled
        ''' separately through RefreshSharedGallery because its data comes from the server.
        ''' </summary>
        Private Sub RefreshGallery_DoRefresh()
            RefreshGallery_DoRefresh_PanesGallery()
            RefreshGallery_DoRefresh_PersonalGallery()
        End Sub

        ''' <summary>
        ''' With forceRefresh False, the load is skipped once the group's DictSharedLayout is
        ''' non-Nothing, which gives one load per layout group. Save, rename and delete callbacks
        ''' pass True to reload. The command runs asynchronously, so the gallery changes later, in
        ''' the callback.
        ''' </summary>
        Private Sub RefreshSharedGallery(ByVal forceRefresh As Boolean)
            If m_ribbonSharedGallery Is Nothing Then Return
            If Not forceRefresh Then
                If Not CurrentLayoutManager.CurrentLayoutGroup.DictSharedLayout Is Nothing Then
                    Return
                End If
            End If
            Dim tempFormLayoutShared As New Unique.CAIRS.Common.Schema.FormLayoutShared
            Dim cmdLoad As New Unique.CoreBase.Root.GeneralCommandBase("Maintenance.LoadSharedFormLayout", "Loading shared layout")
            ' The layout key and layout version of the current manager are placed in the command's
            ' state to select which shared layouts the server loads.
            cmdLoad.ModelState.HashTable(tempFormLayoutShared.FnFormLayoutKey) = CurrentLayoutManager.KeyForStorage
            cmdLoad.ModelState.HashTable(tempFormLayoutShared.FnVersion) = CurrentLayoutManager.LayoutVersion
            ' The handler is attached per command and removed in the callback, so repeated
            ' refreshes do not pile up handlers on one command.
            AddHandler cmdLoad.AsyncCommandEnded, AddressOf RefreshSharedGallery_AsyncCommandEnded
            UIHelper.CoreExecutionManager.RunCommandWithNotification(cmdLoad)
        End Sub

        ''' <summary>
        ''' The handler is removed before the error check, so it runs once in either case. On an
        ''' exception the gallery and DictSharedLayout stay as they were, and no message is shown.
        ''' </summary>
        Private Sub RefreshSharedGallery_AsyncCommandEnded(ByVal sender As Object, ByVal e As Unique.CoreBase.Root.Events.TransferEventArgs)
            RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf RefreshSharedGallery_AsyncCommandEnded
            If Not e.TransferCommand.ModelState.Exception Is Nothing Then Return
            RefreshSharedGallery_DoRefresh(e.TransferCommand.ModelState)
        End Sub

        ''' <summary>
        ''' First rebuilds the shared dictionary from the returned DataSet, then rebuilds the
        ''' gallery from it. Each item key is the layout name, which is later passed to
        ''' ApplySharedLayout.
        ''' </summary>
        Private Sub RefreshSharedGallery_DoRefresh(ByVal modelLoad As Unique.Utilities.ModelState)
            RefreshSharedGallery_DoRefresh_BuildLayoutGroup(modelLoad)
            Dim myHelper As New UltraToolbar.GalleryGroupHelper(m_ribbonSharedGallery, _
                                                                MyToolKeys.SharedGallery, _
                                                                "Shared Layouts")
            ' The "(Add New Layout)" entry appears only for users with the FormSharedLayout.UPDATE
            ' privilege. Others see only the existing layouts.
            If ApplicationData.Privileges.ActionAllowed("FormSharedLayout.UPDATE") Then
                myHelper.AddPendingGalleryItem(MyToolKeys.SaveSharedLayout, "(Add New Layout)", Images.AutoFill_Add_32)
            End If
            For Each thisSharedLayout As KeyValuePair(Of String, CAIRS.ControlUtilities.Storage.DockManager.DockLayoutItem) In _
                                CurrentLayoutManager.CurrentLayoutGroup.DictSharedLayout
                myHelper.AddPendingGalleryItem(thisSharedLayout.Key)
            Next
            myHelper.FinalizeAdd()
        End Sub

        ''' <summary>
        ''' Always replaces the dictionary with a new empty one before filling it. Even an empty
        ''' result leaves a non-Nothing dictionary, which stops further unforced loads for this
        ''' group.
        ''' </summary>
        Private Sub RefreshSharedGallery_DoRefresh_BuildLayoutGroup(ByVal modelLoad As Unique.Utilities.ModelState)
            Dim ds As DataSet
            ds = CType(modelLoad.HashTable("DataSet"), DataSet)
            CurrentLayoutManager.CurrentLayoutGroup.DictSharedLayout = New Dictionary(Of String, DockLayoutItem)
            If Unique.Utilities.ADOMod.IsDatasetWithRows(ds) Then
                Dim tempFormLayoutShared As New Unique.CAIRS.Common.Schema.FormLayoutShared
                With ds.Tables(0)
                    For Each thisRow As DataRow In .Rows
                        Dim layoutName As String
                        Dim layoutData As CAIRS.ControlUtilities.Storage.DockManager.DockLayoutItem
                        Dim layoutBlob As Byte()
                        ' Names become dictionary keys, so two rows with the same name make
                        ' Dictionary.Add throw ArgumentException.
                        layoutName = thisRow(tempFormLayoutShared.FnLayoutName).ToString
                        ' DirectCast requires the data column to hold a Byte array. A DBNull value
                        ' raises InvalidCastException here.
                        layoutBlob = DirectCast(thisRow(tempFormLayoutShared.FnData), Byte())
                        layoutData = New CAIRS.ControlUtilities.Storage.DockManager.DockLayoutItem(layoutBlob)
                        CurrentLayoutManager.CurrentLayoutGroup.DictSharedLayout.Add(layoutName, layoutData)
                    Next
                End With
            End If
        End Sub

        ''' <summary>
        ''' Returns early when the personal gallery was not built (no save permission). Otherwise
        ''' the "(Add New Layout)" entry comes first, followed by one entry per personal layout
        ''' name, in dictionary order.
        ''' </summary>
        Private Sub RefreshGallery_DoRefresh_PersonalGallery()
            If m_ribbonPersonalGallery Is Nothing Then Return
            Dim myHelper As New UltraToolbar.GalleryGroupHelper(m_ribbonPersonalGallery, _
                                                                MyToolKeys.PersonalGallery, _
                                                                "Personal Layouts")
            myHelper.AddPendingGalleryItem(MyToolKeys.SavePersonalLayout, "(Add New Layout)", Images.AutoFill_Add_32)
            For Each thisPersonalLayout As KeyValuePair(Of String, CAIRS.ControlUtilities.Storage.DockManager.DockLayoutItem) In _
                                CurrentLayoutManager.CurrentLayoutGroup.DictPersonalLayout
                myHelper.AddPendingGalleryItem(thisPersonalLayout.Key)
            Next
            myHelper.FinalizeAdd()
        End Sub

        ''' <summary>
        ''' Rebuilt from the manager's current pane list, so each item's text and preview image
        ''' reflect the pane state at this moment. The item key is the pane key, which the pane
        ''' click handler passes back to GetPaneByKey.
        ''' </summary>
        Private Sub RefreshGallery_DoRefresh_PanesGallery()
            Dim myHelper As New UltraToolbar.GalleryGroupHelper(m_ribbonPanesGallery, _
                                                                MyToolKeys.PanesGallery, _
                                                                "Panes")
            Dim allPanes As List(Of Pane)
            allPanes = CurrentLayoutManager.GetPanesList
            For Each p As Pane In allPanes
                myHelper.AddPendingGalleryItem(p.Key, p.TextForGallery, p.CreateImageForGallery)
            Next
            myHelper.FinalizeAdd()
        End Sub

        ''' <summary>
        ''' Selecting this tab triggers the shared gallery load. Since the call is unforced, only
        ''' the first selection for a given layout group reaches the server.
        ''' </summary>
        Private Sub ToolbarManager_BeforeRibbonTabSelected(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeRibbonTabSelectedEventArgs) Handles ToolbarManager.BeforeRibbonTabSelected
            If e.Tab Is m_ribbonTab Then
                'Update the shared gallery if necessary
                RefreshSharedGallery(False)
            End If
        End Sub

        ''' <summary>
        ''' The last item reported by GalleryToolActiveItemChange, shared by all galleries. The
        ''' click and drop-down handlers read it, and GetGalleryActiveItem checks that it belongs to
        ''' the gallery being handled.
        ''' </summary>
        Private m_galleryActiveItem As Infragistics.Win.UltraWinToolbars.GalleryToolItem
        ''' <summary>
        ''' Stores the item a personal-gallery context menu was opened for, because the menu-item
        ''' handlers receive only the menu's sender and EventArgs.
        ''' </summary>
        Private m_galleryActiveToolFromPersonal As Infragistics.Win.UltraWinToolbars.GalleryToolItem
        ''' <summary>
        ''' Same role as the personal field, for the shared-gallery context menu.
        ''' </summary>
        Private m_galleryActiveToolFromShared As Infragistics.Win.UltraWinToolbars.GalleryToolItem

        Private Sub ToolbarManager_GalleryToolActiveItemChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.GalleryToolItemEventArgs) Handles ToolbarManager.GalleryToolActiveItemChange
            m_galleryActiveItem = e.Item
        End Sub

        ''' <summary>
        ''' Passes the event to all three gallery handlers, and each returns unless the event came
        ''' from its own gallery. Nothing happens until an active item has been recorded. Any
        ''' exception is shown in an error form against the container.
        ''' </summary>
        Private Sub ToolbarManager_GalleryToolItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.GalleryToolItemEventArgs) Handles ToolbarManager.GalleryToolItemClick
            Try
                If m_galleryActiveItem Is Nothing Then Return
                ManageGalleryToolItemClickIfPersonalGallery(sender, e)
                ManageGalleryToolItemClickIfPaneGallery(sender, e)
                ManageGalleryToolItemClickIfSharedGallery(sender, e)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' Matches by tool key, not by object identity. A gallery that was never built (Nothing)
        ''' never matches.
        ''' </summary>
        Private Function ManageGalleryToolItemClick_IsCorrectGallery(ByVal galleryTool As PopupGalleryTool, ByVal e As GalleryToolItemEventArgs) As Boolean
            If galleryTool Is Nothing Then Return False
            Return CType(e.GalleryTool, ToolBase).Key = galleryTool.Key
        End Function

        ''' <summary>
        ''' The "(Add New Layout)" entry opens the save dialog and rebuilds the galleries only when
        ''' a layout was actually saved. Any other entry with a non-blank title applies the personal
        ''' layout named by its key.
        ''' </summary>
        Private Sub ManageGalleryToolItemClickIfPersonalGallery(ByVal sender As Object, ByVal e As GalleryToolItemEventArgs)
            If Not ManageGalleryToolItemClick_IsCorrectGallery(m_ribbonPersonalGallery, e) Then Return
            Dim key As String
            key = CType(e.Item, KeyedSubObjectBase).Key

            Select Case key
                Case MyToolKeys.SavePersonalLayout
                    If SavePersonalLayout() Then RefreshGallery()
                Case Else
                    Try
                        If e.Item.Title = String.Empty Then Return 'Do nothing for blank item
                        CurrentLayoutManager.ApplyPersonalLayout(CType(e.Item, KeyedSubObjectBase).Key)
                    Catch ex As Exception
                        DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                    End Try
            End Select
        End Sub

        ''' <summary>
        ''' The add entry starts an asynchronous save, and the gallery is rebuilt later by
        ''' SaveServerSideLayout_AsyncCommandEnded if the save succeeds. Other entries apply the
        ''' shared layout named by their key.
        ''' </summary>
        Private Sub ManageGalleryToolItemClickIfSharedGallery(ByVal sender As Object, ByVal e As GalleryToolItemEventArgs)
            If Not ManageGalleryToolItemClick_IsCorrectGallery(m_ribbonSharedGallery, e) Then Return
            Dim key As String
            key = CType(e.Item, KeyedSubObjectBase).Key

            Select Case key
                Case MyToolKeys.SaveSharedLayout
                    SaveSharedLayout()
                Case Else
                    Try
                        If e.Item.Title = String.Empty Then Return 'Do nothing for blank item
                        CurrentLayoutManager.ApplySharedLayout(CType(e.Item, KeyedSubObjectBase).Key)
                    Catch ex As Exception
                        DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                    End Try
            End Select
        End Sub

        ''' <summary>
        ''' Flips one pane's closed state between the manager's before and after notifications. It
        ''' then rebuilds the pane gallery so that item reflects the new state.
        ''' </summary>
        Private Sub ManageGalleryToolItemClickIfPaneGallery(ByVal sender As Object, ByVal e As GalleryToolItemEventArgs)
            If Not ManageGalleryToolItemClick_IsCorrectGallery(m_ribbonPanesGallery, e) Then Return
            Dim key As String
            key = CType(e.Item, KeyedSubObjectBase).Key

            Dim thisPane As Pane
            thisPane = CurrentLayoutManager.GetPaneByKey(key)
            'notify before changing state of pane
            CurrentLayoutManager.OnBeforeDockManagerLayoutApplied()
            ' This is an exact type match, so a class derived from that form type does not trigger
            ' the disposed-object check.
            If m_frmContainer.GetType Is GetType(FrmSetManagementNew) Then
                CheckForDisposedObjects(DirectCast(m_frmContainer, FrmSetManagementNew))
            End If
            thisPane.zz.Closed = Not thisPane.zz.Closed
            'notify after change
            CurrentLayoutManager.OnDockManagerChanged()
            RefreshGallery_DoRefresh_PanesGallery()
        End Sub

        ''' <summary>
        ''' If the detail form's set-management interface has been disposed, HandleSetTypeImage is
        ''' called on that detail form before the pane state changes.
        ''' </summary>
        Private Sub CheckForDisposedObjects(ByVal smFrm As FrmSetManagementNew)
            Dim confSetDetails As FrmConfSetDetailsNew = smFrm.GetFormDetails_ConfSetNew
            If confSetDetails.SetManagementInterface1.IsDisposed Then confSetDetails.HandleSetTypeImage()
        End Sub

        ''' <summary>
        ''' Reuses one name dialog in a loop. For an existing name, No reopens the dialog, Cancel
        ''' stops, and Yes saves. Returns True only after the save and the group reload; a cancelled
        ''' dialog or a failure returns False. Failures are shown wrapped in an ApplicationException
        ''' rather than rethrown.
        ''' </summary>
        Public Function SavePersonalLayout() As Boolean
            Try
                Using thisForm As frmReplyBox = CreatePersonalLayoutNameInputForm()
                    Do
                        Dim result As DialogResult = thisForm.ShowDialog(m_frmContainer)
                        If result = DialogResult.OK Then
                            Dim layoutName As String
                            layoutName = thisForm.InputText
                            If CurrentLayoutManager.CurrentLayoutGroup.DictPersonalLayout.ContainsKey(layoutName) Then
                                Select Case DisplayMessage.Show("Overwrite existing template?", _
                                                                "Form Layout template overwrite warning", _
                                                                MessageBoxButtons.YesNoCancel, _
                                                                MessageBoxIcon.Question)
                                    Case DialogResult.No : Continue Do
                                    Case DialogResult.Cancel : Exit Do
                                    Case Else 'Continue with save
                                End Select
                            End If
                            CurrentLayoutManager.SavePersonalLayout(layoutName)
                            ' Reloads the group after saving so DictPersonalLayout includes the
                            ' new name before the caller rebuilds the gallery.
                            CurrentLayoutManager.ReloadCurrentGroup()
                            Return True
                        Else
                            Exit Do
                        End If
                    Loop
                End Using
                Return False
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, _
                                             New ApplicationException("Failed to save personal form layout", ex), _
                                             Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Question, _
                                             "")
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Names are limited to 40 characters, and a blank entry is refused with RequiredMsg. The
        ''' caller must dispose the returned form, which the Using blocks do.
        ''' </summary>
        Private Function CreatePersonalLayoutNameInputForm() As frmReplyBox
            Dim myForm As New frmReplyBox

            myForm.DisplayMsg = "Please enter a name for the personal form layout."
            myForm.MaxLength = 40
            myForm.FormCaption = "Save Personal Form Layout"
            myForm.ResponseRequired = True
            myForm.RequiredMsg = "The name must not be blank."
            Return myForm
        End Function

        ''' <summary>
        ''' Uses the same name loop as SavePersonalLayout, but the save runs asynchronously. The
        ''' loop exits as soon as the command is started, and the gallery is refreshed by the
        ''' callback, not here.
        ''' </summary>
        Public Sub SaveSharedLayout()
            Try
                Using thisForm As frmReplyBox = CreateSharedLayoutNameInputForm()
                    Do
                        Dim result As DialogResult = thisForm.ShowDialog(m_frmContainer)
                        If result = DialogResult.OK Then
                            Dim layoutName As String
                            layoutName = thisForm.InputText
                            If CurrentLayoutManager.CurrentLayoutGroup.DictSharedLayout.ContainsKey(layoutName) Then
                                Select Case DisplayMessage.Show("Overwrite existing layout?", _
                                                                "Form Layout template overwrite warning", _
                                                                MessageBoxButtons.YesNoCancel, _
                                                                MessageBoxIcon.Question)
                                    Case DialogResult.No : Continue Do
                                    Case DialogResult.Cancel : Exit Do
                                    Case Else 'Continue with save
                                End Select
                            End If
                            CurrentLayoutManager.SaveSharedLayout(layoutName, AddressOf SaveServerSideLayout_AsyncCommandEnded)
                            Exit Do
                        Else
                            Exit Do
                        End If
                    Loop
                End Using
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, _
                                             New ApplicationException("Failed to save shared layout", ex), _
                                             Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Question, _
                                             "")
            End Try

        End Sub

        ''' <summary>
        ''' Shared callback for the shared-layout save, overwrite, rename and delete commands. On
        ''' success it forces a server reload of the shared gallery. The command is disposed whether
        ''' or not it failed.
        ''' </summary>
        Private Sub SaveServerSideLayout_AsyncCommandEnded(ByVal sender As Object, ByVal e As TransferEventArgs)
            If e.TransferCommand.ModelState.Exception Is Nothing Then
                RefreshSharedGallery(True)
            End If
            Unique.Utilities.ObjectHelper.DisposeExistingObject(DirectCast(e.TransferCommand, IDisposable))
        End Sub

        Private Function CreateSharedLayoutNameInputForm() As frmReplyBox
            Dim myForm As New frmReplyBox

            myForm.DisplayMsg = "Please enter a name for the shared form layout."
            myForm.MaxLength = 40
            myForm.FormCaption = "Save Shared Form Layout"
            myForm.ResponseRequired = True
            myForm.RequiredMsg = "The name of the shared form layout may not be blank."
            Return myForm
        End Function

        ''' <summary>
        ''' Keeps the pane gallery in step with dock changes raised by the layout manager, including
        ''' changes made outside this ribbon.
        ''' </summary>
        Private Sub LastLayoutManager_DockPaneHidden(ByVal sender As Object, ByVal e As EventArgs) Handles CurrentLayoutManager.DockManagerChanged
            RefreshGallery_DoRefresh_PanesGallery()
        End Sub

        ''' <summary>
        ''' Only popup gallery tools are considered. Both handlers run, and each acts only when the
        ''' tool is its own gallery. Exceptions are shown in an error form instead of propagating
        ''' into the toolbar event.
        ''' </summary>
        Private Sub ToolbarManager_BeforeToolbarListDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolbarListDropdownEventArgs) Handles ToolbarManager.BeforeToolbarListDropdown
            Try
                Dim tool As ToolBase
                tool = e.Tool
                If Not tool Is Nothing Then
                    Dim myGallery As Infragistics.Win.UltraWinToolbars.PopupGalleryTool
                    myGallery = TryCast(tool, Infragistics.Win.UltraWinToolbars.PopupGalleryTool)
                    If myGallery Is Nothing Then Return
                    ManagePersonalGalleryToolClickIfApplicable(sender, myGallery, e)
                    ManageSharedGalleryToolClickIfApplicable(sender, myGallery, e)
                End If
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' Returns Nothing when no item is active, when the active item belongs to another gallery,
        ''' when it is a personal or shared "(Add New Layout)" item, or when its title is blank.
        ''' </summary>
        Private Function GetGalleryActiveItem(ByVal myGallery As Infragistics.Win.UltraWinToolbars.PopupGalleryTool) As Infragistics.Win.UltraWinToolbars.GalleryToolItem
            Dim myGalleryActiveItem As Infragistics.Win.UltraWinToolbars.GalleryToolItem
            myGalleryActiveItem = m_galleryActiveItem
            If myGalleryActiveItem Is Nothing Then Return Nothing
            If Not myGallery.Items.Exists(myGalleryActiveItem.Key) Then Return Nothing
            If myGalleryActiveItem.Key = MyToolKeys.SaveSharedLayout Then Return Nothing
            If myGalleryActiveItem.Key = MyToolKeys.SavePersonalLayout Then Return Nothing
            If myGalleryActiveItem.Title = String.Empty Then Return Nothing
            Return myGalleryActiveItem
        End Function

        ''' <summary>
        ''' Requires save permission and a real active layout item in this gallery. The item is
        ''' stored for the menu handlers, and the menu is shown at the event's screen point
        ''' converted to the form's client coordinates.
        ''' </summary>
        Private Sub ManagePersonalGalleryToolClickIfApplicable(ByVal sender As Object, _
                                                               ByVal myGallery As Infragistics.Win.UltraWinToolbars.PopupGalleryTool, _
                                                               ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolbarListDropdownEventArgs)
            If m_ribbonPersonalGallery Is Nothing Then Return
            If Not Layout.HasPermissionToSaveLayout Then Return
            If e.Tool.Key Is m_ribbonPersonalGallery.Key Then
                Dim activeItem As Infragistics.Win.UltraWinToolbars.GalleryToolItem
                activeItem = GetGalleryActiveItem(myGallery)
                If activeItem Is Nothing Then Return
                m_galleryActiveToolFromPersonal = activeItem
                'Show popup
                Dim ctMenu As New ContextMenu()
                ctMenu.MenuItems.Add("&Delete layout", CType(AddressOf PersonalGalleryDeleteActiveTool, System.EventHandler))
                ctMenu.MenuItems.Add("&Rename layout", CType(AddressOf PersonalGalleryRenameActiveTool, System.EventHandler))
                ctMenu.MenuItems.Add("&Overwrite layout with current data", _
                                     CType(AddressOf PersonalGalleryOverwriteActiveTool, System.EventHandler))
                ctMenu.Show(m_frmContainer, m_frmContainer.PointToClient(e.ScreenPoint))
            End If
        End Sub

        ''' <summary>
        ''' Deletion and gallery rebuild happen synchronously, so the entry disappears immediately.
        ''' </summary>
        Private Sub PersonalGalleryDeleteActiveTool(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                CurrentLayoutManager.DeletePersonalLayout(CType(m_galleryActiveToolFromPersonal, KeyedSubObjectBase).Key)
                RefreshGallery()
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' The dialog opens pre-filled with the current name. Keeping the same name does nothing. A
        ''' name already in use offers OK to retry or Cancel to abort. The rename happens only after
        ''' the dialog is disposed, and then the galleries are rebuilt.
        ''' </summary>
        Private Sub PersonalGalleryRenameActiveTool(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                Dim oldLayoutName As String
                oldLayoutName = DirectCast(m_galleryActiveToolFromPersonal, KeyedSubObjectBase).Key
                Dim newLayoutName As String
                Dim dictLayouts As Dictionary(Of String, DockLayoutItem)
                dictLayouts = CurrentLayoutManager.CurrentLayoutGroup.DictPersonalLayout
                Using myForm As frmReplyBox = CreatePersonalLayoutNameInputForm()
                    myForm.InputText = oldLayoutName
                    Do
                        If myForm.ShowDialog(m_frmContainer) <> DialogResult.OK Then Return
                        newLayoutName = myForm.InputText
                        If newLayoutName = oldLayoutName Then Return
                        If Not dictLayouts.ContainsKey(newLayoutName) Then Exit Do 'If the layout does not exist, continue
                        If DisplayMessage.Show("The name selected is already in use.  Please select a different name.", _
                                               "Name in use", _
                                               MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Return
                    Loop
                End Using
                CurrentLayoutManager.RenameLayoutInCurrentGroup(oldLayoutName, newLayoutName)
                RefreshGallery()
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' Saving under the existing key replaces that layout's stored data with the current
        ''' layout, then rebuilds the galleries.
        ''' </summary>
        Private Sub PersonalGalleryOverwriteActiveTool(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                CurrentLayoutManager.SavePersonalLayout(CType(m_galleryActiveToolFromPersonal, KeyedSubObjectBase).Key)
                RefreshGallery()
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' Mirrors the personal version for the shared gallery. The gate is the general layout-save
        ''' permission, not the shared-layout update privilege checked in
        ''' RefreshSharedGallery_DoRefresh.
        ''' </summary>
        Private Sub ManageSharedGalleryToolClickIfApplicable(ByVal sender As Object, _
                                                             ByVal myGallery As Infragistics.Win.UltraWinToolbars.PopupGalleryTool, _
                                                             ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolbarListDropdownEventArgs)
            If m_ribbonSharedGallery Is Nothing Then Return
            If Not Layout.HasPermissionToSaveLayout Then Return
            If e.Tool.Key Is m_ribbonSharedGallery.Key Then
                Dim activeItem As Infragistics.Win.UltraWinToolbars.GalleryToolItem
                activeItem = GetGalleryActiveItem(myGallery)
                If activeItem Is Nothing Then Return
                m_galleryActiveToolFromShared = activeItem
                'Show popup
                Dim ctMenu As New ContextMenu()
                ctMenu.MenuItems.Add("&Delete layout", CType(AddressOf SharedGalleryDeleteActiveTool, System.EventHandler))
                ctMenu.MenuItems.Add("&Rename layout", CType(AddressOf SharedGalleryRenameActiveTool, System.EventHandler))
                ctMenu.MenuItems.Add("&Overwrite layout with current data", _
                                     CType(AddressOf SharedGalleryOverwriteActiveTool, System.EventHandler))
                ctMenu.Show(m_frmContainer, m_frmContainer.PointToClient(e.ScreenPoint))
            End If
        End Sub

        ''' <summary>
        ''' Deletion runs asynchronously. The entry disappears only when the callback force-reloads
        ''' the shared gallery after success.
        ''' </summary>
        Private Sub SharedGalleryDeleteActiveTool(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                CurrentLayoutManager.DeleteSharedLayout(CType(m_galleryActiveToolFromShared, KeyedSubObjectBase).Key, _
                                                        AddressOf SaveServerSideLayout_AsyncCommandEnded)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' Checks name clashes against the cached shared dictionary from the last load. The rename
        ''' itself runs asynchronously, and the gallery is refreshed in the callback.
        ''' </summary>
        Private Sub SharedGalleryRenameActiveTool(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                Dim oldLayoutName As String
                oldLayoutName = DirectCast(m_galleryActiveToolFromShared, KeyedSubObjectBase).Key
                Dim newLayoutName As String
                Dim dictLayouts As Dictionary(Of String, DockLayoutItem)
                dictLayouts = CurrentLayoutManager.CurrentLayoutGroup.DictSharedLayout
                Using myForm As frmReplyBox = CreateSharedLayoutNameInputForm()
                    myForm.InputText = oldLayoutName
                    Do
                        If myForm.ShowDialog(m_frmContainer) <> DialogResult.OK Then Return
                        newLayoutName = myForm.InputText
                        If newLayoutName = oldLayoutName Then Return
                        If Not dictLayouts.ContainsKey(newLayoutName) Then Exit Do 'If the layout does not exist, continue
                        If DisplayMessage.Show("The name selected is already in use.  Please select a different name.", _
                                               "Name in use", _
                                               MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Return
                    Loop
                End Using
                CurrentLayoutManager.RenameSharedLayout(CType(m_galleryActiveToolFromShared, KeyedSubObjectBase).Key, _
                                                        newLayoutName, _
                                                        AddressOf SaveServerSideLayout_AsyncCommandEnded)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' Re-saves the current layout under the selected shared name. The gallery reload happens
        ''' in the shared callback once the command succeeds.
        ''' </summary>
        Private Sub SharedGalleryOverwriteActiveTool(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                CurrentLayoutManager.SaveSharedLayout(CType(m_galleryActiveToolFromShared, KeyedSubObjectBase).Key, _
                                                      AddressOf SaveServerSideLayout_AsyncCommandEnded)
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(m_frmContainer, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub

        ''' <summary>
        ''' Hit-tests a screen point: finds the UI element under the point, then returns the first
        ''' gallery item whose drop-down element contains it. Items with no drop-down element are
        ''' skipped, and Nothing is returned when no item matches.
        ''' </summary>
        Private Function GetGalleryToolItemFromScreenPoint(ByVal myToolbar As UltraToolbarsManager, _
                                                           ByVal myGallery As PopupGalleryTool, _
                                                           ByVal myGroup As GalleryToolItemGroup, _
                                                           ByVal screenPoint As Point) As GalleryToolItem
            Dim theUIElement As UIElement
            theUIElement = myToolbar.UIElementFromPoint(screenPoint)
            For Each thisItem As GalleryToolItem In myGallery.Items
                Dim thisGalleryItemElement As UIElement
                thisGalleryItemElement = thisItem.GetUIElement(myGallery, myGroup, GalleryArea.DropDown)
                If Not thisGalleryItemElement Is Nothing Then
                    If theUIElement.IsDescendantOf(thisGalleryItemElement) Then Return thisItem
                End If
            Next
            Return Nothing
        End Function

#End Region

    End Class

End Namespace
