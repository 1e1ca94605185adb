' Builds and manages the ribbon for a CAIRS main form. A ToolHelper collects tool definitions
' group by group, and UltraToolbar pours them into an UltraToolbarsManager that docks within the
' form. On the form path the order is fixed. The ToolHelper caption constructor creates the
' manager and four dock areas and calls BeginInit. InitializeToolbar then sets up docking, adds
' the Action tab, any sub-tabs and the Sharing tab, attaches the dock areas, and ends with EndInit
' and ResumeLayout. Afterwards the class relays ToolClick and tab-selection events, keeps state
' buttons in one option set exclusive, and maps '.ShowItem' keys to their base tools.
Imports System.ComponentModel
Imports System.Reflection
Imports Microsoft.Win32

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports System.Drawing

Imports System.Windows.Forms

Imports Unique.Utilities.Windows.Forms

Imports Unique.CUtil

Imports CAIRS.UI.Utilities

Namespace ControlUtilities
''' <summary>
''' Owns one UltraToolbarsManager and the ToolHelper tied to it, and disposes both together. The
''' form constructor builds a whole ribbon. The manager constructor only wraps an existing manager,
''' leaving m_frm as Nothing, so the form-dependent members do not apply to that instance.
''' </summary>
Public Class UltraToolbar
    Implements IDisposable

    ''' <summary>
    ''' The settings helper must come from the ToolHelper caption constructor, because that
    ''' constructor creates the manager and dock areas and calls BeginInit. InitializeToolbar ends
    ''' that batch initialization and also suspends and resumes the form's layout.
    ''' </summary>
    Public Sub New(ByVal frm As CAIRSMainFormBase, ByVal settings As ToolHelper)
        m_frm = frm

        InitializeToolbar(settings)

    End Sub

    ''' <summary>
    ''' Nothing is built here. A new ToolHelper is bound to the same manager so that its lookup,
    ''' enable and visibility methods, and this class's checked-state members, act on that manager.
    ''' </summary>
    Public Sub New(ByVal toolBar As UltraToolbarsManager)
        m_UltraToolBarManager = toolBar
        m_settings = New ToolHelper(m_UltraToolBarManager)
    End Sub

    ''' <summary>
    ''' Raised for each manager ToolClick that does not come from this class changing a Checked
    ''' value itself. The option-set sync runs first, so handlers already see the updated Checked
    ''' states.
    ''' </summary>
    Public Event ToolClick(ByVal sender As Object, ByVal e As ToolClickEventArgs)

    ''' <summary>
    ''' The order of steps matters. Initialize_Begin binds the manager and suspends layout. The tabs
    ''' are filled next, then the dock areas join the form. Only after that do EndInit and
    ''' ResumeLayout run, which pairs the BeginInit made in the ToolHelper constructor.
    ''' </summary>
    Private Sub InitializeToolbar(ByVal settings As ToolHelper)
        Initialize_Begin(settings)
        InitializeToolbar_InitUltrabar(settings)
        InitializeToolbar_Form(settings)

        ' create the ToolBarManager private field 
        ' so that it does not lose its value
        m_settings = settings

        ' Closes the batch initialization opened in
        ' ToolHelper.InitializeToolbar_InitUltrabar_Begin, after every tab, tool and option set
        ' has been added.
        CType(UltraToolbarsManager1, ISupportInitialize).EndInit()
        m_frm.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow whichever manager is assigned here,
    ''' including the one taken from the helper in Initialize_Begin.
    ''' </summary>
    Private WithEvents m_UltraToolBarManager As UltraToolbarsManager
    Friend ReadOnly Property UltraToolbarsManager1() As UltraToolbarsManager
        Get
            Return m_UltraToolBarManager
        End Get
    End Property

    ''' <summary>
    ''' Binds the helper's manager, configures the dock areas and docking container, and applies the
    ''' logo and the standard fonts before any tab is built.
    ''' </summary>
    Private Sub Initialize_Begin(ByVal settings As ToolHelper)

        ' Suspend layout in the form.  I will resume
        ' at the end of the Initialize method
        m_UltraToolBarManager = settings.UltraToolbarsManager1
        ' Paired with m_frm.ResumeLayout(False) at the end of InitializeToolbar, so adding the
        ' dock areas and tabs does not trigger layouts part way through.
        m_frm.SuspendLayout()

        ' The dock areas are set up after the manager is assigned, because each dock area is
        ' pointed at UltraToolbarsManager1.
        InitializeToolbar_DockAreas(settings)

        ' Dock within container is critical in this sort of architecture because tool bars can be stacked so
        ' they have to know what form is the container - otherwise, you get into 'which form is it?' issues
        UltraToolbarsManager1.DesignerFlags = 1
        UltraToolbarsManager1.DockWithinContainer = m_frm
        ' Limits the container lookup to Form-derived types, matching the form passed as
        ' DockWithinContainer.
        UltraToolbarsManager1.DockWithinContainerBaseType = GetType(Form)

        ' Make unique logo on Ribbon
        UltraToolbarsManager1.Ribbon.ApplicationMenuButtonImage = My.Resources.Images.cairs_logo_sprees___32

        'Set consistent fonts
        Displays.ApplyStandardFont(UltraToolbarsManager1.Ribbon.CaptionAreaAppearance.FontData)
        Displays.ApplyStandardFont(UltraToolbarsManager1.Ribbon.TabAreaAppearance.FontData)
        Displays.ApplyStandardFont(UltraToolbarsManager1.Appearance.FontData)

    End Sub

    ''' <summary>
    ''' Builds every ribbon tab for the form. The standard actions go into the main helper first, so
    ''' the Actions group exists before that helper's tab is built under the key 'Action'. Each
    ''' sub-tab helper then gets its own tab keyed by its RibbonKey, and the Sharing tab comes last.
    ''' Within this class the only caller is InitializeToolbar, which passes the defaults, so all
    ''' three parts always run.
    ''' </summary>
    Private Sub InitializeToolbar_InitUltrabar(ByVal settings As ToolHelper, Optional ByVal ribbonKey As String = "Action", Optional ByVal addStandardActions As Boolean = True, Optional ByVal addExportActions As Boolean = True)
        'Add in the new items
        If addStandardActions Then AddStandardActionsToToolHelper(settings)

        ' The main tab is built once, here, so any group finished on the main helper after this
        ' call never reaches the ribbon.
        InitializeToolbar_InitUltrabar_AddTab(settings, ribbonKey)

        ' Sub-tabs are added in list order after the main tab. Their helpers do not receive the
        ' standard actions, so each sub-tab shows only the groups its own helper finished.
        If settings.ToolHelperSubTabs.Count > 0 Then
            Dim oSubHelper As ToolHelper
            For Each oSubHelper In settings.ToolHelperSubTabs
                InitializeToolbar_InitUltrabar_AddTab(oSubHelper, oSubHelper.RibbonKey)
            Next
        End If

        If addExportActions Then
            ' The Sharing tab is built from a fresh helper, so its key tables are separate from
            ' the main helper's. Any overlap with tools already in the manager is filtered when
            ' AddTab registers the tools.
            Dim tbsSharing As ToolHelper = CreateSharingTabHelper(settings.IncludeXMLExportOption)
            InitializeToolbar_InitUltrabar_AddTab(tbsSharing, tbsSharing.RibbonKey)
        End If
    End Sub

    ''' <summary>
    ''' Turns one helper into a ribbon tab. The helper's finished groups become the tab's groups,
    ''' its popup list is appended to the application menu's left tool area, and its shared 'after'
    ''' tools are registered in the manager's Tools collection. The tab is captioned with the
    ''' helper's FormCaption and keyed by ribbonKey.
    ''' </summary>
    Private Sub InitializeToolbar_InitUltrabar_AddTab(ByVal settings As ToolHelper, ByVal ribbonKey As String)
        Dim ribbonTab As New RibbonTab(ribbonKey, settings.FormCaption)
        ' FinalGroupArray copies the helper's group list as it stands at this moment.
        ribbonTab.Groups.AddRange(settings.FinalGroupArray)
        ' Only tools added with addToMainPopupMenu, and popups made by FinishNewGroupAsPopup, are
        ' in this list. The Sharing helper creates neither, so it adds nothing here.
        UltraToolbarsManager1.Ribbon.ApplicationMenu.ToolAreaLeft.NonInheritedTools.AddRange(settings.FinalPopupArray)
        UltraToolbarsManager1.Ribbon.NonInheritedRibbonTabs.AddRange(New Infragistics.Win.UltraWinToolbars.RibbonTab() {ribbonTab})
        UltraToolbarsManager1.Ribbon.Visible = True

        'Add in the new items
        For Each btnTool As ToolBase In settings.AfterToolsList
            ' Keys already in the manager are skipped. This is how the Sharing tab can reuse keys
            ' such as Print and ExportPDF that the main helper registered first. For such a shared
            ' key, the root tool registered earlier, with its caption and image, stays in the
            ' manager.
            If Not UltraToolbarsManager1.Tools.Exists(btnTool.Key) Then
                UltraToolbarsManager1.Tools.Add(btnTool)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the Sharing tab's helper. It holds PDF, Excel and Print groups of three large buttons
    ''' each, an optional XML group, and a tab-delimited text group. Icons are fetched from
    ''' IconHelper.GetIconFromWindows by file name. In the PDF and Excel groups only the first
    ''' button gets one, and the Print group gets none.
    ''' </summary>
    Private Function CreateSharingTabHelper(ByVal includeXMLExport As Boolean) As ToolHelper
        Dim ths As New ToolHelper("Sharing")

        ' The tab key is ExportTab rather than the default 'Action', so this tab is keyed apart
        ' from the main tab.
        ths.RibbonKey = StandardKeys.ExportTab
        Dim bmpPDF As Bitmap = IconHelper.GetIconFromWindows("file.pdf")
        Dim bmpXLS As Bitmap = IconHelper.GetIconFromWindows("file.xls")

        'begin new group
        ths.BeginNewGroup()
        ' Because the Action helper has usually registered ExportPDF already, AddTab skips this
        ' root tool. The 'Export All' caption then applies only if no earlier helper registered
        ' the key.
        ths.AddButtonTool(StandardKeys.ExportPDF, "Export All", bmpPDF, RibbonToolSize.Large)
        ths.AddButtonTool(StandardKeys.ExportPDFExpanded, "Export Expanded Levels", , RibbonToolSize.Large)
        ths.AddButtonTool(StandardKeys.ExportPDFFlat, "Export Top Level Only", , RibbonToolSize.Large)
        ' Each group key goes into the helper's group Hashtable, so every group key used in this
        ' method must differ.
        ths.FinishNewGroup(StandardKeys.ExportPDFGroup, "PDF Export")

        ths.BeginNewGroup()
        ths.AddButtonTool(StandardKeys.ExportExcel, "Export All", bmpXLS, RibbonToolSize.Large)
        ths.AddButtonTool(StandardKeys.ExportExcelExpanded, "Export Expanded Levels", , RibbonToolSize.Large)
        ths.AddButtonTool(StandardKeys.ExportExcelFlat, "Export Top Level Only", , RibbonToolSize.Large)
        ths.FinishNewGroup(StandardKeys.ExportExcelGroup, "XLS Export")

        ths.BeginNewGroup()
        ths.AddButtonTool(StandardKeys.Print, "Print All", , RibbonToolSize.Large)
        ths.AddButtonTool(StandardKeys.PrintExpanded, "Print Expanded Levels", , RibbonToolSize.Large)
        ths.AddButtonTool(StandardKeys.PrintFlat, "Print Top Level Only", , RibbonToolSize.Large)
        ths.FinishNewGroup(StandardKeys.PrintGroup, "Print")

        ' The XML group is placed between the Print group and the text group only when the form's
        ' helper has IncludeXMLExportOption set.
        If includeXMLExport Then
            ths.BeginNewGroup()
            Dim bmpXML As Bitmap = IconHelper.GetIconFromWindows("file.xml")
            ths.AddButtonTool(StandardKeys.ExportXMLData, "Export", bmpXML, RibbonToolSize.Large)
            ths.FinishNewGroup(StandardKeys.ExportXMLGroup, "Export")
        End If

        ths.BeginNewGroup()
        Dim bmpTXT As Bitmap = IconHelper.GetIconFromWindows("file.txt")
        ths.AddButtonTool(StandardKeys.ExportTabTextData, "Export", bmpTXT, RibbonToolSize.Large)
        ' This group and the XML group share the caption "Export", but their group keys differ, as
        ' FinishNewGroup requires.
        ths.FinishNewGroup(StandardKeys.ExportTabTextGroup, "Export")

        Return ths
    End Function

    ''' <summary>
    ''' Decides whether Delete or Save &amp; New is shown. An explicit flag wins: True hides the
    ''' action and False shows it. With no flag, any FormDisplayOptions value except 1 shows it. For
    ''' example, a helper built with the default 0 shows both actions. One built with 1 shows
    ''' neither unless its flag is explicitly False.
    ''' </summary>
    Private Function ShouldShowAdvancedAction(hideOption As Boolean?, settings As ToolHelper) As Boolean
        Dim blnShowDelete As Boolean = False
        If hideOption.HasValue Then
            ' By having the boolean, the tool has indicated default options
            blnShowDelete = Not hideOption.Value
        Else
            ' By not having a boolean, we will have to use the form display default
            blnShowDelete = settings.FormDisplayOptions <> 1
        End If
        Return blnShowDelete
    End Function

    ''' <summary>
    ''' Fills the main helper with the Actions group, the Help popup, the Print, Excel and PDF popup
    ''' menus, and the quick access toolbar. The Help entries and the quick access items are written
    ''' straight into the manager as it goes. Each BeginNewGroup replaces the pending list, so each
    ''' section is consumed before the next begins, by FinishNewGroup, FinishNewGroupAsPopup or
    ''' CurrentGroupToolArray.
    ''' </summary>
    Private Sub AddStandardActionsToToolHelper(ByVal settings As ToolHelper)
        'begin new group 
        Dim shouldShowSaveAndNoClose As Boolean

        ' Records whether any tool went into the pending Actions group. It decides whether the
        ' group is finished at all and how large Refresh is drawn.
        Dim hasShownAction As Boolean = False
        settings.BeginNewGroup()
        'save and close 
        If Not settings.HideDefaultSaveAndCloseAction.GetValueOrDefault(False) Then
            ' addToMainPopupMenu is True for Save & Close, and for Delete below, so both also
            ' appear in the application menu.
            settings.AddButtonTool(StandardKeys.SaveAndClose, "Save && Close", My.Resources.Images.SaveClose_Standard, RibbonToolSize.Large, True)
            hasShownAction = True
        Else
            ' In this case the flag is True and the plain Save button is left out, both in the
            ' Actions group and on the quick access toolbar further down.
            shouldShowSaveAndNoClose = True
        End If

        ' delete
        If ShouldShowAdvancedAction(settings.HideDefaultDeleteAction, settings) Then
            settings.AddButtonTool(StandardKeys.Delete, "Delete", My.Resources.Images.Delete_Standard, RibbonToolSize.Large, True)
            hasShownAction = True
        End If

        If Not shouldShowSaveAndNoClose Then
            settings.AddButtonTool(StandardKeys.SaveNoClose, "Save", My.Resources.Images.Save_Standard, RibbonToolSize.Default)
            hasShownAction = True
        End If

        If ShouldShowAdvancedAction(settings.HideDefaultSaveAndNewAction, settings) Then
            settings.AddButtonTool(StandardKeys.SaveAndNew, "Save && New", My.Resources.Images.SaveNew_Standard, RibbonToolSize.Default)
            hasShownAction = True
        End If

        'Add refresh
        If Not settings.HideRefreshAction Then
            ' Refresh is large only when it would be alone in the group. For example, with Save &
            ' Close hidden, Save is dropped too. If FormDisplayOptions is also 1 with no explicit
            ' flags, Delete and Save & New stay hidden. Refresh then gets the 32-pixel image at
            ' Large size; otherwise it gets the 16-pixel image at Default size.
            Select Case hasShownAction
                Case True
                    settings.AddButtonTool(StandardKeys.Refresh, "Refresh", My.Resources.Images.Refresh_16, RibbonToolSize.Default)
                Case Else
                    settings.AddButtonTool(StandardKeys.Refresh, "Refresh", My.Resources.Images.Refresh_32, RibbonToolSize.Large)
            End Select
            ' The flag is set whether Refresh ended up large or small, so the group below is
            ' finished whenever Refresh was added.
            hasShownAction = True
        End If

        ' addAsFirstGroup puts Actions ahead of any groups the form finished on this helper
        ' beforehand. When nothing was shown, no group is made, and the pending list is simply
        ' replaced by the next BeginNewGroup.
        If hasShownAction Then settings.FinishNewGroup(StandardKeys.ActionGroup, "Actions", True)

        settings.BeginNewGroup()
        'Add training links

        PopulateHelpLinkList(settings)

        ' HelpLinkList is filled by PopulateHelpLinkList, which adds nothing unless
        ' Main.IsRunning. An empty list means no Help menu at all.
        If settings.HelpLinkList.Count > 0 Then
            'The popup menu is only added if the modal form has any links
            Dim pmHelpMenu As PopupMenuTool = settings.AddPopupMenuTool(StandardKeys.Help, "Help", My.Resources.Images.Help, RibbonToolSize.Default, Nothing, DropDownArrowStyle.Default)

            For Each helpLink As HelpLink In settings.HelpLinkList
                ' Each entry becomes a menu button keyed by HelpLink.Key, which is 'Help-' plus
                ' the URL, with the category shown in brackets after the title. Clicking one
                ' raises the ToolClick event like any other tool.
                settings.AddToolToPopupMenu(pmHelpMenu, helpLink.Key, helpLink.Title & " (" & helpLink.Category.ToString() & ")", , helpLink.Description)
            Next

        End If

        'add all of current groups to the group
        UltraToolbarsManager1.Ribbon.TabItemToolbar.NonInheritedTools.AddRange(settings.CurrentGroupToolArray)

        'Load an icon so that the pdf export are retained even if they are the same icon as export data
        Dim bmpPDF As Bitmap = IconHelper.GetIconFromWindows("file.pdf")
        Dim bmpXLS As Bitmap = IconHelper.GetIconFromWindows("file.xls")

        ' printing 
        settings.BeginNewGroup()

        ' The four print variants are collected here and then wrapped into the Print popup.
        ' popupIndex is used only when addToMainPopupMenu is True, and these calls leave it at its
        ' default False, so none of them enter the application-menu list by themselves.
        settings.BeginNewGroup()
        'Seems that Infragistics has trouble understanding which print button to show large.  This fixes that
        settings.AddButtonTool(StandardKeys.Print, "Print", My.Resources.Images.Printer_32, RibbonToolSize.Large, descriptionOnMenu:="Print the current form", popupIndex:=0)
        settings.AddButtonTool(StandardKeys.PrintFlat, "Print (primary band only)", My.Resources.Images.Printer_32, RibbonToolSize.Large, descriptionOnMenu:="Print the current form", popupIndex:=0)
        settings.AddButtonTool(StandardKeys.PrintExpanded, "Print (expanded bands only)", My.Resources.Images.Printer_32, RibbonToolSize.Large, descriptionOnMenu:="Print the current form", popupIndex:=0)
        settings.AddButtonTool(StandardKeys.PrintSummary, "Print (summary report)", My.Resources.Images.Printer_32, RibbonToolSize.Large, descriptionOnMenu:="Print the current form", popupIndex:=0)
        ' The pending print buttons become a PopupMenuTool under PrintMenu, inserted first in the
        ' application-menu list. The returned tool is the shared 'after' definition, so its small
        ' image set here applies to the menu wherever it appears.
        Dim pm As PopupMenuTool = settings.FinishNewGroupAsPopup(StandardKeys.PrintMenu, "Print", True, False)
        pm.SharedProps.AppearancesSmall.Appearance.Image = My.Resources.Images.Printer_32

        ' export 
        settings.BeginNewGroup()
        ' setSharedImage False puts the Excel icon on this instance only. The root ExportExcel
        ' tool registered from this call has a caption and description but no shared image.
        settings.AddButtonTool(StandardKeys.ExportExcel, "Excel", bmpXLS, RibbonToolSize.Large, descriptionOnMenu:="Export the current form to Excel", setSharedImage:=False)
        settings.AddButtonTool(StandardKeys.ExportExcelFlat, "Excel (primary band only)", bmpXLS, RibbonToolSize.Large)
        settings.AddButtonTool(StandardKeys.ExportExcelExpanded, "Excel (expanded bands only)", bmpXLS, RibbonToolSize.Large)
        settings.AddButtonTool(StandardKeys.ExportExcelSummary, "Excel (summary report)", bmpXLS, RibbonToolSize.Large)
        ' pm is reused for each popup. Each FinishNewGroupAsPopup call closes the pending group,
        ' which is why a BeginNewGroup precedes every section.
        pm = settings.FinishNewGroupAsPopup(StandardKeys.ExportExcelMenu, "Export To Excel", True, False)
        pm.SharedProps.AppearancesSmall.Appearance.Image = bmpXLS


        settings.BeginNewGroup()
        settings.AddButtonTool(StandardKeys.ExportPDF, "PDF", bmpPDF, RibbonToolSize.Large, descriptionOnMenu:="Export the current form to PDF", setSharedImage:=False)
        settings.AddButtonTool(StandardKeys.ExportPDFFlat, "PDF (primary band only)", bmpPDF, RibbonToolSize.Large)
        settings.AddButtonTool(StandardKeys.ExportPDFExpanded, "PDF (expanded bands only)", bmpPDF, RibbonToolSize.Large)
        settings.AddButtonTool(StandardKeys.ExportPDFSummary, "PDF (summary report)", bmpPDF, RibbonToolSize.Large)
        ' Each popup is inserted at index 0, so the last one finished comes first. The
        ' application-menu list ends up as PDF menu, Excel menu, Print menu, then Save & Close and
        ' Delete, which were appended earlier.
        pm = settings.FinishNewGroupAsPopup(StandardKeys.ExportPDFMenu, "Export To PDF", True, False)
        pm.SharedProps.AppearancesSmall.Appearance.Image = bmpPDF

        ' Starts the quick access list. ExportExcel and ExportPDF already have root definitions
        ' from the popups above, so these calls add only instances carrying the small list icons.
        ' The pending key table was reset, so repeating those keys here does not throw.
        settings.BeginNewGroup()
        If Not shouldShowSaveAndNoClose Then
            settings.AddButtonTool(StandardKeys.SaveNoClose, "Save", My.Resources.Images.Save_Standard, RibbonToolSize.Default)
        End If
        Dim bmpXLS_List As Bitmap = IconHelper.GetIconFromWindows("file.xls", True)
        settings.AddButtonTool(StandardKeys.ExportExcel, "Excel", bmpXLS_List, RibbonToolSize.Default, descriptionOnMenu:="Export the current form to Excel")
        Dim bmpPDF_List As Bitmap = IconHelper.GetIconFromWindows("file.pdf", True)
        settings.AddButtonTool(StandardKeys.ExportPDF, "PDF", bmpPDF_List, RibbonToolSize.Default, descriptionOnMenu:="Export the current form to PDF")

        Dim bmpTXT_List As Bitmap = IconHelper.GetIconFromWindows("file.txt", True)
        settings.AddButtonTool(StandardKeys.ExportTab, "Text", bmpTXT_List, RibbonToolSize.Default, descriptionOnMenu:="Export the current form to Tab-Delimited Text")

        ' The form can append its own quick access buttons through this delegate. It runs while
        ' the quick access list is still pending, so tools it adds with the Add methods are
        ' included by the AddRange below. It must not begin or finish a group itself, or that list
        ' would be replaced or set to Nothing.
        If Not settings.AddCustomQuickAccessButtonsPointer Is Nothing Then
            settings.AddCustomQuickAccessButtonsPointer(settings)
        End If


        ' The debug-only buttons go onto the quick access toolbar.
        If Main.DebugMode Then
            settings.AddButtonTool(StandardKeys.DebugShowAllData, "Show Data (debug only)", My.Resources.Images.Sync_911Interface_View_16, RibbonToolSize.Default)
            settings.AddButtonTool(StandardKeys.AddTrainingLink, "Add Training Link (debug only)", My.Resources.Images.Help, RibbonToolSize.Default)
        End If
        ' Every tool pending since the last BeginNewGroup goes onto the quick access toolbar.
        UltraToolbarsManager1.Ribbon.QuickAccessToolbar.NonInheritedTools.AddRange(settings.CurrentGroupToolArray)

        ' The default 'StaySelected' option set is created here with AllowAllUp, so all of its
        ' buttons may be unchecked at once. AddStateButtonTool uses this key unless told
        ' otherwise.
        Dim optGroup As New InfraGistics.Win.UltraWinToolbars.OptionSet(mc_DefaultOptionSet)
        optGroup.AllowAllUp = True
        UltraToolbarsManager1.OptionSets.Add(optGroup)

        ' The extra option-set keys were gathered by AddStateButtonTool. The list is read once
        ' here, so only state buttons added to the helper before the toolbar is built contribute
        ' sets.
        If settings.LstAdditionalOptionSets IsNot Nothing Then
            For Each key In settings.LstAdditionalOptionSets
                Dim strItem As String = key

                optGroup = New InfraGistics.Win.UltraWinToolbars.OptionSet(strItem)
                optGroup.AllowAllUp = True
                UltraToolbarsManager1.OptionSets.Add(optGroup)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Shared by every instance. Nothing means the user has not yet been asked, and the debug
    ''' message keeps showing. After the first prompt it holds True to keep showing or False to
    ''' hide, for the rest of the process.
    ''' </summary>
    Private Shared m_ShowInvalidHelpMessage As Boolean?
    ''' <summary>
    ''' The default option-set key, shared with AddStateButtonTool. UpdateToolCheckedValue also
    ''' treats segmented state-button popup menus as members of this set.
    ''' </summary>
    Private Const mc_DefaultOptionSet As String = "StaySelected"

    ''' <summary>
    ''' Loads the form's training links through TrainingLinksUtility and adds each valid link not
    ''' seen before to the helper. Nothing happens unless Main.IsRunning. Links with invalid URLs
    ''' are dropped, and in debug mode they are also reported. An exception stops the loop and is
    ''' shown in an error form; links added before it remain, and toolbar building carries on.
    ''' </summary>
    Private Sub PopulateHelpLinkList(ByVal settings As ToolHelper)
        If Main.IsRunning Then
            Try
                Dim tblTrainingLinks As New Unique.CAIRS.Common.Schema.InMemory.TrainingLinks
                Dim dvHelpArticles As DataView = TrainingLinksUtility.GetDataViewForHelpKey(m_frm(settings))
                Dim lstAddedKeys As New List(Of String)
                For Each drvHelpArticle As DataRowView In dvHelpArticles
                    ' Column names are resolved through a TrainingLinks schema instance.
                    ' Content_Type is read twice: once parsed into the content-type value, and
                    ' once as raw text that becomes the link's category.
                    Dim newLink As New HelpLink(Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.ParseContentType(Unique.Utilities.StringManip.ObjectToCStr(drvHelpArticle(tblTrainingLinks.Fn(Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.Fields.Content_Type)))), Unique.Utilities.StringManip.ObjectToCStr(drvHelpArticle(tblTrainingLinks.Fn(Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.Fields.Content_Type))), drvHelpArticle(tblTrainingLinks.Fn(Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.Fields.Title)).ToString, drvHelpArticle(tblTrainingLinks.Fn(Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.Fields.URL)).ToString, Unique.Utilities.StringManip.ObjectToCStr(drvHelpArticle(tblTrainingLinks.Fn(Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.Fields.Description))))
                    If Not TrainingLinksUtility.IsValidURL(newLink.Link, Nothing, False, Nothing) Then
                        ' Sometimes, developers copy the wrong value from the Training & Help database.  Add validation to the toolbar for help links and DEBUG errors for quick (ms) debugging
                        If Main.DebugMode AndAlso m_ShowInvalidHelpMessage.GetValueOrDefault(True) Then
                            ' The message repeats for every invalid link until the user answers
                            ' the follow-up prompt, which is asked only once per process.
                            DisplayMessage.ShowMessage(m_frm, "The help link is not a valid URL. Make sure that it is in http://domainname/link format: " & vbCrLf & newLink.ToString & vbCrLf & vbCrLf & "This message is shown only in DEBUG.", "Help Links - Invalid entry", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                            If Not m_ShowInvalidHelpMessage.HasValue Then
                                ' Answering No to "Hide future errors?" stores True, which keeps
                                ' the messages. Answering Yes stores False, which suppresses them.
                                m_ShowInvalidHelpMessage = DisplayMessage.Show("Hide future errors?", "DEBUG - Hide Errors", MessageBoxButtons.YesNo) = DialogResult.No
                            End If
                        End If
                    ElseIf Not lstAddedKeys.Contains(newLink.Key) Then
                        'Duplicate keys often* crash the program.  This might help with that
                        '*Unexplained circumstances but often associated with Infragistics lib
                        settings.AddHelpLink(newLink)
                        ' Keys are 'Help-' plus the URL, so two rows with the same URL but
                        ' different titles keep only the first row.
                        lstAddedKeys.Add(newLink.Key)
                    End If
                Next
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets up the four dock areas created by the ToolHelper and ties each to the manager. The
    ''' sizes fit the 618x415 client size set in InitializeToolbar_Form. The top area is 618x173 at
    ''' the origin. The side areas are 4 wide and run from y 173 down 238 pixels to y 411, where the
    ''' 4-high bottom area starts (411 + 4 = 415). The right area sits at x 614, which is 618 - 4.
    ''' </summary>
    Private Sub InitializeToolbar_DockAreas(ByVal settings As ToolHelper)
        '_FrmGenericEditMain_Toolbars_Dock_Area_Left
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Left
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.ForeColor = System.Drawing.SystemColors.ControlText
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.InitialResizeAreaExtent = 4
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.Location = New System.Drawing.Point(0, 173)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.Name = "settings._FrmGenericEditMain_Toolbars_Dock_Area_Left"
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.Size = New System.Drawing.Size(4, 238)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Left.ToolbarsManager = UltraToolbarsManager1
        '_FrmGenericEditMain_Toolbars_Dock_Area_Right
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Right
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.ForeColor = System.Drawing.SystemColors.ControlText
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.InitialResizeAreaExtent = 4
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.Location = New System.Drawing.Point(614, 173)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.Name = "settings._FrmGenericEditMain_Toolbars_Dock_Area_Right"
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.Size = New System.Drawing.Size(4, 238)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Right.ToolbarsManager = UltraToolbarsManager1
        '_FrmGenericEditMain_Toolbars_Dock_Area_Top
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Top
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.ForeColor = System.Drawing.SystemColors.ControlText
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.Location = New System.Drawing.Point(0, 0)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.Name = "settings._FrmGenericEditMain_Toolbars_Dock_Area_Top"
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.Size = New System.Drawing.Size(618, 173)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Top.ToolbarsManager = UltraToolbarsManager1
        '_FrmGenericEditMain_Toolbars_Dock_Area_Bottom
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.AccessibleRole = System.Windows.Forms.AccessibleRole.Grouping
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(255, Byte), Integer))
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.DockedPosition = Infragistics.Win.UltraWinToolbars.DockedPosition.Bottom
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.ForeColor = System.Drawing.SystemColors.ControlText
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.InitialResizeAreaExtent = 4
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.Location = New System.Drawing.Point(0, 411)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.Name = "settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom"
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.Size = New System.Drawing.Size(618, 4)
        settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom.ToolbarsManager = UltraToolbarsManager1

    End Sub
    ''' <summary>
    ''' Sets the form's scaling and size, adds the four dock areas, and sets the form's name and its
    ''' caption from the helper. Each SetChildIndex call moves an area to index 0. Doing Bottom,
    ''' Top, Right, Left in turn leaves the final order Left, Right, Top, Bottom at indexes 0 to 3,
    ''' ahead of every control already on the form.
    ''' </summary>
    Private Sub InitializeToolbar_Form(ByVal settings As ToolHelper)

        m_frm.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        m_frm.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        m_frm.ClientSize = New System.Drawing.Size(618, 415)

        m_frm.Controls.Add(settings._FrmGenericEditMain_Toolbars_Dock_Area_Left)
        m_frm.Controls.Add(settings._FrmGenericEditMain_Toolbars_Dock_Area_Right)
        m_frm.Controls.Add(settings._FrmGenericEditMain_Toolbars_Dock_Area_Top)
        m_frm.Controls.Add(settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom)
        ' The form is given the name FrmGenericEditMain whatever its actual type.
        m_frm.Name = "FrmGenericEditMain"
        m_frm.Text = settings.FormCaption
        'Make sure the toolstrip is at the bottom
        m_frm.Controls.SetChildIndex(settings._FrmGenericEditMain_Toolbars_Dock_Area_Bottom, 0)
        m_frm.Controls.SetChildIndex(settings._FrmGenericEditMain_Toolbars_Dock_Area_Top, 0)
        m_frm.Controls.SetChildIndex(settings._FrmGenericEditMain_Toolbars_Dock_Area_Right, 0)
        m_frm.Controls.SetChildIndex(settings._FrmGenericEditMain_Toolbars_Dock_Area_Left, 0)
    End Sub

    ''' <summary>
    ''' Nothing when the class is built with the manager constructor.
    ''' </summary>
    Private m_frm As CAIRSMainFormBase
    ''' <summary>
    ''' The helper that built this toolbar, or the one made to wrap a given manager. It is disposed
    ''' together with the manager.
    ''' </summary>
    Private m_settings As ToolHelper
    ''' <summary>
    ''' True while this class sets Checked values itself, so that any ToolClick raised during those
    ''' changes is ignored by the handler below.
    ''' </summary>
    Private m_settingCheckedState As Boolean = False
    Private Sub m_UltraToolBarManager_BeforeToolbarListDropdown(sender As Object, e As BeforeToolbarListDropdownEventArgs) Handles m_UltraToolBarManager.BeforeToolbarListDropdown
        ' Cancelling here means the manager's toolbar-list dropdown never opens.
        e.Cancel = True
    End Sub
    Private Sub UltraToolbarsManager1_ToolClick(sender As System.Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles m_UltraToolBarManager.ToolClick
        'Auto-update the checked state of the option set
        If Not m_settingCheckedState Then
            UpdateToolCheckedValue(ToolResolved(e.Tool))
            RaiseEvent ToolClick(sender, e)
        End If
    End Sub
    Public Event AfterRibbonTabSelected(ByVal sender As Object, ByVal e As RibbonTabEventArgs)

    Private Sub m_UltraToolBarManager_AfterRibbonTabSelected(sender As Object, e As RibbonTabEventArgs) Handles m_UltraToolBarManager.AfterRibbonTabSelected
        ' Relays the manager's tab selection, so forms can react without handling the manager
        ' directly.
        RaiseEvent AfterRibbonTabSelected(sender, e)
    End Sub

    ''' <summary>
    ''' Tool, group and tab keys shared by the ribbon builder and by the forms that handle
    ''' ToolClick. A key must be unique within one pending group and among a helper's group keys,
    ''' because both are tracked in Hashtables whose Add rejects duplicates.
    ''' </summary>
    Public Class StandardKeys
        Public Const SaveAndClose As String = "SaveAndClose"
        Public Const SaveAndNew As String = "SaveAndNew"
        Public Const SaveNoClose As String = "SaveNoClose"
        Public Const Delete As String = "Delete"
        Public Const Close As String = "Close"
        Public Const Refresh As String = "Refresh"
        Public Const Help As String = "Help"
        Public Const Print As String = "Print"
        Public Const PrintGroup As String = "PrintGroup"
        Public Const PrintFlat As String = "PrintFlat"
        Public Const PrintExpanded As String = "PrintExpanded"
        Public Const PrintSummary As String = "PrintSummary"
        Public Const PrintPreview As String = "PrintPreview"
        Public Const PrinterSetup As String = "PrinterSetup"
        Public Const PrintMenu As String = "PrintMenu"
        Public Const ExportTab As String = "ExportTab"
        Public Const ExportExcelMenu As String = "ExportExcelMenu"
        Public Const ExportExcelGroup As String = "ExportExcelGroup"
        Public Const ExportExcel As String = "ExportExcel"
        Public Const ExportExcelFlat As String = "ExportExcelFlat"
        Public Const ExportExcelExpanded As String = "ExportExcelExpanded"
        Public Const ExportExcelSummary As String = "ExportExcelSummary"
        Public Const ExportPDFMenu As String = "ExportPDFMenu"
        Public Const ExportPDFGroup As String = "ExportPDFGroup"
        Public Const ExportPDF As String = "ExportPDF"
        Public Const ExportPDFFlat As String = "ExportPDFFlat"
        Public Const ExportPDFExpanded As String = "ExportPDFExpanded"
        Public Const ExportPDFSummary As String = "ExportPDFSummary"
        Public Const ExportXMLGroup As String = "ExportXMLDataGroup"
        Public Const ExportXMLData As String = "ExportXMLDataKey"
        Public Const ExportTabTextGroup As String = "ExportTabTextDataGroup"
        Public Const ExportTabTextData As String = "ExportTabTextDataKey"
        ''' <summary>
        ''' Same text as the main tab key and ToolHelper's default RibbonKey, but it is used as the
        ''' key of the Actions group.
        ''' </summary>
        Public Const ActionGroup As String = "Action"
        Public Const DebugShowAllData As String = "DebugShowAllData"
        Public Const AddTrainingLink As String = "AddTrainingLink"

        ''' <summary>
        ''' Marks a tool that stands in for another tool. ToolResolved strips this suffix to find
        ''' the base tool. EnableRibbonActionsByGroup leaves a popup's own '&lt;key&gt;.ShowItem'
        ''' entry untouched. For example, 'Zoom.ShowItem' resolves to 'Zoom'.
        ''' </summary>
        Public Const ShowItemSuffix As String = ".ShowItem"

    End Class

    ''' <summary>
    ''' Stages items for one named group of a PopupGalleryTool and writes them in batches.
    ''' AddPendingGalleryItem fills a pending list, and FinalizeAdd pushes that list into the
    ''' gallery and starts a new one. An existing group with the same key is reused rather than
    ''' duplicated.
    ''' </summary>
    Public Class GalleryGroupHelper

        Public Sub New(ByVal ribbonGallery As PopupGalleryTool, groupKey As String, groupCaption As String)
            m_gallery = ribbonGallery
            ' The pending list must exist before any AddPendingGalleryItem call, so it is created
            ' in the constructor as well as after each FinalizeAdd.
            m_groupInGallery = GetGroup(ribbonGallery, groupKey, groupCaption)
            ResetList()
        End Sub
        Private Function GetGroup(ByVal ribbonGallery As PopupGalleryTool, groupkey As String, groupCaption As String) As GalleryToolItemGroup
            If ribbonGallery.Groups.Exists(groupkey) Then
                Return ribbonGallery.Groups(groupkey)
            Else
                Dim group As GalleryToolItemGroup = ribbonGallery.Groups.Add(groupkey)
                group.Text = groupCaption
                Return group
            End If
        End Function

        Public Sub AddPendingGalleryItem(key As String)
            ' With no separate text, the key serves as the caption and as the text drawn into the
            ' placeholder image.
            AddPendingGalleryItem(key, key)
        End Sub

        Private m_lstItems As List(Of UniqueGalleryItem)
        Private m_gallery As InfraGistics.Win.UltraWinToolbars.PopupGalleryTool
        Private m_groupInGallery As GalleryToolItemGroup
        ''' <summary>
        ''' Each gallery image is 64x48. Text-only items are rendered at this size, and UpdateGroup
        ''' sets every item's image area to it.
        ''' </summary>
        Private Const mc_galleryImageWidth As Integer = 64
        Private Const mc_galleryImageHeight As Integer = 48

        Public Sub AddPendingGalleryItem(key As String, text As String, Optional style As System.Drawing.FontStyle = FontStyle.Regular)
            Dim bmp As Bitmap
            ' The caption is rendered into a bitmap so that items without a picture still fill the
            ' image area.
            bmp = Unique.Utilities.ImageHelper.CreateBitmapFromText(text, mc_galleryImageWidth, mc_galleryImageHeight, style)
            AddPendingGalleryItem(key, text, bmp)
        End Sub
        Public Sub AddPendingGalleryItem(key As String, text As String, image As Bitmap)
            Dim gi As New UniqueGalleryItem
            gi.Key = key
            gi.Text = text
            gi.Image = image
            m_lstItems.Add(gi)
        End Sub

        ''' <summary>
        ''' Moves the pending items into the gallery group and starts a new pending list
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub FinalizeAdd()
            ' A new list is created after the push, so the list handed to UpdateGroup is not
            ' touched by later additions.
            UpdateGroup(m_lstItems)
            ResetList()
        End Sub

        Private Sub ResetList()
            m_lstItems = New List(Of UniqueGalleryItem)
        End Sub
        ''' <summary>
        ''' Fills the gallery with the array of items provided
        ''' </summary>
        ''' <param name="lstItems"></param>
        ''' <remarks></remarks>
        Public Sub UpdateGroup(lstItems As List(Of UniqueGalleryItem))
            ' Creates or updates a gallery item for each entry, looked up by its key, then fills
            ' the group. An empty group just receives the keys in list order. A group that already
            ' has items is refreshed by position: slot n takes entry n's key, image and title.
            ' Slots past the end of the list are blanked, so five slots with three entries leave
            ' slots 4 and 5 with no image and an empty title.
            Dim lstValidKeys As New List(Of String)(lstItems.Count)
            For Each gi As UniqueGalleryItem In lstItems
                Dim galleryItem As GalleryToolItem

                Dim exists As Boolean = m_gallery.Items.Exists(gi.Key)
                If exists Then
                    galleryItem = m_gallery.Items(gi.Key)
                Else
                    galleryItem = New GalleryToolItem(gi.Key, gi.Text)
                End If
                ' The image and 64x48 image area are reapplied to items that already exist, so a
                ' repeated key picks up the new picture.
                galleryItem.Settings.Appearance.Image = gi.Image
                galleryItem.Settings.ImageAreaSize =
                    New System.Drawing.Size(mc_galleryImageWidth, mc_galleryImageHeight)
                galleryItem.Settings.TextPlacement = TextPlacement.Top
                If Not exists Then
                    m_gallery.Items.Add(galleryItem)
                End If
                lstValidKeys.Add(gi.Key)
            Next

            ' A count of 0 means the group was just created or is empty, so the keys can be added
            ' directly in order.
            If m_groupInGallery.Items.Count = 0 Then
                m_groupInGallery.Items.AddRange(lstValidKeys.ToArray)
            Else
                ' Every gallery item first gets a new GUID key. While the group has fewer slots
                ' than there are entries, these keys are added to it, so the group grows to at
                ' least the entry count before the positional pass below.
                For Each ti As GalleryToolItem In m_gallery.Items
                    ti.Key = Guid.NewGuid.ToString
                    If m_groupInGallery.Items.Count < lstValidKeys.Count Then
                        If Not m_groupInGallery.Items.Exists(ti.Key) Then
                            m_groupInGallery.Items.Add(ti.Key)
                        End If
                    End If
                Next

                Dim itemId As Integer = 0
                For Each ti As GalleryToolItem In m_groupInGallery.Items
                    Dim gi As UniqueGalleryItem = Nothing
                    ' itemId walks the group's slots in order. Once it passes the last entry, gi
                    ' stays Nothing.
                    If itemId < lstItems.Count Then
                        gi = lstItems(itemId)
                    End If
                    'Items beyond the provided list are cleared
                    If gi Is Nothing Then
                        ti.Settings.Appearance.Image = Nothing
                        ti.Title = String.Empty
                    Else
                        ti.Key = gi.Key
                        ti.Settings.Appearance.Image = gi.Image
                        ti.Title = gi.Text
                    End If
                    itemId = itemId + 1
                Next
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Holder for one pending gallery entry. Key must be unique in the gallery, because UpdateGroup
    ''' looks items up by it.
    ''' </summary>
    Public Class UniqueGalleryItem
        Public Property Key As String
        Public Property Text As String
        Public Property Image As Bitmap
    End Class

    ''' <summary>
    ''' Collects ribbon tool definitions in two layers. 'Before' tools are per-placement instances
    ''' gathered for the group being built, between BeginNewGroup and a Finish call. 'After' tools
    ''' are one shared definition per key, with caption, image and description, later registered in
    ''' the manager. A key may appear in many groups but takes its shared definition from its first
    ''' Add call. The helper also finds, enables and hides tools on the live manager.
    ''' </summary>
    Public Class ToolHelper
        Implements IDisposable

        ''' <summary>
        ''' The pending group's tools and keys. Both are Nothing at first and again after each
        ''' Finish call, so BeginNewGroup must come before any Add method.
        ''' </summary>
        Private m_lstBeforeTools As List(Of ToolBase)
        Private m_hstBeforeKeys As Hashtable
        ''' <summary>
        ''' A buffer of tia tools that are appended to the Infragistics tool list
        ''' </summary>
        ''' <remarks></remarks>
        Private m_lstAfterTools As New List(Of ToolBase)
        ''' <summary>
        ''' As we start adding tools, Infragistic doesn't like seeing a key with a value.  They want every key --once-- so
        '''  we track that here
        ''' </summary>
        ''' <remarks></remarks>
        Private m_hstAfterKeys As New Hashtable
        ''' <summary>
        ''' Suffix for buttons made from data rows in LoadPopupMenuToolWithChildren. Their key is
        ''' '&lt;value&gt;_&lt;menu key&gt;_LISTITEM'.
        ''' </summary>
        Public Const ListItemSuffix = "_LISTITEM"

        ''' <summary>
        ''' Group keys seen so far. Hashtable.Add makes a second FinishNewGroup with the same key
        ''' throw. m_lstGroups below keeps the finished groups in tab order for FinalGroupArray.
        ''' </summary>
        Private m_hstGroups As New Hashtable
        Private m_lstGroups As New List(Of RibbonGroup)
        ''' <summary>
        ''' Top-level entries for the application menu's left tool area, read by FinalPopupArray.
        ''' </summary>
        Private m_lstPopupGroup As New List(Of ToolBase)
        Public FormCaption As String
        ''' <summary>
        ''' Nothing defers to FormDisplayOptions through ShouldShowAdvancedAction. The Save &amp;
        ''' Close flag differs: Nothing there means the action is shown.
        ''' </summary>
        Public HideDefaultDeleteAction As Boolean?
        Public HideDefaultSaveAndNewAction As Boolean?
        Public HideDefaultSaveAndCloseAction As Boolean?
        Public HideRefreshAction As Boolean
        ''' <summary>
        ''' Compared only against 1 in ShouldShowAdvancedAction; any other value shows Delete and
        ''' Save &amp; New unless their flags say otherwise.
        ''' </summary>
        Public FormDisplayOptions As Long
        Public ViewDetailsStateToolKey As String
        ''' <summary>
        ''' Extra option-set keys. This stays Nothing until AddStateButtonTool first sees a
        ''' non-default, non-empty key.
        ''' </summary>
        Private m_lstOptionSets As List(Of String)

        ''' <summary>
        ''' May return Nothing, which AddStandardActionsToToolHelper checks for.
        ''' </summary>
        Public ReadOnly Property LstAdditionalOptionSets() As List(Of String)
            Get
                Return m_lstOptionSets
            End Get
        End Property
        Public Property SubHelpKey As String
        Public Property PrimaryFavoriteGallery As InfraGistics.Win.UltraWinToolbars.PopupGalleryTool
        Public Delegate Sub AddCustomQuickAccessButtonsDelegate(ByVal settings As ToolHelper)
        ''' <summary>
        ''' Optional callback that AddStandardActionsToToolHelper runs while the quick access list
        ''' is still pending.
        ''' </summary>
        Public AddCustomQuickAccessButtonsPointer As AddCustomQuickAccessButtonsDelegate
        ''' <summary>
        ''' The building constructor. It creates a new manager and four dock areas and begins
        ''' initialization, so the helper must then be passed to UltraToolbar's form constructor,
        ''' which ends that initialization. p_formDisplayOptions sets the default visibility of
        ''' Delete and Save &amp; New.
        ''' </summary>
        Public Sub New(ByVal p_formCaption As String, Optional ByVal p_formDisplayOptions As Long = 0)
            FormCaption = p_formCaption
            FormDisplayOptions = p_formDisplayOptions
            InitializeToolbar_InitUltrabar_Begin()
        End Sub

        ''' <summary>
        ''' Wraps an existing manager only. No dock areas are created and no initialization is
        ''' begun, so the Dispose below skips the dock areas.
        ''' </summary>
        Public Sub New(toolbar As UltraToolbarsManager)
            UltraToolbarsManager1 = toolbar
        End Sub
        Friend UltraToolbarsManager1 As UltraToolbarsManager
        Friend _FrmGenericEditMain_Toolbars_Dock_Area_Left As UltraToolbarsDockArea
        Friend _FrmGenericEditMain_Toolbars_Dock_Area_Right As UltraToolbarsDockArea
        Friend _FrmGenericEditMain_Toolbars_Dock_Area_Top As UltraToolbarsDockArea
        Friend _FrmGenericEditMain_Toolbars_Dock_Area_Bottom As UltraToolbarsDockArea

        Private Sub InitializeToolbar_InitUltrabar_Begin()
            UltraToolbarsManager1 = New InfraGistics.Win.UltraWinToolbars.UltraToolbarsManager
            _FrmGenericEditMain_Toolbars_Dock_Area_Left = New UltraToolbarsDockArea
            _FrmGenericEditMain_Toolbars_Dock_Area_Right = New UltraToolbarsDockArea
            _FrmGenericEditMain_Toolbars_Dock_Area_Top = New UltraToolbarsDockArea
            _FrmGenericEditMain_Toolbars_Dock_Area_Bottom = New UltraToolbarsDockArea
            ' BeginInit defers the manager's setup until UltraToolbar.InitializeToolbar calls
            ' EndInit.
            CType(UltraToolbarsManager1, ISupportInitialize).BeginInit()
        End Sub

        Public Sub BeginNewGroup()
            m_lstBeforeTools = New List(Of ToolBase)
            m_hstBeforeKeys = New Hashtable
        End Sub
        ''' <summary>
        ''' Adds a button instance to the pending group and, for a key new to this helper, creates
        ''' its shared definition. It returns that definition on the key's first use and Nothing
        ''' afterwards, so shared properties can only be customised on the first call. The image
        ''' always goes on the instance, and also on the shared definition when setSharedImage is
        ''' True, sharing one Appearance object. Repeating a key inside one pending group makes
        ''' Hashtable.Add throw.
        ''' </summary>
        Public Function AddButtonTool(key As String, caption As String, Optional image As Bitmap = Nothing, Optional sizeOnRibbon As RibbonToolSize = RibbonToolSize.Default, Optional addToMainPopupMenu As Boolean = False, Optional descriptionOnMenu As String = Nothing, Optional isFirstInGroup As Boolean = False, Optional setSharedImage As Boolean = True, Optional popupIndex As Integer = -1) As ButtonTool
            m_hstBeforeKeys.Add(key, key)
            Dim btnBeforeTool As New ButtonTool(key)
            btnBeforeTool.InstanceProps.PreferredSizeOnRibbon = sizeOnRibbon
            btnBeforeTool.InstanceProps.IsFirstInGroup = isFirstInGroup
            Dim appearance As Infragistics.Win.Appearance = Nothing
            If Not image Is Nothing Then
                appearance = New Infragistics.Win.Appearance
                appearance.Image = image
                btnBeforeTool.InstanceProps.AppearancesSmall.Appearance = appearance
            End If
            m_lstBeforeTools.Add(btnBeforeTool)

            'add item to the pop-up menu
            If addToMainPopupMenu Then
                Dim btnPopupTool As New ButtonTool(key)
                ' popupIndex matters only when addToMainPopupMenu is True. An index beyond the
                ' list's count makes List.Insert throw.
                If popupIndex > -1 Then
                    m_lstPopupGroup.Insert(popupIndex, btnPopupTool)
                Else
                    m_lstPopupGroup.Add(btnPopupTool)
                End If

            End If
            If Not m_hstAfterKeys.Contains(key) Then
                m_hstAfterKeys.Add(key, key)
                Dim btnAfterTool As New ButtonTool(key)

                If Not image Is Nothing AndAlso setSharedImage Then
                    btnAfterTool.SharedProps.AppearancesSmall.Appearance = appearance
                End If
                btnAfterTool.SharedProps.Caption = caption
                ' The tooltip is copied from the menu description only when one is given.
                If Not String.IsNullOrEmpty(descriptionOnMenu) Then
                    btnAfterTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
                    'Make the tooltip match the desciption on menu
                    btnAfterTool.SharedProps.ToolTipText = descriptionOnMenu
                End If
                m_lstAfterTools.Add(btnAfterTool)
                Return btnAfterTool
            Else
                Return Nothing
            End If

        End Function
        ''' <summary>
        ''' Same two-layer pattern as AddButtonTool, for a colour picker. Nothing is returned and
        ''' there is no popup-menu option. The description is set on the first use even when it is
        ''' Nothing.
        ''' </summary>
        Public Sub AddColorListTool(key As String, caption As String,
          Optional image As Bitmap = Nothing, Optional sizeOnRibbon As RibbonToolSize = RibbonToolSize.Default,
                                    Optional descriptionOnMenu As String = Nothing)
            m_hstBeforeKeys.Add(key, key)
            Dim btnBeforeTool As New PopupColorPickerTool(key)
            btnBeforeTool.InstanceProps.PreferredSizeOnRibbon = sizeOnRibbon
            m_lstBeforeTools.Add(btnBeforeTool)
            If Not m_hstAfterKeys.Contains(key) Then
                m_hstAfterKeys.Add(key, key)
                Dim btnAfterTool As New PopupColorPickerTool(key)
                If Not image Is Nothing Then
                    Dim appearance As New Infragistics.Win.Appearance
                    appearance.Image = image
                    btnAfterTool.SharedProps.AppearancesSmall.Appearance = appearance
                End If
                btnAfterTool.SharedProps.Caption = caption
                btnAfterTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
                m_lstAfterTools.Add(btnAfterTool)
            End If
        End Sub
        ''' <summary>
        ''' Same two-layer pattern for a font list tool. The image and caption go only on the shared
        ''' definition created by the key's first use.
        ''' </summary>
        Public Sub AddFontListTool(key As String, caption As String,
          Optional image As Bitmap = Nothing, Optional sizeOnRibbon As RibbonToolSize = RibbonToolSize.Default,
                                    Optional descriptionOnMenu As String = Nothing)
            m_hstBeforeKeys.Add(key, key)
            Dim btnBeforeTool As New FontListTool(key)
            btnBeforeTool.InstanceProps.PreferredSizeOnRibbon = sizeOnRibbon
            m_lstBeforeTools.Add(btnBeforeTool)
            If Not m_hstAfterKeys.Contains(key) Then
                m_hstAfterKeys.Add(key, key)
                Dim btnAfterTool As New FontListTool(key)
                If Not image Is Nothing Then
                    Dim appearance As New Infragistics.Win.Appearance
                    appearance.Image = image
                    btnAfterTool.SharedProps.AppearancesSmall.Appearance = appearance
                End If
                btnAfterTool.SharedProps.Caption = caption
                btnAfterTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
                m_lstAfterTools.Add(btnAfterTool)
            End If
        End Sub

        ''' <summary>
        ''' Adds a state button tied to an option set. Keys other than the default and the empty
        ''' string are remembered once each, so AddStandardActionsToToolHelper can create those sets
        ''' with AllowAllUp. An empty key makes a free toggle that UpdateToolCheckedValue ignores.
        ''' For example, two buttons added with 'Zoom' record 'Zoom' once and then act as one
        ''' exclusive group.
        ''' </summary>
        Public Sub AddStateButtonTool(key As String, caption As String, Optional image As Bitmap = Nothing, Optional sizeOnRibbon As RibbonToolSize = RibbonToolSize.Default, Optional descriptionOnMenu As String = Nothing, Optional optionSetKey As String = mc_DefaultOptionSet, Optional addAsCheckbox As Boolean = False)
            If optionSetKey <> mc_DefaultOptionSet AndAlso optionSetKey <> String.Empty Then
                If m_lstOptionSets Is Nothing Then
                    m_lstOptionSets = New List(Of String)
                End If
                If Not m_lstOptionSets.Contains(optionSetKey) Then
                    m_lstOptionSets.Add(optionSetKey)
                End If

            End If
            m_hstBeforeKeys.Add(key, key)
            Dim btnBeforeTool As StateButtonTool
            If optionSetKey <> String.Empty Then
                btnBeforeTool = New StateButtonTool(key, optionSetKey)
            Else
                btnBeforeTool = New StateButtonTool(key)
            End If

            btnBeforeTool.InstanceProps.PreferredSizeOnRibbon = sizeOnRibbon
            ' The checkbox style is applied to both the instance and the shared definition, so it
            ' shows the same way in every place.
            If addAsCheckbox Then btnBeforeTool.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.CheckBox
            m_lstBeforeTools.Add(btnBeforeTool)
            If Not m_hstAfterKeys.Contains(key) Then
                m_hstAfterKeys.Add(key, key)
                Dim btnAfterTool As StateButtonTool
                If optionSetKey <> String.Empty Then
                    btnAfterTool = New StateButtonTool(key, optionSetKey)
                Else
                    btnAfterTool = New StateButtonTool(key)
                End If

                If Not image Is Nothing Then
                    Dim appearance As New Infragistics.Win.Appearance
                    appearance.Image = image
                    btnAfterTool.SharedProps.AppearancesSmall.Appearance = appearance
                End If
                btnAfterTool.SharedProps.Caption = caption
                btnAfterTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
                If addAsCheckbox Then btnAfterTool.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.CheckBox
                m_lstAfterTools.Add(btnAfterTool)
            End If
        End Sub

        ''' <summary>
        ''' Like AddButtonTool, but the instance also carries the caption. The tooltip and menu
        ''' description both come from descriptionOnMenu, and the arrow style is set on the shared
        ''' definition. Returning the shared menu lets callers such as the Help section add children
        ''' with AddToolToPopupMenu.
        ''' </summary>
        Public Function AddPopupMenuTool(key As String, caption As String, Optional image As Bitmap = Nothing, Optional sizeOnRibbon As RibbonToolSize = RibbonToolSize.Default, Optional descriptionOnMenu As String = Nothing, Optional arrowStyle As DropDownArrowStyle = DropDownArrowStyle.Default) As PopupMenuTool
            m_hstBeforeKeys.Add(key, key)
            Dim btnBeforeTool As New PopupMenuTool(key)
            btnBeforeTool.InstanceProps.PreferredSizeOnRibbon = sizeOnRibbon
            btnBeforeTool.SharedProps.Caption = caption
            m_lstBeforeTools.Add(btnBeforeTool)
            If Not m_hstAfterKeys.Contains(key) Then
                m_hstAfterKeys.Add(key, key)
                Dim btnAfterTool As New PopupMenuTool(key)
                If Not image Is Nothing Then
                    Dim appearance As New Infragistics.Win.Appearance
                    appearance.Image = image
                    btnAfterTool.SharedProps.AppearancesSmall.Appearance = appearance
                End If
                btnAfterTool.SharedProps.Caption = caption
                btnAfterTool.SharedProps.ToolTipText = descriptionOnMenu
                btnAfterTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
                ' With SegmentedStateButton the menu joins the default option set in
                ' UpdateToolCheckedValue.
                btnAfterTool.DropDownArrowStyle = arrowStyle
                m_lstAfterTools.Add(btnAfterTool)
                Return btnAfterTool
            End If
            Return Nothing
        End Function
        ''' <summary>
        ''' Adds top level item in cairs like red-dot favorites
        ''' </summary>
        ''' <param name="key"></param>
        ''' <param name="caption"></param>
        ''' <param name="defaultImage">This is shown on the ribbon/toolbar group name button</param>
        ''' <param name="minPreviewColumns"></param>
        ''' <param name="maxPreviewColumns"></param>
        ''' <param name="descriptionOnMenu"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function AddPopupGalleryTool(key As String, caption As String, Optional defaultImage As Bitmap = Nothing, Optional minPreviewColumns As Integer = 3, Optional maxPreviewColumns As Integer = 9, Optional descriptionOnMenu As String = Nothing) As PopupGalleryTool

            ' This method does not record the key in the pending key table, so the duplicate check
            ' made by the other Add methods does not apply to gallery keys.
            Dim btnBeforeTool As New PopupGalleryTool(key)
            btnBeforeTool.SharedProps.Caption = caption
            m_lstBeforeTools.Add(btnBeforeTool)
            If Not m_hstAfterKeys.Contains(key) Then
                m_hstAfterKeys.Add(key, key)
                Dim btnAfterTool As New PopupGalleryTool(key)

                If Not defaultImage Is Nothing Then
                    Dim appearance As New Infragistics.Win.Appearance
                    appearance.Image = defaultImage
                    btnAfterTool.SharedProps.AppearancesSmall.Appearance = appearance
                End If
                btnAfterTool.SharedProps.Caption = caption
                btnAfterTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
                ' MinDropDownColumns reuses minPreviewColumns. With the defaults, the gallery
                ' previews 3 to 9 columns and drops down at least 3 columns wide.
                btnAfterTool.MinPreviewColumns = minPreviewColumns
                btnAfterTool.MaxPreviewColumns = maxPreviewColumns
                btnAfterTool.MinDropDownColumns = minPreviewColumns
                m_lstAfterTools.Add(btnAfterTool)
                Return btnAfterTool
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Rebuilds a popup menu registered in the manager from data rows. Existing children are
        ''' cleared, then one button per row is captioned with the row's valueFieldInData. A 'Manage
        ''' Items...' button keyed by managementAction ends the list. When menuItemData is Nothing,
        ''' it is fetched and, being ByRef, handed back so the caller can reuse it. For example,
        ''' value 'Red' in menu 'Colors' gives the key 'Red_Colors_LISTITEM'.
        ''' </summary>
        Public Sub LoadPopupMenuToolWithChildren(key As String, childrenListAction As String, detailRecordGUID As Guid, valueFieldInData As String, managementAction As String, ByRef menuItemData As DataSet)
            Dim popupMenu As PopupMenuTool = UltraToolbarsManager1.Tools(key)

            popupMenu.Tools.Clear()

            If popupMenu IsNot Nothing Then
                If menuItemData Is Nothing Then
                    menuItemData = GetDataForMenu(childrenListAction, detailRecordGUID)
                End If

                For Each r As DataRow In menuItemData.Tables(0).Rows
                    ' Deleted rows are skipped, because reading their current values would throw.
                    If r.RowState <> DataRowState.Deleted Then
                        AddChildrenToPopupMenu(popupMenu, r(valueFieldInData).ToString & "_" & popupMenu.Key & ListItemSuffix, r(valueFieldInData).ToString)
                    End If
                Next
                AddChildrenToPopupMenu(popupMenu, managementAction, "Manage Items...")
            End If
        End Sub

        ''' <summary>
        ''' Sends a ModelState carrying the list action and a 'GUID' entry through
        ''' WinController.TransferControl, then reads back whatever was stored under 'DataSet'. The
        ''' caller reads Tables(0) of that DataSet.
        ''' </summary>
        Private Function GetDataForMenu(listAction As String, detailRecordGUID As Guid) As DataSet

            'Sets data so that the database finds list items matching that GUID
            Dim ms As New Unique.Utilities.ModelState(listAction)
            ms.HashTable.Add("GUID", detailRecordGUID)
            WinController.TransferControl(ms)
            Return DirectCast(ms.HashTable("DataSet"), DataSet)

        End Function

        ''' <summary>
        ''' Adds a child button to a popup. It first registers a root ButtonTool for the key if the
        ''' manager lacks one, so that AddTool can create an instance of it. A key already in the
        ''' menu is skipped, so a repeated row value produces one entry. The caption goes on
        ''' SharedProps, so it applies to every instance of the key.
        ''' </summary>
        Public Sub AddChildrenToPopupMenu(popupMenu As PopupMenuTool, key As String, caption As String)
            If popupMenu.Tools.Contains(key) Then
                Exit Sub
            End If
            Dim btnTool As New InfraGistics.Win.UltraWinToolbars.ButtonTool(key)
            If Not ToolBarMngrContainsKey(UltraToolbarsManager1, key) Then
                UltraToolbarsManager1.Tools.Add(btnTool)
            End If
            Dim btTool As ButtonTool = popupMenu.Tools.AddTool(key)
            btTool.SharedProps.Caption = caption
        End Sub

        ''' <summary>
        ''' Linear scan of the manager's root tools by key.
        ''' </summary>
        Private Function ToolBarMngrContainsKey(toolBarMngr As UltraToolbarsManager, key As String) As Boolean
            For Each tl As ToolBase In toolBarMngr.Tools
                If tl.Key = key Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the existing child when the key is already in the menu. Otherwise it registers
        ''' the popup in the manager if needed, then always adds a new root ButtonTool for the key.
        ''' The key must therefore not already be a root tool. The help links meet this through the
        ''' key check in PopulateHelpLinkList.
        ''' </summary>
        Public Function AddToolToPopupMenu(popupMenu As PopupMenuTool, key As String, caption As String, Optional image As Bitmap = Nothing, Optional descriptionOnMenu As String = Nothing) As ToolBase
            If popupMenu.Tools.Contains(key) Then
                Return popupMenu.Tools(key)
            End If
            If Not UltraToolbarsManager1.Tools.Contains(popupMenu) Then
                UltraToolbarsManager1.Tools.Add(popupMenu)
            End If
            Dim btnTool As New InfraGistics.Win.UltraWinToolbars.ButtonTool(key)
            UltraToolbarsManager1.Tools.Add(btnTool)
            Dim btTool As ButtonTool = popupMenu.Tools.AddTool(key)
            If Not image Is Nothing Then
                Dim ia As New InfraGistics.Win.Appearance
                ia.Image = image
                btTool.SharedProps.AppearancesSmall.Appearance = ia
            End If
            btTool.SharedProps.Caption = caption
            btTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
            Return btTool
        End Function

        ''' <summary>
        ''' Same as AddToolToPopupMenu, but the root tool is a checkbox-style StateButtonTool with
        ''' no option set. The initial Checked value is set on the returned instance.
        ''' </summary>
        Public Function AddCheckboxToolToPopupMenu(popupMenu As PopupMenuTool, key As String, caption As String, Optional image As Bitmap = Nothing, Optional descriptionOnMenu As String = Nothing, Optional checked As Boolean = False) As ToolBase
            If popupMenu.Tools.Contains(key) Then
                Return popupMenu.Tools(key)
            End If
            If Not UltraToolbarsManager1.Tools.Contains(popupMenu) Then
                UltraToolbarsManager1.Tools.Add(popupMenu)
            End If
            Dim sbt As New InfraGistics.Win.UltraWinToolbars.StateButtonTool(key)
            sbt.ToolbarDisplayStyle = StateButtonToolbarDisplayStyle.CheckBox
            UltraToolbarsManager1.Tools.Add(sbt)
            Dim sbtTool As StateButtonTool = popupMenu.Tools.AddTool(key)
            If Not image Is Nothing Then
                Dim ia As New InfraGistics.Win.Appearance
                ia.Image = image
                sbtTool.SharedProps.AppearancesSmall.Appearance = ia
            End If
            sbtTool.SharedProps.Caption = caption
            sbtTool.SharedProps.DescriptionOnMenu = descriptionOnMenu
            sbtTool.Checked = checked
            Return sbtTool
        End Function

        ''' <summary>
        ''' Looks the name up first as a group on the first ribbon tab, then as a popup menu among
        ''' the manager's root tools. A name matching neither, or a root tool that is not a popup
        ''' menu, changes nothing. Groups on other tabs are not found by name.
        ''' </summary>
        Public Sub EnableRibbonActionsByGroup(groupName As String, enableActions As Boolean, ParamArray menuKeysToIgnore As String())
            With UltraToolbarsManager1
                If .Ribbon.Tabs(0).Groups.Exists(groupName) Then
                    Dim group As RibbonGroup = .Ribbon.Tabs(0).Groups(groupName)
                    EnableRibbonActionsByGroup(group, enableActions, menuKeysToIgnore)
                ElseIf .Tools.Exists(groupName) Then
                    Dim tool As ToolBase = .Tools(groupName)
                    If TypeOf (tool) Is PopupMenuTool Then
                        EnableRibbonActionsByGroup(DirectCast(tool, PopupMenuTool), enableActions, menuKeysToIgnore)
                    End If
                End If
            End With
        End Sub

        Public Sub EnableRibbonActionsByGroup(group As RibbonGroup, enableActions As Boolean, ParamArray menuKeysToIgnore As String())
            Dim toolCollection As ToolsCollection = group.Tools
            EnableRibbonActionsByGroup(toolCollection, enableActions, String.Empty, menuKeysToIgnore)
        End Sub

        ''' <summary>
        ''' If the popup holds its own '&lt;key&gt;.ShowItem' entry, that entry is added to the keys
        ''' to skip, so it keeps its current Enabled state.
        ''' </summary>
        Public Sub EnableRibbonActionsByGroup(group As PopupMenuTool, enableActions As Boolean, ParamArray menuKeysToIgnore As String())
            Dim toolCollection As ToolsCollection = group.Tools
            Dim strKey As String = group.Key & StandardKeys.ShowItemSuffix
            If Not toolCollection.Exists(strKey) Then strKey = String.Empty
            EnableRibbonActionsByGroup(toolCollection, enableActions, strKey, menuKeysToIgnore)
        End Sub

        ''' <summary>
        ''' Builds the set of keys to skip from menuKeysToIgnore plus ignoreKey, dropping empty
        ''' strings, then sets Enabled on every other tool. A key repeated within menuKeysToIgnore
        ''' makes Hashtable.Add throw. Enabled is a shared property, so a change here applies to
        ''' every instance of that key, including menus and the quick access toolbar.
        ''' </summary>
        Private Sub EnableRibbonActionsByGroup(allTools As ToolsCollection, enableActions As Boolean, ignoreKey As String, ParamArray menuKeysToIgnore As String())
            Dim hshIgnoreKeys As New Hashtable
            For Each toolKey As String In menuKeysToIgnore
                If toolKey <> String.Empty Then
                    hshIgnoreKeys.Add(toolKey, toolKey)
                End If
            Next
            If ignoreKey <> String.Empty Then
                If Not hshIgnoreKeys.Contains(ignoreKey) Then
                    hshIgnoreKeys.Add(ignoreKey, ignoreKey)
                End If
            End If

            For Each tl As ToolBase In allTools
                If Not hshIgnoreKeys.Contains(tl.Key) Then
                    tl.SharedProps.Enabled = enableActions
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only the first ribbon tab is searched.
        ''' </summary>
        Public Sub EnableToolItemInGroup(groupName As String, toolKey As String, enableItem As Boolean)
            EnableToolItemInGroup(UltraToolbarsManager1.Ribbon.Tabs(0), groupName, toolKey, enableItem)
        End Sub

        ''' <summary>
        ''' Does nothing when the tab has no group with that name.
        ''' </summary>
        Public Sub EnableToolItemInGroup(tab As RibbonTab, groupName As String, toolKey As String, enableItem As Boolean)
            Dim strGroupName As String = String.Empty
            Dim group As RibbonGroup
            Dim allTools As ToolsCollection
            If tab.Groups.Exists(groupName) Then
                group = tab.Groups(groupName)
                allTools = group.Tools
            Else
                Exit Sub
            End If
            EnableToolItemInCollection(allTools, toolKey, enableItem)
        End Sub

        ''' <summary>
        ''' Applies to every classic toolbar in the manager, not to ribbon groups. Returns True if
        ''' the key was found in at least one of them; for example, a key present in one of three
        ''' toolbars gives True. With changeVisibleInstead set, Visible changes instead of Enabled.
        ''' </summary>
        Public Function EnableToolItemInToolbars(toolKey As String, enableItem As Boolean, Optional changeVisibleInstead As Boolean = False) As Boolean
            With UltraToolbarsManager1
                Dim bolEnabled As Boolean = False
                Dim toolBar As Infragistics.Win.UltraWinToolbars.UltraToolbar
                For Each toolBar In .Toolbars
                    Dim bolCurrentEnabled = EnableToolItemInCollection(toolBar.Tools, toolKey, enableItem, changeVisibleInstead)
                    bolEnabled = bolCurrentEnabled OrElse bolEnabled
                Next
                Return bolEnabled
            End With
        End Function

        ''' <summary>
        ''' Sets Enabled, or Visible, on every matching tool. The function's name serves as its
        ''' result variable, which starts as False and becomes True on the first match.
        ''' </summary>
        Friend Function EnableToolItemInCollection(allTools As ToolsCollection, toolKey As String, enableItem As Boolean, Optional changeVisibleInstead As Boolean = False) As Boolean
            For Each tl As ToolBase In allTools
                If tl.Key = toolKey Then
                    If changeVisibleInstead Then
                        tl.SharedProps.Visible = enableItem
                    Else
                        tl.SharedProps.Enabled = enableItem
                    End If

                    EnableToolItemInCollection = True
                End If
            Next
        End Function

        Public Function FindToolItemInToolbar(toolKey As String) As ToolBase
            With UltraToolbarsManager1
                Dim toolFound As ToolBase = Nothing
                Dim toolBar As Infragistics.Win.UltraWinToolbars.UltraToolbar
                For Each toolBar In .Toolbars
                    toolFound = FindToolItemCollection(toolBar.Tools, toolKey)
                Next
                Return toolFound
            End With
        End Function

        ''' <summary>
        ''' Searches the manager's root tools, which hold one shared definition per key, rather than
        ''' the tools placed in ribbon groups.
        ''' </summary>
        Public Function FindToolItemInRibbon(toolKey As String) As ToolBase
            With UltraToolbarsManager1
                For Each tl As ToolBase In .Tools
                    If tl.Key = toolKey Then
                        Return tl
                    End If
                Next
                Return Nothing
            End With
        End Function

        ''' <summary>
        ''' Returns the first tool in the collection with the key, or Nothing.
        ''' </summary>
        Public Function FindToolItemCollection(allTools As ToolsCollection, toolKey As String) As ToolBase
            For Each tl As ToolBase In allTools
                If tl.Key = toolKey Then
                    Return tl
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Turns the pending tools into a RibbonGroup, appended or, with addAsFirstGroup, placed
        ''' first. The pending list is then set to Nothing. The group reaches the ribbon only when
        ''' AddTab reads FinalGroupArray, so the form must finish its groups before the toolbar is
        ''' built.
        ''' </summary>
        Public Sub FinishNewGroup(groupKey As String, caption As String, Optional addAsFirstGroup As Boolean = False)
            Dim group As New RibbonGroup(groupKey, caption)
            m_hstGroups.Add(groupKey, groupKey)
            If addAsFirstGroup Then
                m_lstGroups.Insert(0, group)
            Else
                m_lstGroups.Add(group)
            End If

            group.Tools.AddRange(ToolsToArray(m_lstBeforeTools))
            m_lstBeforeTools = Nothing
            m_hstBeforeKeys = Nothing
        End Sub

        ''' <summary>
        ''' Wraps the pending tools in a popup menu. One instance goes into the application-menu
        ''' list, and a shared PopupMenuTool holding the pending tools joins the 'after' list and is
        ''' returned. The key is stored with Hashtable.Add, so reusing a key already given to an Add
        ''' method or an earlier popup throws.
        ''' </summary>
        Public Function FinishNewGroupAsPopup(groupKey As String, caption As String, Optional addAsFirstPopup As Boolean = False, Optional isFirstInGroup As Boolean = False) As PopupMenuTool
            Dim pmiAction As New PopupMenuTool(groupKey)
            If isFirstInGroup Then pmiAction.InstanceProps.IsFirstInGroup = isFirstInGroup
            If addAsFirstPopup Then
                m_lstPopupGroup.Insert(0, pmiAction)
            Else
                m_lstPopupGroup.Add(pmiAction)
            End If
            m_hstAfterKeys.Add(groupKey, groupKey)
            Dim btnAfterTool As New PopupMenuTool(groupKey)
            btnAfterTool.SharedProps.Caption = caption
            If Not m_lstBeforeTools Is Nothing Then
                btnAfterTool.Tools.AddRange(ToolsToArray(m_lstBeforeTools))
            End If

            m_lstAfterTools.Add(btnAfterTool)
            m_lstBeforeTools = Nothing
            m_hstBeforeKeys = Nothing
            Return btnAfterTool

        End Function
        ''' <summary>
        ''' Sends the pending tools straight to a classic toolbar rather than a ribbon group; no
        ''' group record is kept.
        ''' </summary>
        Public Sub FinishNewGroupAsToolbarItems(toolBar As Infragistics.Win.UltraWinToolbars.UltraToolbar)
            toolBar.NonInheritedTools.AddRange(ToolsToArray(m_lstBeforeTools))
            m_lstBeforeTools = Nothing
            m_hstBeforeKeys = Nothing
        End Sub
        ''' <summary>
        ''' An empty list gives a zero-length array, because the upper bound is -1. A list that is
        ''' Nothing throws, which is why CurrentGroupToolArray needs an open group.
        ''' </summary>
        Private Function ToolsToArray(lstTools As List(Of ToolBase)) As ToolBase()
            Dim tlList(lstTools.Count - 1) As ToolBase
            lstTools.CopyTo(tlList)
            Return tlList
        End Function

        Friend Function FinalToolArray() As ToolBase()
            Return ToolsToArray(m_lstAfterTools)
        End Function
        ''' <summary>
        ''' Reads the open pending group without closing it. AddStandardActionsToToolHelper uses it
        ''' for the tab item toolbar and the quick access toolbar.
        ''' </summary>
        Friend Function CurrentGroupToolArray() As ToolBase()
            Return ToolsToArray(m_lstBeforeTools)
        End Function
        Friend Function FinalGroupArray() As RibbonGroup()
            Return GroupToArray(m_lstGroups)
        End Function
        Friend Function FinalPopupArray() As ToolBase()
            Return ToolsToArray(m_lstPopupGroup)
        End Function

        Private Function GroupToArray(lstGroup As List(Of RibbonGroup)) As RibbonGroup()
            Dim grList(lstGroup.Count - 1) As RibbonGroup
            lstGroup.CopyTo(grList)
            Return grList
        End Function

        ''' <summary>
        ''' Uses the default Group property, so only groups on the first tab are found. A missing
        ''' group or item is ignored.
        ''' </summary>
        Public Sub SetItemVisibility(groupName As String, itemKey As String, isVisible As Boolean)
            Dim groupChanged As RibbonGroup = Me.Group(groupName)
            If groupChanged Is Nothing Then
                Exit Sub
            End If
            If Not groupChanged.Tools.Exists(itemKey) Then
                Exit Sub
            End If
            groupChanged.Tools(itemKey).SharedProps.Visible = isVisible
        End Sub
        Public Sub HideGroup(groupName As String)
            SetGroupVisibility(groupName, False)
        End Sub
        Public Sub ShowGroup(groupName As String)
            SetGroupVisibility(groupName, True)
        End Sub

        ''' <summary>
        ''' Only the first ribbon tab is searched, and an unknown name changes nothing.
        ''' </summary>
        Public Sub SetGroupVisibility(groupName As String, isVisible As Boolean)
            With UltraToolbarsManager1
                Dim tab As RibbonTab = .Ribbon.Tabs(0)
                If tab.Groups.Exists(groupName) Then
                    Dim group = tab.Groups(groupName)
                    group.Visible = isVisible
                End If
            End With
        End Sub

        ''' <summary>
        ''' Returns the helper's own list, which AddTab registers into the manager.
        ''' </summary>
        Public ReadOnly Property AfterToolsList() As List(Of ToolBase)
            Get
                Return m_lstAfterTools
            End Get
        End Property

        ''' <summary>
        ''' Default property, so helper("Action") returns the Actions group on the first tab, or
        ''' Nothing when there is no such group.
        ''' </summary>
        Default Public ReadOnly Property Group(groupName As String) As RibbonGroup
            Get
                With UltraToolbarsManager1
                    Dim tab As RibbonTab = .Ribbon.Tabs(0)
                    If tab.Groups.Exists(groupName) Then
                        Return tab.Groups(groupName)
                    Else
                        Return Nothing
                    End If
                End With
            End Get
        End Property

        ''' <summary>
        ''' Helpers for extra ribbon tabs. Each one is turned into its own tab, keyed by that
        ''' helper's RibbonKey.
        ''' </summary>
        Private m_toolHelperSubTabs As New List(Of ToolHelper)
        Private m_includeXMLExportOption As Boolean
        ''' <summary>
        ''' Defaults to "Action", the same text as the main tab key, so sub-tab helpers need their
        ''' own value.
        ''' </summary>
        Private m_ribbonKey As String = StandardKeys.ActionGroup

        Public ReadOnly Property ToolHelperSubTabs() As List(Of ToolHelper)
            Get
                Return m_toolHelperSubTabs
            End Get
        End Property
        Public Property IncludeXMLExportOption As Boolean
            Get
                Return m_includeXMLExportOption
            End Get
            Set(value As Boolean)
                m_includeXMLExportOption = value
            End Set
        End Property
        Public Property RibbonKey As String
            Get
                Return m_ribbonKey
            End Get
            Set(value As String)
                m_ribbonKey = value
            End Set
        End Property
        Private m_lstHelpLinks As List(Of HelpLink)

        ''' <summary>
        ''' Created on first read, so callers never receive Nothing.
        ''' </summary>
        Public ReadOnly Property HelpLinkList As List(Of HelpLink)
            Get
                If m_lstHelpLinks Is Nothing Then
                    m_lstHelpLinks = New List(Of HelpLink)
                End If
                Return m_lstHelpLinks
            End Get
        End Property

        Public Sub AddHelpLink(p_contentType As Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.ContentType, p_category As String, p_title As String, p_link As String, p_description As String)
            AddHelpLink(New HelpLink(p_contentType, p_category, p_title, p_link, p_description))
        End Sub

        Public Sub AddHelpLink(p_helpLink As HelpLink)
            HelpLinkList.Add(p_helpLink)
        End Sub

        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' disposedValue is set before any cleanup, so a second call does nothing even if the
            ' first one failed part way.
            If Not Me.disposedValue Then
                disposedValue = True
                If disposing Then
                    If _FrmGenericEditMain_Toolbars_Dock_Area_Top IsNot Nothing Then _FrmGenericEditMain_Toolbars_Dock_Area_Top.Dispose()
                    If _FrmGenericEditMain_Toolbars_Dock_Area_Right IsNot Nothing Then _FrmGenericEditMain_Toolbars_Dock_Area_Right.Dispose()
                    If _FrmGenericEditMain_Toolbars_Dock_Area_Left IsNot Nothing Then _FrmGenericEditMain_Toolbars_Dock_Area_Left.Dispose()
                    If _FrmGenericEditMain_Toolbars_Dock_Area_Bottom IsNot Nothing Then _FrmGenericEditMain_Toolbars_Dock_Area_Bottom.Dispose()
                    If UltraToolbarsManager1 IsNot Nothing Then
                        ' Removes, from the static SystemEvents.UserPreferenceChanged event,
                        ' handlers bound to this manager's OnUserPreferenceChanged method. A
                        ' static event keeps its handlers' targets reachable, so a handler left
                        ' there would keep the manager alive. The delegate is built by method name
                        ' and would throw if the manager had no such method. Each entry is removed
                        ' both through RemoveEventHandler and through the event's remove accessor.
                        Dim UserPreferenceChanged As EventInfo = GetType(SystemEvents).GetEvent("UserPreferenceChanged")
                        Dim UserPreferenceHandlerRemover As MethodInfo = UserPreferenceChanged.GetRemoveMethod(True)
                        Dim UserPreferenceDelegate As UserPreferenceChangedEventHandler = TryCast([Delegate].CreateDelegate(GetType(UserPreferenceChangedEventHandler), UltraToolbarsManager1, "OnUserPreferenceChanged"), UserPreferenceChangedEventHandler)
                        For Each Handler As [Delegate] In UserPreferenceDelegate.GetInvocationList()
                            UserPreferenceChanged.RemoveEventHandler(Nothing, Handler)
                            UserPreferenceHandlerRemover.Invoke(Nothing, New System.[Object]() {Handler})
                        Next
                        ' The manager is disposed last, after the dock areas and after its
                        ' system-event handler is detached.
                        UltraToolbarsManager1.Dispose()
                    End If

                End If
            End If
        End Sub

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class
    ''' <summary>
    ''' One training link. Its Key, 'Help-' plus the URL, is the tool key of its Help menu entry, so
    ''' two links count as the same tool exactly when their URLs match.
    ''' </summary>
    Public Class HelpLink

        Private m_contentType As Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.ContentType
        Private m_Title As String
        Private m_link As String
        Private m_description As String
        Private m_Category As String

        Public Sub New(p_contentType As Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.ContentType, p_category As String, p_title As String, p_link As String, p_description As String)
            ContentType = p_contentType
            Category = p_category
            Title = p_title
            Link = p_link
            Description = p_description
        End Sub

        Public Property ContentType As Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.ContentType
            Get
                Return m_contentType
            End Get
            Set(value As Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.ContentType)
                m_contentType = value
            End Set
        End Property
        Public Property Title As String
            Get
                Return m_Title
            End Get
            Set(value As String)
                m_Title = value
            End Set
        End Property
        Public Property Link As String
            Get
                Return m_link
            End Get
            Set(value As String)
                m_link = value
            End Set
        End Property
        Public Property Description As String
            Get
                Return m_description
            End Get
            Set(value As String)
                m_description = value
            End Set
        End Property
        Public ReadOnly Property Key As String
            Get
                ' Derived from Link each time it is read, so changing Link changes the key.
                Return "Help-" + Link
            End Get
        End Property
        Public Property Category As String
            Get
                Return m_Category
            End Get
            Set(value As String)
                m_Category = value
            End Set
        End Property
        Public Overrides Function ToString() As String
            ' Multi-line text used in the debug message for an invalid link.
            Return "Category: " & Category & vbCrLf & "Title: " & Title & vbCrLf & "Link: " & Link & vbCrLf & "Description: " & Description
        End Function

    End Class

#Region " IDisposable Support "

    ''' <summary>
    ''' A call to GC.SuppressFinalize(this) tells the GC not to call the objects finalize (destructor)
    ''' method since the object has already been disposed (finalization is supported by 2 entities: Dispose
    ''' and the CLR).
    ''' The class decides in its Dispose() method which of these two methods is doing to run the class object's
    ''' finalization code.  The default implementation is to say that once the object has been disposed by Dispose(),
    ''' in other words, once the consumer of the class object has said "can't use this object", the finalization code
    ''' is to let the object be and not finalize and waste CPU cycles trying to clean up an object that has already
    ''' been cleaned up.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the manager and then the helper; the helper's own Dispose handles the dock
        ' areas.
        If Not Me.disposedValue Then
            Me.disposedValue = True
            If disposing Then
                ' The following code is to call Dispose
                ' on managed resources
                m_UltraToolBarManager.Dispose()
                m_settings.Dispose()
            End If
        End If
    End Sub

    Private disposedValue As Boolean

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Switches a ribbon action between a checked and unchecked state
    ''' </summary>
    ''' <param name="currentTool"></param>
    ''' <remarks></remarks>
    Public Sub UpdateToolCheckedValue(currentTool As ToolBase)
        'Prevent recursive calls
        Static m_inMethod As Boolean
        ' m_inMethod is a Static local, kept per instance across calls, so a Checked change that
        ' re-enters this method returns at once.
        If m_inMethod Then Exit Sub
        m_inMethod = True
        Try
            ' A tool is switchable when it is a StateButtonTool with a non-empty option set, or a
            ' popup menu with a segmented state-button arrow, which counts as part of the default
            ' set. Every root tool in the same set is then checked only when its key equals the
            ' clicked key. For example, clicking B among A, B and C leaves A and C unchecked and B
            ' checked, even if the click had just unchecked B.
            Dim blnIsSwitchable As Boolean = False
            Dim strOptionSetKey As String
            If TypeOf (currentTool) Is StateButtonTool Then
                strOptionSetKey = DirectCast(currentTool, StateButtonTool).OptionSetKey
                'Only state buttons with a key can be checked values
                If strOptionSetKey <> String.Empty Then
                    blnIsSwitchable = True
                End If
            ElseIf TypeOf (currentTool) Is PopupMenuTool Then
                strOptionSetKey = mc_DefaultOptionSet
                Dim ptPopup As PopupMenuTool = currentTool
                If ptPopup.DropDownArrowStyleResolved = DropDownArrowStyle.SegmentedStateButton Then
                    blnIsSwitchable = True
                End If
            Else
                strOptionSetKey = String.Empty
                blnIsSwitchable = False
            End If

            If Not blnIsSwitchable Then Exit Sub
            ' Walks the manager's root tools, so members of the option set are found wherever
            ' their instances are placed.
            Dim trOther As ToolEnumerator = m_UltraToolBarManager.Tools.GetEnumerator
            Do While trOther.MoveNext
                Dim trCurrent As ToolBase = trOther.Current
                If TypeOf (trCurrent) Is StateButtonTool Then
                    Dim stToolPlaceHolder As StateButtonTool = trCurrent
                    If stToolPlaceHolder.OptionSetKey <> String.Empty AndAlso stToolPlaceHolder.OptionSetKey = strOptionSetKey Then
                        ' Set before each change so the ToolClick it may raise is ignored by the
                        ' handler. The Finally clears it along with m_inMethod.
                        m_settingCheckedState = True
                        stToolPlaceHolder.Checked = (trCurrent.Key = currentTool.Key)
                    End If
                ElseIf TypeOf (trCurrent) Is PopupMenuTool Then
                    ' Segmented popup menus take part only when the clicked tool belongs to the
                    ' default set, because they have no option-set key of their own.
                    If strOptionSetKey = mc_DefaultOptionSet Then
                        Dim pmBtn As PopupMenuTool = trCurrent
                        If pmBtn.DropDownArrowStyleResolved = DropDownArrowStyle.SegmentedStateButton Then
                            m_settingCheckedState = True
                            pmBtn.Checked = (trCurrent.Key = currentTool.Key)
                        End If
                    End If
                End If
            Loop
        Finally
            m_inMethod = False
            m_settingCheckedState = False
        End Try
    End Sub
    Public Sub UpdateToolCheckedValue(toolKey As String)
        ' Throws when no tool has the key, because throwErrorIfToolMissing is True.
        UpdateToolCheckedValue(ToolResolved(toolKey, True))
    End Sub
    Public Sub SetToolCheckedState(toolKey As String, isChecked As Boolean)
        SetToolCheckedState(ToolResolved(toolKey, True), isChecked)
    End Sub
    ''' <summary>
    ''' Only StateButtonTools are changed; other tool types are ignored. Checking a tool also
    ''' unchecks the rest of its option set through UpdateToolCheckedValue, while unchecking changes
    ''' only this tool.
    ''' </summary>
    Public Sub SetToolCheckedState(currentTool As ToolBase, isChecked As Boolean)
        If TypeOf (currentTool) Is StateButtonTool Then
            Dim sb As StateButtonTool = currentTool
            Try
                m_settingCheckedState = True
                sb.Checked = isChecked
                If isChecked Then
                    UpdateToolCheckedValue(currentTool)
                End If
            Finally
                m_settingCheckedState = False
            End Try

        End If
    End Sub

    Public Function GetToolCheckedState(toolKey As String) As Boolean
        Return GetToolCheckedState(ToolResolved(toolKey, True))
    End Function
    Public Function GetToolCheckedState(currentTool As ToolBase) As Boolean
        Dim sb As StateButtonTool = TryCast(currentTool, StateButtonTool)
        ' Any tool that is not a StateButtonTool, or Nothing, throws ApplicationException.
        If sb Is Nothing Then Throw New ApplicationException("Cannot get the checked state of a ribbon button tool that is not a StateButtonTool.")
        Return sb.Checked
    End Function

    ''' <summary>
    ''' Maps a '.ShowItem' tool to the tool in the same manager whose key is the same without the
    ''' suffix. If the suffix is absent or no such tool exists, the tool itself is returned. For
    ''' example, 'Zoom.ShowItem' is 13 characters and the suffix is 9, so Left keeps 4 characters
    ''' and gives 'Zoom'.
    ''' </summary>
    Public Function ToolResolved(tool As ToolBase) As ToolBase
        If tool.Key.EndsWith(StandardKeys.ShowItemSuffix) Then
            Dim strOriginalKey As String = Left(tool.Key, tool.Key.Length - (StandardKeys.ShowItemSuffix.Length))
            If tool.ToolbarsManager.Tools.Exists(strOriginalKey) Then
                Return tool.ToolbarsManager.Tools(strOriginalKey)
            End If

        End If
        Return tool
    End Function

    ''' <summary>
    ''' With throwErrorIfToolMissing False, a missing key returns Nothing. Otherwise the lookup goes
    ''' straight to the Tools indexer.
    ''' </summary>
    Public Function ToolResolved(key As String, Optional throwErrorIfToolMissing As Boolean = True) As ToolBase
        If throwErrorIfToolMissing = False Then
            If Not m_UltraToolBarManager.Tools.Exists(key) Then
                Return Nothing
            End If
        End If
        Dim tool As ToolBase = m_UltraToolBarManager.Tools(key)
        Return ToolResolved(tool)

    End Function

    ''' <summary>
    ''' Returns the toolhelper object used by the toolbar.  This can be pulled at any time to see what form actions are enabled/disabled/clickable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property SettingsToolHelper As ToolHelper
        Get
            ' The same helper that built or wraps this manager, so its lookup and enable methods
            ' act on this toolbar.
            Return m_settings
        End Get
    End Property
End Class
End Namespace
