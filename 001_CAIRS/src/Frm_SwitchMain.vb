' Hosts the main editing window for one switch record: a generic edit form that is also an MDI
' container for sub-forms, with a ribbon whose groups change with the record's switch type.
' GetSettings builds the whole ribbon before the form exists, with every switch-type group
' present. UpdateToolbarBySwitchType then hides, shows and recaptions those groups from the loaded
' type and, for Avaya, the standard set preference, and runs again whenever either column changes
' in the model. Ribbon clicks arrive in ManageCustomActions, which dispatches by tool key either
' to methods that create, load and cache one sub-form each in a private field, or to ModelState
' requests sent through WinController. SaveAll saves the details first, may seed EWSD
' class-of-service rows, and then saves each cached sub-form in a fixed order, stopping at the
' first failure.
Option Strict On

Imports System.Text.RegularExpressions
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.UICore
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities
Imports Unique.SwitchAPI.Foundation.Switch
Imports Unique.SwitchAPI.Cisco
Imports Unique.DTO.Table.Switch

''' <summary>
''' Edits one switch record; the private fields below cache each sub-form so a second ribbon click
''' reuses the loaded form instead of building another, and SaveAll walks those same fields when
''' saving.
''' </summary>
Public Class Frm_SwitchMain
    Inherits FrmGenericEditMain

#Region "Member Variables"

    ''' <summary>
    ''' Holds the string keys shared by ribbon construction and ManageCustomActions; a tool built
    ''' under one of these keys does anything only if the same constant appears in the Select Case
    ''' there. The Shared fields read resource strings once, when the class is first used, so their
    ''' text is fixed for the life of the process.
    ''' </summary>
    Public Class CustomKeys
        Public Const ConnectionNew As String = "ConnectionNew"
        Public Const ConnectionEdit As String = "ConnectionEdit"
        Public Const ConnectionDelete As String = "ConnectionDelete"
        Public Const ConnectionGroupName As String = "Connections"
        Public Const ShowSoftwareLoad As String = "ShowSoftwareLoad"

        Public Shared PortGroupName As String = My.Resources.Messages.PortGroupName
        ''' <summary>
        ''' PortGroupFormDescription and CardsFormDescription both come from the
        ''' SwitchGroupFormDescription format string and differ only in the name inserted into it.
        ''' </summary>
        Public Shared PortGroupFormDescription As String = String.Format(My.Resources.Messages.SwitchGroupFormDescription, PortGroupName)

        Public Const PortShowView As String = "PortShowView"
        Public Const LoadPortGroup As String = "LoadPortGroup"
        Public Const LoadImportPortGroup As String = "LoadImportPortGroup"
        Public Const PortAddRange As String = "PortAddRange"
        Public Const PortDeleteRange As String = "PortDeleteRange"
        Public Shared CardsName As String = My.Resources.Messages.SwitchCardName
        Public Shared CardsFormDescription As String = String.Format(My.Resources.Messages.SwitchGroupFormDescription, CardsName)

        Public Const ViewDetails As String = "ViewDetails"
        Public Const ConnectionView As String = "ConnectionView"
        Public Const ConnectionViewItem As String = "ConnectionViewItem"

        Public Const ClassOfServiceGroup As String = "ClassOfServiceGroup"
        Public Const ConfiguredSetsGroup As String = "ConfiguredSetsGroup"
        Public Const ShowClassOfService As String = "ShowClassOfService"
        Public Const ShowClassOfRestriction As String = "ShowClassOfRestriction"

        Public Const ShowLineClassCode As String = "ShowLineClassCode"
        Public Const RunLineClassCodeFix As String = "RunLineClassCodeFix"

        ''' <summary>
        ''' Inserts the SwitchType value itself into the format string, so the text comes from the
        ''' enum member's name, for example EWSD, rather than from ClassOfServiceName.
        ''' </summary>
        Public Shared Function ClassOfServiceFormDescription(switchType As SwitchType) As String
            Return String.Format(My.Resources.Messages.SwitchGroupFormDescription, switchType)
        End Function

        ''' <summary>
        ''' Chooses the label used for class-of-service ribbon captions and grid headers; only EWSD
        ''' and Avaya have their own resource text, and every other type, Unknown included, gets the
        ''' generic one.
        ''' </summary>
        Public Shared Function ClassOfServiceName(switchType As SwitchType) As String
            Select Case switchType
                Case SwitchType.EWSD : Return My.Resources.Messages.SwitchClassOfServiceName_EWSD
                Case SwitchType.Avaya : Return My.Resources.Messages.SwitchClassOfServiceName_Avaya
                Case Else : Return My.Resources.Messages.SwitchClassOfServiceName
            End Select
        End Function

        ''' <summary>
        ''' Unlike ClassOfServiceFormDescription, this inserts the type-specific label returned by
        ''' ClassOfRestrictionName.
        ''' </summary>
        Public Shared Function ClassOfRestrictionFormDescription(switchType As SwitchType) As String
            Return String.Format(My.Resources.Messages.SwitchGroupFormDescription, ClassOfRestrictionName(switchType))
        End Function

        ''' <summary>
        ''' EWSD, CS1000_M1 and Avaya get dedicated resource strings and any other type falls to the
        ''' generic one. UpdateToolbarBySwitchType sets ribbon captions from the same resources
        ''' directly, so editing this mapping changes grid headers and form titles but not the
        ''' ribbon.
        ''' </summary>
        Public Shared Function ClassOfRestrictionName(switchType As SwitchType) As String
            Select Case switchType
                Case SwitchType.EWSD : Return My.Resources.Messages.SwitchClassOfRestrictionName_EWSD
                Case SwitchType.CS1000_M1 : Return My.Resources.Messages.SwitchClassOfRestrictionGUID_CS1000
                Case SwitchType.Avaya : Return My.Resources.Messages.SwitchClassOfRestrictionName_Avaya
                Case Else : Return My.Resources.Messages.SwitchClassOfRestrictionName
            End Select
        End Function

        ''' <summary>
        ''' CS2100 and CS2000 share one caption. This feeds only the initial Ports caption in
        ''' GetSettings; later captions are set from the same resources inside
        ''' UpdateToolbarBySwitchType.
        ''' </summary>
        Public Shared Function PortName(switchType As SwitchType) As String
            Select Case switchType
                Case SwitchType.EWSD : Return My.Resources.Messages.SwitchPortName_EWSD
                Case SwitchType.CS2100, SwitchType.CS2000 : Return My.Resources.Messages.SwitchPortName_CS2100
                Case SwitchType.CS1000_M1 : Return My.Resources.Messages.SwitchPortName_CS1000
                Case Else : Return My.Resources.Messages.SwitchPortName
            End Select
        End Function

        Public Const InventoryGroupName As String = "Inventory"

        Public Const ShowCards As String = "ShowCards"

        Public Const AllCards As String = "AllCards"

        Public Const InvDevices As String = "InvDevices"

        Public Const FeatureKeyMaps As String = "FeatureKeyMaps"

        ''' <summary>
        ''' Group keys passed to FinishNewGroup by the BuildSwitchGroupForRibbon builders and to
        ''' SetGroupVisibility in UpdateToolbarBySwitchType; a group can only be toggled when both
        ''' sides use the same string.
        ''' </summary>
        Public Const EWSDGroupName As String = "EWSD"
        Public Const CS2100GroupName As String = "CS2100"
        Public Const AvayaGroupName As String = "Avaya"
        Public Const HiPathGroupName As String = "HiPath"
        Public Const CiscoGroupName As String = "Cisco"
        Public Const AS5300GroupName As String = "AS5300"
        Public Const CALTETIXGroupName As String = "CALTETIX"
        Public Const NotDefinedGroupName As String = "Not Defined"


        Public Const ShowHuntGroups As String = "ShowHuntGroups"
        Public Const AllHuntGroups As String = "AllHuntGroups"
        Public Const ShowOfficeHuntGroups As String = "ShowOfficeHuntGroups"
        Public Const AllOfficeHuntGroups As String = "AllOfficeHuntGroups"
        Public Const ShowIntercomGroups As String = "ShowIntercomGroups"
        Public Const AllIntercomGroups As String = "AllIntercomGroups"
        Public Const ShowCallPickUpGroups As String = "ShowCallPickUpGroups"
        Public Const AllCallPickUpGroups As String = "AllCallPickUpGroups"

        Public Const AllSpeedDialGroups As String = "AllSpeedDialGroups"
        Public Const AddSpeedDialGroups As String = "AddSpeedDialGroups"

        Public Const AllSwitchHuntGroups As String = "AllSwitchHuntGroups"
        Public Const AddSwitchHuntGroups As String = "AddSwitchHuntGroups"

        Public Const ShowHotLineIndex As String = "ShowHotLineIndex"
        Public Const AllHotLineIndex As String = "AllHotLineIndex"
        Public Const ShowWarmLineIndex As String = "ShowWarmLineIndex"
        Public Const AllWarmLineIndex As String = "AllWarmLineIndex"
        Public Const ViewSites As String = "ViewSites"
        Public Const ViewSitesTool As String = "ViewSitesTool"
        Public Const ViewSwitchReports As String = "SwitchReports"
        ''' <summary>
        ''' Joined to each switch report enum name to form a popup item key. ManageCustomActions
        ''' routes any key starting with this prefix to ShowTheSwitchReport, which strips it again
        ''' before sending the report name.
        ''' </summary>
        Public Const SwitchReportPrefix As String = "SwitchReport_"
        Public Const ShowSwitchScriptHistory As String = "ShowSwitchScriptHistory"
        ''' <summary>
        ''' The Simple and Detail items both route to ShowSwitchScriptHistory, with list types Basic
        ''' and Detail; a click on the parent ShowSwitchScriptHistory key also means Basic.
        ''' </summary>
        Public Const ShowSwitchScriptHistorySimple As String = "ShowSwitchScriptHistory.Simple"
        Public Const ShowSwitchScriptHistoryDetail As String = "ShowSwitchScriptHistory.Detail"
        Public Const ShowSMA As String = "ShowSMA"
        Public Const ShowSMAItem As String = "ShowSMAItem"
        Public Const ShowSMAHistory As String = "ShowSMAHistory"
        Public Const ConfiguredSets As String = "ConfiguredSets"
        Public Const GlobalVars As String = "GlobalVars"
        Public Const DefaultInitialValue As String = "DefaultInitialValue"
        Public Const DataSync As String = "DataSync"
        Public Const AddDataSync As String = "AddDataSync"

        Public Const AnalogMainAssoc As String = "AnalogMain"
        Public Const AnalogSIPMainAssoc As String = "AnalogSIPMain"
        Public Const DigitalMainAssoc As String = "DigitalMain"
        Public Const IPMainAssoc As String = "IPMain"
        Public Const FieldAssoc As String = "FieldAssoc"
        Public Const APIAssociation As String = "APIAssociation"
        Public Const SyncNowAction As String = "SyncNow"
        ''' <summary>
        ''' SyncNowFromFile follows the same path as SyncNow but first asks for a report file
        ''' through GetFileDataForSyncingFromFile.
        ''' </summary>
        Public Const SyncNowFromFile As String = "SyncNowFromFile"
        Public Const DevicePoolAction As String = "DevicePool"
        Public Const ReportsGroupName As String = "Reports"

        ''' <summary>
        ''' Private, so CustomKeys is never instantiated and is used only through its constants and
        ''' Shared members.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Keys for the debug-only HiPath contextual tab built by AddHiPathContextTab.
        ''' ManageCustomActions has no case for COSFeatures or FeatureCOSAssoc, so clicks on them
        ''' pass to the base class.
        ''' </summary>
        Public Class HiPath
            Public Const ContextTabKey As String = "HiPath_ContextTab"
            Public Const TabKey As String = "HiPath_Tab"
            Public Const GroupKey As String = "HiPath_Group"
            Public Const COSFeatures As String = "HiPath_COSFeatures"
            Public Const FeatureCOSAssoc As String = "HiPath_FeatureCOSAssoc"

            Public Sub New()
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Set once BuildCosCorLccForEWSD has run, so SaveAll offers the automatic EWSD setup at most
    ''' once for this form instance.
    ''' </summary>
    Private m_lccCreated As Boolean

#End Region

    ''' <summary>
    ''' Hands the base class the Switch model action keys for begin-insert, insert, select and
    ''' update, the delete delegate, and the ribbon settings from GetSettings. The base exposes the
    ''' settings as ToolHelper, kept here typed as SwitchFormToolHelper. Calling
    ''' UpdateToolbarBySwitchType with Unknown hides every type-specific group and the legacy groups
    ''' until a record's type is read.
    ''' </summary>
    Public Sub New(p_callBack As Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, "Switch.INSERT.BEGIN", "Switch.INSERT", "Switch.SELECT", "Switch.UPDATE", deleteFunction, GetSettings())
        m_switchToolHelper = DirectCast(ToolHelper, SwitchFormToolHelper)

        m_displayOption = displayOption
        InitializeComponent()

        UpdateToolbarBySwitchType(SwitchType.Unknown)
        m_lstNotify = New Queue(Of IDisposable)
    End Sub

#Region "Ribbon"

    ''' <summary>
    ''' Ribbon settings holder for the switch form; it only passes a fixed name and a zero argument
    ''' to the base ToolHelper constructor.
    ''' </summary>
    Public Class SwitchFormToolHelper
        Inherits ToolHelper

        Public Sub New()
            MyBase.New("Switch", 0)
        End Sub

    End Class
    ''' <summary>
    ''' Shared, so it holds the Ports popup from the most recent GetSettings call; GetSettings adds
    ''' the popup's items through this reference after the Ports group is finished.
    ''' </summary>
    Private Shared m_portPopMenu As PopupMenuTool

    ''' <summary>
    ''' The legacy groups (class of service and ports) are shown for every type except None, CALTETIX,
    ''' Mitel, Cisco and AS5300.
    ''' </summary>
    Private Shared Function ShowLegacySwitchSettings(typeOfSwitch As SwitchType) As Boolean
        If typeOfSwitch = SwitchType.Unknown Then Return False
        Select Case typeOfSwitch
            Case SwitchType.CALTETIX_3C, SwitchType.Mitel, SwitchType.Unified_Communications_Manager : Return False
        End Select
        Return typeOfSwitch <> SwitchType.AS5300
    End Function

    ''' <summary>
    ''' Builds the complete ribbon description before any form exists, so it is Shared and uses the
    ''' SwitchType.Unknown captions. Groups are created in the order Show, Configured Sets, Class of
    ''' Service, Ports and Reports, followed by one group per switch type and the WOPR sub-tab.
    ''' UpdateToolbarBySwitchType later toggles these by group key, so renaming a key here means
    ''' renaming it there as well.
    ''' </summary>
    Private Shared Function GetSettings() As SwitchFormToolHelper
        'Do minimum bare bones database default settings
        Dim helper As New SwitchFormToolHelper

        helper.BeginNewGroup()
        ' The Switch button doubles as the connection menu: its New, Edit, Delete and SMA History
        ' items are attached further down, and it is registered as ViewDetailsStateToolKey at the
        ' end.
        Dim connectionMenuTool As PopupMenuTool = helper.AddPopupMenuTool(CustomKeys.ViewDetails, "Switch", My.Resources.Images.Switch_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
        helper.AddStateButtonTool(CustomKeys.ViewSites, "Sites", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

        Dim showToolHistoryTool As PopupMenuTool = helper.AddPopupMenuTool(CustomKeys.ShowSwitchScriptHistory, "Script History", My.Resources.Images.WOPR_Scripts_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
        helper.AddToolToPopupMenu(showToolHistoryTool, CustomKeys.ShowSwitchScriptHistorySimple, "Basic History List", My.Resources.Images.WOPR_Scripts_32, Nothing)
        helper.AddToolToPopupMenu(showToolHistoryTool, CustomKeys.ShowSwitchScriptHistoryDetail, "Detailed History List", My.Resources.Images.WOPR_Scripts_32, Nothing)

        ' AddHistoryStateButtonTool is called while the Show group is still open, so whatever it
        ' adds is placed in that group.
        AddHistoryStateButtonTool(helper)

        helper.FinishNewGroup("Show", "Show", False)

        'Configured Sets
        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ConfiguredSets, "Configured Sets", My.Resources.Images.Set_Device_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.FinishNewGroup(CustomKeys.ConfiguredSetsGroup, "Configured Sets", False)

        ' Both buttons start with the Unknown captions. UpdateToolbarBySwitchType overwrites
        ' CustomizedCaption per type and hides the whole group when ShowLegacySwitchSettings is
        ' False.
        helper.BeginNewGroup()
        helper.AddStateButtonTool(CustomKeys.ShowClassOfService, CustomKeys.ClassOfServiceName(SwitchType.Unknown), My.Resources.Images.CoS_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.AddStateButtonTool(CustomKeys.ShowClassOfRestriction, CustomKeys.ClassOfRestrictionName(SwitchType.Unknown), My.Resources.Images.LCC_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        helper.FinishNewGroup(CustomKeys.ClassOfServiceGroup, "Class of Service", False)

        'add following commands only to FormDisplayOption <> 1 
        If helper.FormDisplayOptions <> 1 Then
            ' These items go into the existing Switch popup rather than a new group, and are added
            ' only when the helper's FormDisplayOptions is not 1.
            helper.AddToolToPopupMenu(connectionMenuTool, CustomKeys.ConnectionNew, "New Connection", Nothing, Nothing)
            helper.AddToolToPopupMenu(connectionMenuTool, CustomKeys.ConnectionEdit, "Edit Connection", Nothing, Nothing)
            helper.AddToolToPopupMenu(connectionMenuTool, CustomKeys.ConnectionDelete, "Delete Connection", Nothing, Nothing)
            helper.AddToolToPopupMenu(connectionMenuTool, CustomKeys.ShowSMAHistory, "SMA History", My.Resources.Images.SMA_32, Nothing)
        End If

        helper.BeginNewGroup()

        ' Created with the Unknown port caption; its items are added after FinishNewGroup below,
        ' through the saved m_portPopMenu reference.
        m_portPopMenu = helper.AddPopupMenuTool(CustomKeys.PortShowView, CustomKeys.PortName(SwitchType.Unknown), My.Resources.Images.Ports_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)


        helper.FinishNewGroup("Ports", "Ports", False)


        ' Item keys are PortViewStyle member names, which ManageCustomActions compares through
        ' ToString to pick the view style passed to ShowPorts; the two range items act on the port
        ' view that is already open.
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortUsage.ToString, "Port Usage", My.Resources.Images.Port_Usage_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortShowAll.ToString, "All Ports", My.Resources.Images.Ports_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortShowBad.ToString, "Bad Ports", My.Resources.Images.Bad_Ports_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortShowActive.ToString, "Active Ports", My.Resources.Images.Active_Ports_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortShowSpare.ToString, "Spare Ports", My.Resources.Images.Spare_Ports_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortShowCombinedSummary.ToString, "Spare Port Combined Summary", My.Resources.Images.Spare_Ports_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortShowGeneralSummary.ToString, "Spare Port General Summary", My.Resources.Images.Spare_Ports_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, FrmPortDisplay.PortViewStyle.PortShowDetailedSummary.ToString, "Spare Port Detailed Summary", My.Resources.Images.Spare_Ports_32, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, CustomKeys.PortAddRange, "Add Range To Group", My.Resources.Images.Ports_16, Nothing)
        helper.AddToolToPopupMenu(m_portPopMenu, CustomKeys.PortDeleteRange, "Delete Range From Group", My.Resources.Images.Ports_16, Nothing)

        helper.BeginNewGroup()
        ' The Legacy Data Sync popup sits in the group keyed ReportsGroupName.
        ' UpdateToolbarBySwitchType looks the DataSync tool up inside that group to recaption it
        ' and hides the whole group through the Reports visibility flag.
        Dim AddDataSyncMenuTool As PopupMenuTool = helper.AddPopupMenuTool(CustomKeys.DataSync, "Legacy Data Sync", My.Resources.Images.Data_Sync_Center_24, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
        helper.AddToolToPopupMenu(AddDataSyncMenuTool, CustomKeys.AddDataSync, "Add Data Sync", My.Resources.Images.Data_Sync_Center_16, Nothing)

        helper.FinishNewGroup(CustomKeys.ReportsGroupName, CustomKeys.ReportsGroupName, False)

        helper.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        ' All switch-type groups are built here regardless of any record; which of them show is
        ' decided per record by UpdateToolbarBySwitchType.
        BuildSwitchGroupForRibbon(helper)

        CreateWoprAssociationTab(helper)

        Return helper
    End Function

    ''' <summary>
    ''' Adds a separate WOPR Integration ribbon tab as a sub-tab of the main settings. The ASI group
    ''' is always present; the script association and API groups are added only when a debugger is
    ''' attached while the ribbon is being built, so their keys exist only in debug sessions.
    ''' </summary>
    Private Shared Sub CreateWoprAssociationTab(settings As ToolHelper)
        Dim woprIntegration As New ToolHelper("WOPR Integration", 0)

        woprIntegration.BeginNewGroup()
        ' The literal keys equal CustomKeys.GlobalVars and CustomKeys.DefaultInitialValue, which
        ' are the values ManageCustomActions dispatches on.
        woprIntegration.AddStateButtonTool("GlobalVars", "Global Variables", My.Resources.Images.ManageCommonSettings32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        woprIntegration.AddButtonTool("DefaultInitialValue", "Default Initial Value", My.Resources.Images.Settings_Add, RibbonToolSize.Large, False, Nothing, False, True, -1)
        woprIntegration.FinishNewGroup("ASI", "ASI", False)

        If Debugger.IsAttached Then
            woprIntegration.BeginNewGroup()
            woprIntegration.AddStateButtonTool(CustomKeys.AnalogMainAssoc, "Analog Actions", Nothing, RibbonToolSize.Default, Nothing, "StaySelected", False)
            woprIntegration.AddStateButtonTool(CustomKeys.AnalogSIPMainAssoc, "SIP Actions", Nothing, RibbonToolSize.Default, Nothing, "StaySelected", False)
            woprIntegration.AddStateButtonTool(CustomKeys.DigitalMainAssoc, "Digital Actions", Nothing, RibbonToolSize.Default, Nothing, "StaySelected", False)
            woprIntegration.AddStateButtonTool(CustomKeys.IPMainAssoc, "IP Actions", Nothing, RibbonToolSize.Default, Nothing, "StaySelected", False)
            woprIntegration.AddStateButtonTool(CustomKeys.FieldAssoc, "Field Actions", Nothing, RibbonToolSize.Default, Nothing, "StaySelected", False)
            woprIntegration.FinishNewGroup("ScriptAssociations", "Script Associations", False)

            woprIntegration.BeginNewGroup()
            woprIntegration.AddStateButtonTool(CustomKeys.APIAssociation, "API Association", Nothing, RibbonToolSize.Default, Nothing, "StaySelected", False)
            woprIntegration.FinishNewGroup("APISetup", "API Setup", False)

        End If

        woprIntegration.RibbonKey = "WOPRIntegration"

        settings.ToolHelperSubTabs.Add(woprIntegration)
    End Sub

    ''' <summary>
    ''' Builds each type group in a fixed order; each builder opens and closes its own group, so a
    ''' new switch type needs a builder call here and a visibility line in
    ''' UpdateToolbarBySwitchType.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon(settings As ToolHelper)
        BuildSwitchGroupForRibbon_DoEWSDGroup(settings)
        BuildSwitchGroupForRibbon_DoCS2100Group(settings)
        BuildSwitchGroupForRibbon_DoAvayaGroup(settings)
        BuildSwitchGroupForRibbon_DoHiPathGroup(settings)
        BuildSwitchGroupForRibbon_DoAS5300SwitchGroup(settings, CustomKeys.AS5300GroupName)
        BuildSwitchGroupForRibbon_DoCiscoGroup(settings, CustomKeys.CiscoGroupName)
        BuildSwitchGroupForRibbon_DoCALTETIXGroup(settings, CustomKeys.CALTETIXGroupName)
        BuildSwitchGroupForRibbon_DoNotDefinedGroup(settings)
    End Sub

    Private Shared Sub BuildSwitchGroupForRibbon_DoCALTETIXGroup(settings As ToolHelper, groupName As String)
        settings.BeginNewGroup()

        settings.AddButtonTool(CustomKeys.SyncNowAction, "Sync Now", My.Resources.Images.Go_24, RibbonToolSize.Large, False, Nothing, False, True, -1)

        settings.FinishNewGroup(groupName, groupName, False)
    End Sub

    ''' <summary>
    ''' Cisco's group adds Device Pools and, when report names exist for
    ''' Unified_Communications_Manager, the Switch Data popup.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_DoCiscoGroup(settings As ToolHelper, groupName As String)
        settings.BeginNewGroup()

        settings.AddStateButtonTool(CustomKeys.DevicePoolAction, "Device Pools", My.Resources.Images.Field_Customization_24, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Sync Now uses the same key in the Avaya, Cisco, AS5300 and CALTETIX groups, and all of them
        ' go to DoSyncNowAction.
        settings.AddButtonTool(CustomKeys.SyncNowAction, "Sync Now", My.Resources.Images.Go_24, RibbonToolSize.Large, False, Nothing, False, True, -1)
        BuildSwitchGroupForRibbon_AddTool_ViewSwitchReports(settings, SwitchType.Unified_Communications_Manager)

        settings.FinishNewGroup(groupName, groupName, False)
    End Sub

    ''' <summary>
    ''' Adds the Switch Data popup only when some SwitchReportNames members contain this type's
    ''' name; an empty list returns before any tool is added. Item keys are SwitchReportPrefix plus
    ''' the full report name, and captions come from FixReportName.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_AddTool_ViewSwitchReports(settings As ToolHelper, typeOfSwitch As SwitchType)
        Dim switchReportList As List(Of String) = GetSwitchReportList(typeOfSwitch)
        If switchReportList.Count = 0 Then Return

        Dim viewReportToolPopupMenu As PopupMenuTool = settings.AddPopupMenuTool(CustomKeys.ViewSwitchReports, "Switch Data", My.Resources.Images.Switch_Files_32, RibbonToolSize.Large, Nothing, DropDownArrowStyle.Default)
        ' EWSD, CS2100, HiPath, Cisco and AS5300 all call this with the same ViewSwitchReports
        ' key; when the helper hands back Nothing, the loop takes the tool already registered
        ' under that key so the items still have a popup to go into.
        If viewReportToolPopupMenu Is Nothing Then
            For Each tool As Infragistics.Win.UltraWinToolbars.ToolBase In settings.FinalToolArray()
                If tool.Key = CustomKeys.ViewSwitchReports Then
                    viewReportToolPopupMenu = DirectCast(tool, Infragistics.Win.UltraWinToolbars.PopupMenuTool)
                End If
            Next
        End If

        If switchReportList.Count > 0 Then
            For Each switchReport As String In switchReportList
                ' Example: report Unified_Communications_Manager_Phone_List under type
                ' Unified_Communications_Manager gets the key
                ' SwitchReport_Unified_Communications_Manager_Phone_List and the caption " Phone
                ' List", with a leading space.
                settings.AddToolToPopupMenu(viewReportToolPopupMenu, CustomKeys.SwitchReportPrefix & switchReport, FixReportName(switchReport, typeOfSwitch.ToString), Nothing, Nothing)
            Next
        Else
            viewReportToolPopupMenu.SharedProps.Enabled = False
        End If

    End Sub

    Private Shared Sub BuildSwitchGroupForRibbon_AddTool_FeatureKeyMaps(settings As ToolHelper)
        settings.AddStateButtonTool(CustomKeys.FeatureKeyMaps, "Feature Key Maps", My.Resources.Images.Feature_Key_Map_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
    End Sub

    ''' <summary>
    ''' With addAsPopup the Speed Dial button carries an Add Group item keyed AddSpeedDialGroups;
    ''' without it only the state button is added, so HiPath, which passes False, has no Add item.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_AddTool_SpeedDialGroups(settings As ToolHelper, addAsPopup As Boolean)
        If addAsPopup Then
            Dim speedDialGroupToolPopupMenu As PopupMenuTool = settings.AddPopupMenuTool(CustomKeys.AllSpeedDialGroups, "Speed Dial Groups", My.Resources.Images.Speed_Dial_24, RibbonToolSize.Large, Nothing, DropDownArrowStyle.SegmentedStateButton)
            settings.AddToolToPopupMenu(speedDialGroupToolPopupMenu, CustomKeys.AddSpeedDialGroups, "Add Group", My.Resources.Images.Speed_Dial_24, Nothing)
        Else
            settings.AddStateButtonTool(CustomKeys.AllSpeedDialGroups, "Speed Dial Groups", My.Resources.Images.Speed_Dial_24, RibbonToolSize.Large, Nothing, "StaySelected", False)
        End If
    End Sub

    Private Shared Sub BuildSwitchGroupForRibbon_AddTool_SwitchHuntGroups(settings As ToolHelper)
        settings.AddStateButtonTool(CustomKeys.AllSwitchHuntGroups, "Previously Synched Switch Hunt Groups", My.Resources.Images.Multiline_Hunt_Group_48, RibbonToolSize.Default, Nothing, "StaySelected", False)
    End Sub

    Private Shared Sub BuildSwitchGroupForRibbon_AddTool_SwitchHotLineIndex(settings As ToolHelper)
        settings.AddStateButtonTool(CustomKeys.AllHotLineIndex, "Hotline Index", My.Resources.Images.Number_32, RibbonToolSize.Default, Nothing, "StaySelected", False)
    End Sub

    Private Shared Sub BuildSwitchGroupForRibbon_AddTool_SwitchWarmLineIndex(settings As ToolHelper)
        settings.AddStateButtonTool(CustomKeys.AllWarmLineIndex, "Warmline Index", My.Resources.Images.Number_32, RibbonToolSize.Default, Nothing, "StaySelected", False)
    End Sub

    ''' <summary>
    ''' The RunLineClassCodeFix button depends on Main.ShowLineClassCodeFixCommand at the moment the
    ''' ribbon is built; a later change to that flag does not add or remove it.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_AddTool_LineClassCode(settings As ToolHelper)
        settings.AddStateButtonTool(CustomKeys.ShowLineClassCode, "Line Class Code", My.Resources.Images.CoS_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        If Main.ShowLineClassCodeFixCommand Then
            settings.AddStateButtonTool(CustomKeys.RunLineClassCodeFix, "Run Line Class Code Fix", My.Resources.Images.CoS_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        End If
    End Sub

    ''' <summary>
    ''' The EWSD group holds the report popup, feature key maps, the speed dial popup with Add
    ''' Group, and the line class code tools.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_DoEWSDGroup(settings As ToolHelper)
        settings.BeginNewGroup()
        BuildSwitchGroupForRibbon_AddTool_ViewSwitchReports(settings, SwitchType.EWSD)
        BuildSwitchGroupForRibbon_AddTool_FeatureKeyMaps(settings)
        BuildSwitchGroupForRibbon_AddTool_SpeedDialGroups(settings, True)
        BuildSwitchGroupForRibbon_AddTool_LineClassCode(settings)
        settings.FinishNewGroup(CustomKeys.EWSDGroupName, CustomKeys.EWSDGroupName, False)
    End Sub

    Private Shared Sub BuildSwitchGroupForRibbon_DoCS2100Group(settings As ToolHelper)
        settings.BeginNewGroup()
        BuildSwitchGroupForRibbon_AddTool_ViewSwitchReports(settings, SwitchType.CS2100)
        settings.FinishNewGroup(CustomKeys.CS2100GroupName, CustomKeys.CS2100GroupName, False)
    End Sub

    ''' <summary>
    ''' HiPath uses the plain speed dial button plus the previously synched hunt group, hotline and
    ''' warmline views, whose Show methods act only while m_switchType is HiPath.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_DoHiPathGroup(settings As ToolHelper)
        settings.BeginNewGroup()
        BuildSwitchGroupForRibbon_AddTool_ViewSwitchReports(settings, SwitchType.HiPath)
        BuildSwitchGroupForRibbon_AddTool_FeatureKeyMaps(settings)
        BuildSwitchGroupForRibbon_AddTool_SpeedDialGroups(settings, False)
        BuildSwitchGroupForRibbon_AddTool_SwitchHuntGroups(settings)
        BuildSwitchGroupForRibbon_AddTool_SwitchHotLineIndex(settings)
        BuildSwitchGroupForRibbon_AddTool_SwitchWarmLineIndex(settings)
        settings.FinishNewGroup(CustomKeys.HiPathGroupName, CustomKeys.HiPathGroupName, False)

    End Sub

    ''' <summary>
    ''' Holds only Sync Now. UpdateToolbarBySwitchType shows it only for the Avaya preferences
    ''' Both_Classic_and_Standard_Sets and Use_Classic_with_Standard_Directory, which are also
    ''' preferences for which AllowNewSyncOption returns True.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_DoAvayaGroup(settings As ToolHelper)
        settings.BeginNewGroup()
        settings.AddButtonTool(CustomKeys.SyncNowAction, "Sync Now", My.Resources.Images.Go_24, RibbonToolSize.Large, False, Nothing, False, True, -1)
        settings.FinishNewGroup(CustomKeys.AvayaGroupName, CustomKeys.AvayaGroupName, False)
    End Sub

    Private Shared Sub BuildSwitchGroupForRibbon_DoNotDefinedGroup(settings As ToolHelper)
    End Sub

    ''' <summary>
    ''' AS5300 gets Sync Now and, when matching report names exist, the Switch Data popup.
    ''' </summary>
    Private Shared Sub BuildSwitchGroupForRibbon_DoAS5300SwitchGroup(settings As ToolHelper, groupName As String)
        settings.BeginNewGroup()

        settings.AddButtonTool(CustomKeys.SyncNowAction, "Sync Now", My.Resources.Images.Go_24, RibbonToolSize.Large, False, Nothing, False, True, -1)
        BuildSwitchGroupForRibbon_AddTool_ViewSwitchReports(settings, SwitchType.AS5300)

        settings.FinishNewGroup(groupName, groupName, False)
    End Sub


#End Region
    ''' <summary>
    ''' Declared WithEvents so GridAfterCellUpdate on the details grid reaches the HiPath handler.
    ''' CreateDetailsForm assigns it, and the connection actions and GetFirstConnection all go
    ''' through it.
    ''' </summary>
    Private WithEvents m_frmConnectionDetail As FrmSwitchConnectionDetails
    Private m_Frm_SetManagementList As FrmSetManagementListDetail
    Private m_Frm_ConnectionList As Frm_SwitchConnectionList
    Private m_frmPortUsageNew As FrmPortUsage
    Private m_frmSites As FrmGenericSiteListAssoc
    Private m_frmPorts As FrmPortDisplay
    Private m_frmLineClassCode As FrmSwitchLineClassCode
    Private m_frmSwitchCOS As FrmClassOfService
    Private m_frmSwitchCOR As FrmClassOfRestriction
    Private m_frmSwitchScriptHistory As FrmSwitchScriptHistory
    Private m_frmGlobals As FrmGlobalSettings
    ''' <summary>
    ''' Type of the loaded record, written only by SetSwitchType; Unknown until a record loads and
    ''' whenever the stored value is null or cannot be converted.
    ''' </summary>
    Private m_switchType As Unique.DTO.Table.Switch.SwitchType
    Private m_classOfServiceList As System.Data.DataSet
    Private m_ClassOfRestrictionList As System.Data.DataSet
    Private m_CardsList As System.Data.DataSet
    Private m_HuntGroupList As System.Data.DataSet
    Private m_OfficeHuntGroupList As System.Data.DataSet
    Private m_IntercomGroupList As System.Data.DataSet
    Private m_CallPickUpGroupList As System.Data.DataSet
    Private m_portGroupsList As System.Data.DataSet
    Private m_frmSpdGrp As FrmSpeedDialGroupList
    Private m_frmDevicePool As FrmDevicePools
    Private m_displayOption As Long
    Private m_frmFeatKeyMap As FrmFeatureKeyMapList
    Private m_switchToolHelper As SwitchFormToolHelper
    ''' <summary>
    ''' Progress notifications for switch report requests still in flight, in request order; see
    ''' StartAsyncNotification and EndAsyncNotification.
    ''' </summary>
    Private m_lstNotify As Queue(Of IDisposable)
    Private m_frmSwitchHuntGroup As FrmSwitchHuntGroupListDetail
    Private m_frmSwitchSpeedDialGroup As FrmSwitchSpeedDialGroupListDetail
    Private m_frmSwitchHotLineIndex As FrmSwitchHotLineIndex
    Private m_frmSwitchWarmLineIndex As FrmSwitchWarmLineIndex
    Private m_dataSync As FrmSwitchDataSync
    ''' <summary>
    ''' One cached association form per set category plus one for field associations;
    ''' ShowAssociationForm chooses and fills the matching field, and SaveAll saves each of them.
    ''' </summary>
    Private m_analogMainAssocForm As FrmScriptAssociation
    Private m_analogSipMainAssocForm As FrmScriptAssociation
    Private m_digitalMainAssocForm As FrmScriptAssociation
    Private m_ipMainAssocForm As FrmScriptAssociation
    Private m_fldAssocForm As FrmScriptAssociation
    Public ReadOnly Property SwitchToolHelper As SwitchFormToolHelper
        Get
            Return m_switchToolHelper
        End Get
    End Property

#Region "Model to UI"


    ''' <summary>
    ''' Creates the details form and loads the record. When loading completes synchronously, the
    ''' ribbon and handler setup in ShowFormAfterDetailsLoadedSuccessfully runs here and the method
    ''' returns False; when the details form reports async loading, that setup is not called here
    ''' and the method returns True. A failed load closes this window and returns False.
    ''' </summary>
    Protected Overrides Function ShowForm_LoadData(detailRecordGuid As Guid, parentRecordGuid As Guid, parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean

        Me.m_detailRecordGUID = detailRecordGuid

        ' CreateDetailsForm also stores the instance in m_frmConnectionDetail, so both fields
        ' refer to the same form.
        m_frmDetails = CreateDetailsForm()
        Dim LoadingAsync As Boolean

        If m_frmDetails.LoadDetails(detailRecordGuid) Then
            If m_frmDetails.IsLoadingAsync Then
                LoadingAsync = True

            Else
                ShowFormAfterDetailsLoadedSuccessfully()
            End If
        Else
            Me.Close()
            LoadingAsync = False
        End If

        Return LoadingAsync
    End Function

    ''' <summary>
    ''' Runs once details are in: makes the window an MDI container so sub-forms can use it as
    ''' MdiParent, reads the switch type, subscribes to column changes and lays out the ribbon. Any
    ''' exception is shown to the user and not rethrown, leaving the ribbon as it was.
    ''' </summary>
    Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
        Try
            Me.IsMdiContainer = True

            ' AMC.CurrentFieldValue supplies the raw Switch_Type value, which SetSwitchType
            ' converts to SwitchType.
            SetSwitchType(AMC.CurrentFieldValue("Switch_Type", True, False, False))
            ' This subscription keeps the ribbon in step with later edits to Switch_Type and
            ' Standard_Set_Preference in the model's switch table.
            AddHandler m_frmDetails.DataSetInModel.Tables(Schema.Switch.TblName).ColumnChanged, AddressOf SwitchColumnChanged

            UpdateToolbarBySwitchType(m_switchType)
            ' The debug HiPath tab is considered only in debug mode; HiPathSetContextTabVisible
            ' checks the same flag again.
            If Main.DebugMode Then HiPathSetContextTabVisible()
        Catch ex As Exception
            DisplayMessage.Show("There was an error loading the switch record." & vbNewLine & vbNewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only two columns matter: a type change goes through SwitchColumnChanged_SwitchType, and a
    ''' preference change re-lays the ribbon with the current m_switchType, because the Avaya branch
    ''' reads the preference itself through GetStandardSetPreference.
    ''' </summary>
    Private Sub SwitchColumnChanged(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        If e.Column.ColumnName = Schema.Switch.Fields.Switch_Type.ToString Then '"Switch_Type"
            SwitchColumnChanged_SwitchType(sender, e)
        ElseIf e.Column.ColumnName = Schema.Switch.Fields.Standard_Set_Preference.ToString Then
            UpdateToolbarBySwitchType(m_switchType)
        End If
    End Sub
    ''' <summary>
    ''' Re-lays the ribbon from the row's value for the column and then stores e.ProposedValue as
    ''' m_switchType. The toolbar call converts with CByte directly, whereas SetSwitchType maps null
    ''' or unconvertible values to Unknown.
    ''' </summary>
    Private Sub SwitchColumnChanged_SwitchType(sender As Object, e As System.Data.DataColumnChangeEventArgs)
        'Since the property on the switch type column has not changed yet, use the proposed value from the event args
        UpdateToolbarBySwitchType(CType(CByte(e.Row(e.Column.ColumnName)), SwitchType))
        SetSwitchType(e.ProposedValue)
    End Sub

    ''' <summary>
    ''' Takes any object from the model. Nothing and DBNull give Unknown, and a failed conversion,
    ''' such as a value above 255 that CByte cannot hold, is caught and also gives Unknown, so this
    ''' method does not throw.
    ''' </summary>
    Private Sub SetSwitchType(newValue As Object)
        Try
            If newValue Is Nothing OrElse newValue Is DBNull.Value Then
                m_switchType = SwitchType.Unknown
            Else
                m_switchType = CType(CByte(newValue), SwitchType)
            End If
        Catch ex As Exception
            m_switchType = SwitchType.Unknown
        End Try
    End Sub

    ''' <summary>
    ''' Shows, hides and recaptions ribbon groups for one switch type. The legacy class-of-service
    ''' and Ports groups follow ShowLegacySwitchSettings, the Reports flag starts from the same
    ''' value, and configured sets default to visible. Each branch rewrites the captions of the same
    ''' three tools, so a type change on a loaded record replaces the previous type's wording.
    ''' Example: Avaya with Use_Classic_with_Standard_Directory shows the Avaya group, hides Reports
    ''' and Configured Sets, and captions the data sync tool Legacy Data Sync.
    ''' </summary>
    Private Sub UpdateToolbarBySwitchType(typeOfSwitch As SwitchType)
        Dim connectionTool As ToolBase
        Dim setPreference As StandardSetPreference
        Dim showLegacySettings As Boolean
        Dim showReportMenu As Boolean
        Dim showAvayaData As Boolean
        Dim showCS2100Group As Boolean
        Dim showCS1000Group As Boolean
        Dim dataSyncCaption As String
        Dim showConfiguredSetGroup As Boolean

        'Possibly disable port and COS
        showLegacySettings = ShowLegacySwitchSettings(typeOfSwitch)
        ' Visibility is set per group key and affects the whole group; captions set further down
        ' still change on tools inside a hidden group, except in Case Else, which skips them while
        ' the groups are hidden.
        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.ClassOfServiceGroup, showLegacySettings)
        m_Toolbar.SettingsToolHelper.SetGroupVisibility("Ports", showLegacySettings)

        showReportMenu = showLegacySettings

        showAvayaData = False
        showCS2100Group = False
        showCS1000Group = False
        dataSyncCaption = "Data Sync"
        showConfiguredSetGroup = True

        Select Case typeOfSwitch
            Case SwitchType.EWSD
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfService)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfServiceName_EWSD
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfRestriction)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfRestrictionName_EWSD

                connectionTool = m_Toolbar.SettingsToolHelper.Group("Ports").Tools.Item(CustomKeys.PortShowView)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchPortName_EWSD

            ' CS2000 shares this branch with CS2100 and so gets the CS2100 group and port caption.
            Case SwitchType.CS2100, SwitchType.CS2000
                showCS2100Group = True
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfService)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfServiceName
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfRestriction)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfRestrictionName

                connectionTool = m_Toolbar.SettingsToolHelper.Group("Ports").Tools.Item(CustomKeys.PortShowView)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchPortName_CS2100

            ' Shows the group keyed by the literal CS1000_M1 rather than by a CustomKeys constant.
            Case SwitchType.CS1000_M1
                showCS1000Group = True
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfService)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfServiceName
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfRestriction)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfRestrictionGUID_CS1000

                connectionTool = m_Toolbar.SettingsToolHelper.Group("Ports").Tools.Item(CustomKeys.PortShowView)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchPortName_CS1000

            Case SwitchType.Avaya
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfService)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfServiceName_Avaya
                connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfRestriction)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfRestrictionName_Avaya

                connectionTool = m_Toolbar.SettingsToolHelper.Group("Ports").Tools.Item(CustomKeys.PortShowView)
                connectionTool.CustomizedCaption = My.Resources.Messages.SwitchPortName

                ' Only Avaya renames the data sync tool; every other type leaves dataSyncCaption
                ' at Data Sync for the assignment at the end.
                dataSyncCaption = "Legacy Data Sync"

                ' The preference drives the Avaya layout: Both_Classic_and_Standard_Sets shows the
                ' Avaya group; Use_Classic_with_Standard_Directory also hides Reports and
                ' Configured Sets; the other three preferences keep the defaults, leaving the
                ' Avaya group hidden.
                setPreference = GetStandardSetPreference()
                Select Case setPreference
                    Case StandardSetPreference.Automatic_by_Switch_Type
                    Case StandardSetPreference.Both_Classic_and_Standard_Sets
                        showAvayaData = True
                    Case StandardSetPreference.Use_Classic_UI
                    Case StandardSetPreference.Use_Standard_Sets
                    Case StandardSetPreference.Use_Classic_with_Standard_Directory
                        showReportMenu = False
                        showAvayaData = True
                        showConfiguredSetGroup = False
                End Select

            ' Cisco, AS5300 and CALTETIX have no configured sets group, and their captions are left as
            ' they were.
            Case SwitchType.Unified_Communications_Manager
                showConfiguredSetGroup = False

            Case SwitchType.AS5300
                showConfiguredSetGroup = False

            Case SwitchType.CALTETIX_3C
                showConfiguredSetGroup = False


            ' Covers HiPath, Mitel, Unknown and any type not listed above. Captions are reset only
            ' when the legacy groups are visible, so for Unknown and Mitel they keep whatever text
            ' they last had.
            Case Else
                If showLegacySettings Then
                    connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfService)
                    connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfServiceName
                    connectionTool = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ClassOfServiceGroup).Tools.Item(CustomKeys.ShowClassOfRestriction)
                    connectionTool.CustomizedCaption = My.Resources.Messages.SwitchClassOfRestrictionName

                    connectionTool = m_Toolbar.SettingsToolHelper.Group("Ports").Tools.Item(CustomKeys.PortShowView)
                    connectionTool.CustomizedCaption = My.Resources.Messages.SwitchPortName
                End If
        End Select

        ' Each single-type group is visible only for its own type; for example, a HiPath record
        ' shows the HiPath group and none of the others in this list.
        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.CS2100GroupName, showCS2100Group)
        m_Toolbar.SettingsToolHelper.SetGroupVisibility("CS1000_M1", showCS1000Group)

        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.EWSDGroupName, typeOfSwitch = SwitchType.EWSD)
        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.HiPathGroupName, typeOfSwitch = SwitchType.HiPath)
        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.AS5300GroupName, typeOfSwitch = SwitchType.AS5300)
        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.CiscoGroupName, typeOfSwitch = SwitchType.Unified_Communications_Manager)
        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.CALTETIXGroupName, typeOfSwitch = SwitchType.CALTETIX_3C)

        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.ReportsGroupName, showReportMenu)
        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.AvayaGroupName, showAvayaData)

        m_Toolbar.SettingsToolHelper.SetGroupVisibility(CustomKeys.ConfiguredSetsGroup, showConfiguredSetGroup)

        ' The DataSync tool is looked up inside the Reports group, so it has to stay in that group
        ' for this lookup to find it.
        Dim dataSyncTool As ToolBase = m_Toolbar.SettingsToolHelper.Group(CustomKeys.ReportsGroupName).Tools.Item(CustomKeys.DataSync)
        dataSyncTool.CustomizedCaption = dataSyncCaption
    End Sub

    ''' <summary>
    ''' Seeds an EWSD switch with class-of-service rows named after the DSN members,
    ''' class-of-restriction rows named after the PSTN members, and five line class code rows per
    ''' pair. Each table's empty DataSet comes from an INSERT.BEGIN transfer and is saved by the
    ''' matching INSERT transfer. Rows are added by position, so their value order has to match the
    ''' column order of the returned tables.
    ''' </summary>
    Private Sub BuildCosCorLccForEWSD()
        Dim switchGuid As Guid = m_frmDetails.GuidFieldValue

        'COS
        Dim modState As ModelState
        modState = New ModelState("SwitchClassOfService.INSERT.BEGIN")
        modState.HashTable.Add("Ambiguous_GUID", switchGuid)
        WinController.TransferControl(modState)
        Dim dsCos As DataSet = DirectCast(modState.HashTable.Item("DataSet"), DataSet)

        ' The six DSN names give six rows, each holding a new Guid, the switch Guid and the name.
        For Each cosName As String In [Enum].GetNames(GetType(DSN))
            dsCos.Tables(0).Rows.Add(Guid.NewGuid, switchGuid, cosName)
        Next

        'COR
        Dim modStateCOR As ModelState
        modStateCOR = New ModelState("SwitchClassOfRestriction.INSERT.BEGIN")
        WinController.TransferControl(modStateCOR)
        Dim dsCor As DataSet = DirectCast(modStateCOR.HashTable.Item("DataSet"), DataSet)

        For Each corName As String In [Enum].GetNames(GetType(PSTN))
            dsCor.Tables(0).Rows.Add(Guid.NewGuid, switchGuid, corName)
        Next

        'LCC
        Dim modStateLCC As ModelState
        modStateLCC = New ModelState("SwitchLineClassCode.INSERT.BEGIN")
        WinController.TransferControl(modStateLCC)
        Dim dsLcc As DataSet = DirectCast(modStateLCC.HashTable.Item("DataSet"), DataSet)
        ' The nested loops cover every class-of-service and class-of-restriction pair: 6 by 6
        ' gives 36 pairs and, with five codes per pair, 180 line class code rows, each pointing at
        ' both parent rows through their Guid columns.
        For Each row As DataRow In dsCos.Tables(0).Rows
            For Each rowCor As DataRow In dsCor.Tables(0).Rows

                ' Analog uses device MS, digital voice and data use EKTS, and the two IBA rows are
                ' built with SetType.Digital, so GetLCC's non-EKTS digital branch supplies their
                ' codes. Example: Metro with Restricted gives MXMRX for the MS row.
                Dim lcc_Analog As String = GetLCC(deviceName:="MS", setTypeValue:=SetType.Analog, dataModeValue:=DataMode.Voice, dsnName:=row.Item("Class_Of_Service").ToString, pstnName:=rowCor.Item("Class_Of_Restriction").ToString)
                Dim lcc_Digital_Voice As String = GetLCC(deviceName:="EKTS", setTypeValue:=SetType.Digital, dataModeValue:=DataMode.Voice, dsnName:=row.Item("Class_Of_Service").ToString, pstnName:=rowCor.Item("Class_Of_Restriction").ToString)
                Dim lcc_Digital_Data As String = GetLCC(deviceName:="EKTS", setTypeValue:=SetType.Digital, dataModeValue:=DataMode.Data, dsnName:=row.Item("Class_Of_Service").ToString, pstnName:=rowCor.Item("Class_Of_Restriction").ToString)

                Dim lcc_Analog_IBA_Voice As String = GetLCC(deviceName:="IBA", setTypeValue:=SetType.Digital, dataModeValue:=DataMode.Voice, dsnName:=row.Item("Class_Of_Service").ToString, pstnName:=rowCor.Item("Class_Of_Restriction").ToString)
                Dim lcc_Analog_IBA_Data As String = GetLCC(deviceName:="IBA", setTypeValue:=SetType.Digital, dataModeValue:=DataMode.Data, dsnName:=row.Item("Class_Of_Service").ToString, pstnName:=rowCor.Item("Class_Of_Restriction").ToString)

                dsLcc.Tables(0).Rows.Add(Guid.NewGuid, switchGuid, lcc_Analog, row.Item("Guid"), rowCor.Item("Guid"), "MS")
                dsLcc.Tables(0).Rows.Add(Guid.NewGuid, switchGuid, lcc_Digital_Voice, row.Item("Guid"), rowCor.Item("Guid"), "EKTS")
                dsLcc.Tables(0).Rows.Add(Guid.NewGuid, switchGuid, lcc_Digital_Data, row.Item("Guid"), rowCor.Item("Guid"), "EKTS")

                dsLcc.Tables(0).Rows.Add(Guid.NewGuid, switchGuid, lcc_Analog_IBA_Voice, row.Item("Guid"), rowCor.Item("Guid"), "IBA")
                dsLcc.Tables(0).Rows.Add(Guid.NewGuid, switchGuid, lcc_Analog_IBA_Data, row.Item("Guid"), rowCor.Item("Guid"), "IBA")
            Next
        Next

        ' Saved in the order class of service, class of restriction, line class code; the line
        ' class code rows carry the Guids of rows from the first two sets.
        Dim modStateCosSave = New ModelState("SwitchClassOfService.INSERT")
        modStateCosSave.HashTable.Add("DataSet", dsCos)
        WinController.TransferControl(modStateCosSave)

        Dim modStateCorSave = New ModelState("SwitchClassOfRestriction.INSERT")
        modStateCorSave.HashTable.Add("DataSet", dsCor)
        WinController.TransferControl(modStateCorSave)

        Dim modStateLccSave = New ModelState("SwitchLineClassCode.INSERT")
        modStateLccSave.HashTable.Add("DataSet", dsLcc)
        WinController.TransferControl(modStateLccSave)

        ' Recorded so SaveAll does not ask again for this form instance.
        m_lccCreated = True

    End Sub

    Public Enum SetType
        Analog
        Digital
    End Enum

    Public Enum DataMode
        Voice
        Data
    End Enum

    ''' <summary>
    ''' DSN and PSTN member names become the seeded row names, and their first letters become part
    ''' of the line class codes, so renaming a member changes both the stored name and the generated
    ''' code.
    ''' </summary>
    Public Enum DSN
        Local
        Metro
        Country
        Europe
        Conus
        World
    End Enum

    Public Enum PSTN
        Local
        Country
        Europe
        Conus
        World
        Restricted
    End Enum

    ''' <summary>
    ''' Builds a five-character code: DSN letter, X, a device letter, PSTN letter, X. Each letter is
    ''' the name's first character except Conus, which maps to U so it stays distinct from Country.
    ''' The device letter is M for analog, E or K for EKTS voice or data, and V or B for other
    ''' digital voice or data. Example: Conus and World for EKTS voice give UXEWX.
    ''' </summary>
    Private Function GetLCC(deviceName As String, setTypeValue As SetType, dataModeValue As DataMode, dsnName As String, pstnName As String) As String
        Dim dsnCode As String

        If dsnName.Trim.ToUpper = "CONUS" Then
            dsnCode = "U"
        Else
            ' Substring(0, 1) needs at least one character; BuildCosCorLccForEWSD always passes
            ' enum member names.
            dsnCode = dsnName.Substring(0, 1)
        End If

        Dim pstnCode As String
        If pstnName.Trim().ToUpper = "CONUS" Then
            pstnCode = "U"
        Else
            pstnCode = pstnName.Substring(0, 1)
        End If

        Select Case setTypeValue
            Case SetType.Analog
                Return dsnCode & "XM" & pstnCode & "X"
            Case SetType.Digital
                If deviceName = "EKTS" Then
                    Select Case dataModeValue
                        Case DataMode.Voice
                            Return dsnCode & "XE" & pstnCode & "X"
                        Case DataMode.Data
                            Return dsnCode & "XK" & pstnCode & "X"
                        Case Else
                    End Select
                Else
                    Select Case dataModeValue
                        Case DataMode.Data
                            Return dsnCode & "XB" & pstnCode & "X"
                        Case DataMode.Voice
                            Return dsnCode & "XV" & pstnCode & "X"
                    End Select

                End If
        End Select
        ' Every SetType and DataMode member returns above, so the empty string results only from
        ' values outside those enums.
        Return ""
    End Function

    ''' <summary>
    ''' Dispatches ribbon clicks by tool key. A record still in Switch.INSERT.BEGIN has not been
    ''' saved, so every action is refused and the default tool is highlighted again until the user
    ''' saves. Exceptions from any handler are shown in an error form instead of escaping the click.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)
        If m_frmDetails.ModelState.ActionKey = "Switch.INSERT.BEGIN" Then
            DisplayMessage.Show("This record has not been saved. Please click Save before continuing.",
                                "Update Needed", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ShowDetails_HighlightDefaultTool()
            Return
        End If

        Try

            Select Case e.Tool.Key
                Case CustomKeys.ViewDetails : ShowDetailsFromRibbon()
                Case CustomKeys.ShowSwitchScriptHistory : ShowSwitchScriptHistory("Basic")
                Case CustomKeys.ShowSwitchScriptHistorySimple : ShowSwitchScriptHistory("Basic")
                Case CustomKeys.ShowSwitchScriptHistoryDetail : ShowSwitchScriptHistory("Detail")
                Case FrmPortDisplay.PortViewStyle.PortUsage.ToString : ShowPortUsage()
                Case FrmPortDisplay.PortViewStyle.PortShowAll.ToString, CustomKeys.PortShowView.ToString : ShowPorts(FrmPortDisplay.PortViewStyle.PortShowAll)
                Case FrmPortDisplay.PortViewStyle.PortShowBad.ToString : ShowPorts(FrmPortDisplay.PortViewStyle.PortShowBad)
                Case FrmPortDisplay.PortViewStyle.PortShowSpare.ToString : ShowPorts(FrmPortDisplay.PortViewStyle.PortShowSpare)
                Case FrmPortDisplay.PortViewStyle.PortShowActive.ToString : ShowPorts(FrmPortDisplay.PortViewStyle.PortShowActive)
                Case FrmPortDisplay.PortViewStyle.PortShowCombinedSummary.ToString : ShowPorts(FrmPortDisplay.PortViewStyle.PortShowCombinedSummary)
                Case FrmPortDisplay.PortViewStyle.PortShowGeneralSummary.ToString : ShowPorts(FrmPortDisplay.PortViewStyle.PortShowGeneralSummary)
                Case FrmPortDisplay.PortViewStyle.PortShowDetailedSummary.ToString : ShowPorts(FrmPortDisplay.PortViewStyle.PortShowDetailedSummary)
                ' Range edits act on the selected group of the open port view, so they need
                ' m_frmPorts to exist and to be the active MDI child; the message tells the user
                ' which of the two conditions failed.
                Case CustomKeys.PortAddRange
                    If m_frmPorts Is Nothing Then
                        DisplayMessage.Show("Please open a port view and select a port group to add a range to.", "No port view loaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf Not (Me.ActiveMdiChild Is m_frmPorts) Then
                        DisplayMessage.Show("Please open a port view and select a port group to add a range to.", "Port view not opened", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        m_frmPorts.AddRangeToSelectedPortGroup()
                    End If
                Case CustomKeys.PortDeleteRange
                    If m_frmPorts Is Nothing Then
                        DisplayMessage.Show("Please open a port view and select a port group to delete a range from.", "No port view loaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf Not (Me.ActiveMdiChild Is m_frmPorts) Then
                        DisplayMessage.Show("Please open a port view and select a port group to delete a range from.", "Port view not opened", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        m_frmPorts.DeleteRangeFromSelectedPortGroup()
                    End If

                Case CustomKeys.LoadImportPortGroup.ToString
                    LoadImportPortGroup()
                Case CustomKeys.ShowSMA, CustomKeys.ShowSMAItem
                Case CustomKeys.ShowSMAHistory : ShowSMAHistory()
                Case CustomKeys.ConfiguredSets : ShowConfiguredSets()
                Case CustomKeys.ViewSites, CustomKeys.ViewSitesTool : ShowSites()
                Case CustomKeys.ConnectionView, CustomKeys.ConnectionViewItem
                Case CustomKeys.ConnectionNew : NewConnection()
                Case CustomKeys.ConnectionEdit : EditConnection()
                Case CustomKeys.ConnectionDelete : DeleteConnection()
                Case CustomKeys.ShowClassOfService : ShowClassOfService()
                Case CustomKeys.ShowClassOfRestriction : ShowClassOfRestriction()

                Case CustomKeys.ShowLineClassCode : ShowLineClassCode()
                Case CustomKeys.RunLineClassCodeFix : RunLineClassCodeFix()

                Case CustomKeys.AllSpeedDialGroups : ShowSpeedDialGroups(True)
                Case CustomKeys.AddSpeedDialGroups : AddNewSpeedDialGroup()

                Case CustomKeys.AllSwitchHuntGroups : ShowSwitchHuntGroups(True)
                Case CustomKeys.AddSwitchHuntGroups : AddNewSwitchHuntGroups()

                Case CustomKeys.FeatureKeyMaps : ShowFeatureKeyMaps()
                Case CustomKeys.AllHotLineIndex : ShowHotLineIndex(True)
                Case CustomKeys.AllWarmLineIndex : ShowWarmLineIndex(True)

                Case CustomKeys.GlobalVars : ShowGlobalVariables()
                ' ShowGlobalVariables runs first because SetDefaultInitialValue reads the grid of
                ' m_frmGlobals, which that call creates and loads.
                Case CustomKeys.DefaultInitialValue : ShowGlobalVariables() : SetDefaultInitialValue()
                Case CustomKeys.DataSync : Do_DataSync()
                Case CustomKeys.AddDataSync : Do_AddDataSync()
                Case CustomKeys.AnalogMainAssoc : ShowAssociationForm(Schema.SetType.CategoryType.Analog)
                Case CustomKeys.AnalogSIPMainAssoc : ShowAssociationForm(Schema.SetType.CategoryType.AnalogSIP)
                Case CustomKeys.DigitalMainAssoc : ShowAssociationForm(Schema.SetType.CategoryType.Digital)
                Case CustomKeys.IPMainAssoc : ShowAssociationForm(Schema.SetType.CategoryType.IP)
                Case CustomKeys.FieldAssoc : ShowAssociationForm(Nothing)
                ' Both sync keys share one path; only SyncNowFromFile asks for a file before the
                ' request is built.
                Case CustomKeys.SyncNowAction, CustomKeys.SyncNowFromFile
                    Dim syncingFromFile As Boolean = False
                    If e.Tool.Key = CustomKeys.SyncNowFromFile Then syncingFromFile = True
                    DoSyncNowAction(syncingFromFile)
                Case CustomKeys.DevicePoolAction : ShowDevicePoolsForm()
                Case Else
                    ' Keys with the report prefix open a switch report, keys ending in _LISTITEM
                    ' are ignored, and any other key goes to the base class.
                    If e.Tool.Key.StartsWith(CustomKeys.SwitchReportPrefix) Then
                        ShowTheSwitchReport(e.Tool.Key)
                    ElseIf e.Tool.Key.EndsWith("_LISTITEM") Then
                        'Do nothing
                    Else
                        MyBase.ManageCustomActions(sender, e)
                    End If
            End Select
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' Created once with this form's GuidFieldValue and then reused, always shown through
    ''' ShowSubForm.
    ''' </summary>
    Private Sub ShowDevicePoolsForm()
        If (m_frmDevicePool Is Nothing) Then
            m_frmDevicePool = New FrmDevicePools()
            m_frmDevicePool.MdiParent = Me
            m_frmDevicePool.LoadData(Me.GuidFieldValue)
        End If

        ShowSubForm(m_frmDevicePool)
    End Sub

    ''' <summary>
    ''' Only records for which AllowNewSyncOption is True run the sync; all others get a message.
    ''' </summary>
    Private Sub DoSyncNowAction(syncingFromFile As Boolean)
        If AllowNewSyncOption() Then
            'New VoIP sync options
            DoSyncNowAction_VoIP(syncingFromFile)
        Else
            'Old data sync options
            DisplayMessage.Show("This switch type does not support the Sync Now action.")
        End If
    End Sub

    ''' <summary>
    ''' For Avaya the answer depends on the standard set preference: Automatic_by_Switch_Type,
    ''' Use_Classic_UI and Use_Standard_Sets give False, and any other preference gives True. Every
    ''' other type defers to ShowNewSyncOption. AllowClassicSync returns the opposite, so for any
    ''' record exactly one of Sync Now and Legacy Data Sync is allowed.
    ''' </summary>
    Private Function AllowNewSyncOption() As Boolean
        If m_switchType = SwitchType.Avaya Then
            'New versus Classic settings only apply for Avaya switch types
            Dim preference As StandardSetPreference = GetStandardSetPreference()
            Select Case preference
                Case StandardSetPreference.Automatic_by_Switch_Type : Return False
                Case StandardSetPreference.Use_Classic_UI : Return False
                Case StandardSetPreference.Use_Standard_Sets : Return False
                Case Else : Return True
            End Select
        End If

        Return ShowNewSyncOption(m_switchType)
    End Function

    ''' <summary>
    ''' Only AS5300, Cisco and CALTETIX fall through to True. Every other type, None included, returns
    ''' False.
    ''' </summary>
    Private Shared Function ShowNewSyncOption(typeOfSwitch As SwitchType) As Boolean
        Select Case typeOfSwitch
            Case SwitchType.Unknown : Return False

            Case SwitchType.Avaya : Return False
            Case SwitchType.HiPath : Return False
            Case SwitchType.EWSD : Return False

            Case SwitchType.AS5300
            Case SwitchType.Unified_Communications_Manager
            Case SwitchType.CALTETIX_3C

            Case Else : Return False
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Reads the optional file before touching the model, so a cancelled dialog or an empty file
    ''' stops without a login prompt. BuildAPISyncModel returns Nothing when the login is cancelled;
    ''' otherwise the file text goes under FileData and the request runs under a
    ''' SingleServiceMonitor with ResyncFromSwitchComplete as its completion handler.
    ''' </summary>
    Private Sub DoSyncNowAction_VoIP(syncingFromFile As Boolean)
        Dim modState As ModelState
        Dim fileData As String = String.Empty

        ' This call sits outside the Try, so a read error it raises propagates to
        ' ManageCustomActions, which shows it.
        If Not GetFileDataForSyncingFromFile(syncingFromFile, fileData) Then Return

        Try
            modState = BuildAPISyncModel("SwitchSyncRequest.INSERT.ResyncFromSwitch", True)

            If modState Is Nothing Then
                'Either do not have a connection, or user did not enter a valid login
            Else
                modState.HashTable.Item("FileData") = fileData
                Dim monitor As New SingleServiceMonitor

                AddHandler monitor.MonitoringComplete, AddressOf ResyncFromSwitchComplete
                monitor.StartAndMonitorCESProcess(modState, "Resyncing from switch")

            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True with fileData left as passed when no file is wanted. Otherwise it needs OK from
    ''' the dialog and a file with non-whitespace content; a read failure is rethrown as a new
    ''' exception whose message embeds the original exception's text.
    ''' </summary>
    Private Function GetFileDataForSyncingFromFile(syncingFromFile As Boolean, ByRef fileData As String) As Boolean
        If syncingFromFile Then
            Dim dlg As New OpenFileDialog
            Dim dlgResult As DialogResult = dlg.ShowDialog
            If dlgResult = DialogResult.OK Then
                Try
                    fileData = IO.File.ReadAllText(dlg.FileName)
                Catch ex As Exception
                    Throw New Exception(String.Format("Error reading file - {0}", ex.ToString))
                End Try
                If (fileData.Trim = String.Empty) Then
                    MessageBox.Show("File is empty.  Please select a valid switch report file.")
                    Return False
                End If
            Else
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub ResyncFromSwitchComplete(sender As Object, e As MonitoringCompleteEventArgs)
    End Sub

    ''' <summary>
    ''' Builds the sync request for the current switch: the switch Guid goes under SwitchGuidToSync,
    ''' and also under SwitchGUID when addSwitchGuid is True, and the first connection is stamped
    ''' with it. When the connection's fields are incomplete, the connection is attached to the
    ''' model state and the login dialog shown; a cancelled login returns Nothing, which the caller
    ''' treats as no request.
    ''' </summary>
    Private Function BuildAPISyncModel(actionKey As String, Optional ByVal addSwitchGuid As Boolean = False) As ModelState
        Dim switchGuid As Guid = GuidHelper.ObjectToGuid(m_frmDetails("GUID", True, False))
        Dim connectionDto As Unique.DTO.Table.SwitchConnection.DTOBasic
        Dim modState As New ModelState(actionKey)

        If addSwitchGuid Then modState.HashTable("SwitchGUID") = switchGuid
        connectionDto = GetFirstConnection()
        connectionDto.SwitchGUID = switchGuid
        modState.HashTable.Item("SwitchGuidToSync") = switchGuid
        modState.HashTable.Item("CESMonitor.RunFromLORVEBEX") = True
        If Not ModelHelper.AreConnectionFieldsFilledOut(connectionDto) Then
            ModelHelper.SetSwitchConnectionDTO(modState, connectionDto)
            If Not FrmSwitchLogin.ShowLogin(modState, Me) Then
                Return Nothing
            End If
        End If

        Return modState
    End Function

    ''' <summary>
    ''' Comes from the connection details form created by CreateDetailsForm, so it is available only
    ''' once a details form exists.
    ''' </summary>
    Friend Function GetFirstConnection() As Unique.DTO.Table.SwitchConnection.DTOBasic
        Return m_frmConnectionDetail.GetFirstConnection
    End Function

#End Region

#Region "Set Default Intial Value"
    ''' <summary>
    ''' For each global settings row whose Description holds text between a colon and an exclamation
    ''' mark, copies that text into Initial_Value; rows without the pattern keep their value. Needs
    ''' m_frmGlobals loaded, which ManageCustomActions ensures by calling ShowGlobalVariables first.
    ''' </summary>
    Public Sub SetDefaultInitialValue()
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim rows As Infragistics.Win.UltraWinGrid.RowEnumerator
        Dim newValue As String

        rows = m_frmGlobals.GridControl1.uGrid.Rows.GetEnumerator()
        Do While (rows.MoveNext)
            row = rows.Current
            newValue = GetDefaultInitialValue(row.Cells(SwitchGlobalSettingsDetailed.Fields.Description.ToString).Value.ToString)
            If newValue <> "" Then
                row.Cells(SwitchGlobalSettingsDetailed.Fields.Initial_Value.ToString).Value = newValue 'Asi : Global Variable Value
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Returns the text after the first colon and before the first exclamation mark, or an empty
    ''' string when either is missing or the colon comes later. Example: "Timeout:30!" has the colon
    ''' at 7 and the mark at 10, giving start 8, end 9, length 2 and the result 30. With ":!"
    ''' adjacent the length is 0, so the result is empty and the row is left alone.
    ''' </summary>
    Public Function GetDefaultInitialValue(ByVal Description As String) As String
        Dim intStartIndex, intEndIndex, intLength As Integer
        GetDefaultInitialValue = ""
        intStartIndex = Description.IndexOf(":")
        intEndIndex = Description.IndexOf("!")
        If intStartIndex = -1 Or intEndIndex = -1 Or intStartIndex > intEndIndex Then
            Exit Function
        Else
            intStartIndex = intStartIndex + 1
            intEndIndex = intEndIndex - 1
            intLength = intEndIndex - intStartIndex + 1

            GetDefaultInitialValue = Description.Substring(intStartIndex, intLength)
        End If
    End Function
#End Region

    ''' <summary>
    ''' Passes the Connections group name and the ConnectionNew key to EnableRibbonActionsByGroup;
    ''' ShowDetails calls it with False each time the details view is shown.
    ''' </summary>
    Private Sub EnableConnectionActions(enableActions As Boolean)
        EnableRibbonActionsByGroup(m_Toolbar.UltraToolbarsManager1, CustomKeys.ConnectionGroupName, _
                          enableActions, CustomKeys.ConnectionNew)
    End Sub

    ''' <summary>
    ''' Runs the base details view and then disables the connection actions.
    ''' </summary>
    Protected Overrides Sub ShowDetails(savePreference As Boolean)
        MyBase.ShowDetails(savePreference)
        EnableConnectionActions(False)
    End Sub

#Region "CAIRS Form to Form Actions"
    ''' <summary>
    ''' Overrides the base without calling it and leaves cellEditMode as it was passed.
    ''' </summary>
    Protected Overrides Sub GridOverrideCellEditModeOnDetailsForm(columnName As String,
                                                        ByRef cellEditMode As Infragistics.Win.UltraWinGrid.Activation)

    End Sub

    ''' <summary>
    ''' Assigning the WithEvents field moves the grid event subscription to each new details form.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmConnectionDetail = New FrmSwitchConnectionDetails(m_deleteFunction)

        Return m_frmConnectionDetail
    End Function

    ''' <summary>
    ''' Opens the SMA window for a chosen connection after two server checks, permission for the
    ''' switch first and then whether the connection is registered. An empty connection Guid stops
    ''' with a prompt, and each failed check ends with its own message.
    ''' </summary>
    Public Sub OpenSMAConnection(connectionGuid As Guid)
        Dim switchGuid As Guid
        Dim switchTypeValue As Object
        If connectionGuid = Guid.Empty Then
            DisplayMessage.Show("Please select a connection to connect to.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' The value read is the GUID column of the first row of the switch table, cast to
            ' Guid; a Nothing value leaves switchGuid as an empty Guid.
            switchTypeValue = DataSetInModel.Tables(Schema.Switch.TblName).Rows(0).Item(Schema.Switch.Fields.GUID.ToString)

            If switchTypeValue Is Nothing Then
                switchGuid = Nothing
            Else
                switchGuid = DirectCast(switchTypeValue, Guid)
            End If

            If HasSMAPermission(switchGuid) Then
                If SwitchIsRegistred(connectionGuid) Then
                    'OpenSMA
                    Dim switchSerialNo As String = AMC.CurrentFieldValue(Schema.Switch.Fields.Switch_Name.ToString, True, False, False).ToString
                    Dim smaForm As FrmSMAMain

                    ' Switch_Name is passed to FrmSMAMain as its switchSerialNo argument, with the
                    ' current m_switchType.
                    smaForm = New FrmSMAMain(connectionGuid, Me.DetailRecordGUID, m_switchType, switchSerialNo)
                    Main.PositionToMainForm(smaForm, True)
                    smaForm.Show()
                Else
                    DisplayMessage.Show("The SMA connection could not be opened. The connection for this switch is not currently registered." & vbNewLine & "Verify that the SMA service is running and that Cairs and SMA are connected to LORVEBEX.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                DisplayMessage.Show("The current profile does not have access to this SMA connection.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A new FrmSwitchSMASessions is created on each call, neither cached nor parented to this MDI
    ''' form.
    ''' </summary>
    Private Sub ShowSMAHistory()
        Try
            Dim gridSwitchSMASessions As New FrmSwitchSMASessions(Me.DetailRecordGUID)

            gridSwitchSMASessions.Show()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Creates and loads the set management list once; a failed load disposes it and clears the
    ''' field so the next click starts over, and later clicks show the cached form.
    ''' </summary>
    Private Sub ShowConfiguredSets()
        If m_Frm_SetManagementList Is Nothing Then
            m_Frm_SetManagementList = New FrmSetManagementListDetail
            m_Frm_SetManagementList.MdiParent = Me
            If Not m_Frm_SetManagementList.LoadData(m_frmDetails.GuidFieldValue) Then
                m_Frm_SetManagementList.Dispose()
                m_Frm_SetManagementList = Nothing
                Return
            End If


        End If

        m_Frm_SetManagementList.Show()
    End Sub

    ''' <summary>
    ''' Asks the server whether the connection is registered, reading the answer from ReturnValue; a
    ''' transfer error is shown and treated as not registered.
    ''' </summary>
    Private Function SwitchIsRegistred(connectionGuid As Guid) As Boolean
        Dim modState As New ModelState("SMA.UPDATE.BO.CHECKSERVERISREGISTERED")

        Try
            modState.HashTable.Add("ConnectionGUID", connectionGuid)
            WinController.TransferControl(modState)
        Catch ex As Exception
            DisplayMessage.Show("Error checking the SMA registration on the server." & vbNewLine & vbNewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

        Return CBool(modState.HashTable("ReturnValue"))
    End Function

    ''' <summary>
    ''' Same ReturnValue convention, but errors from this transfer are not caught here and propagate
    ''' to the caller of OpenSMAConnection.
    ''' </summary>
    Private Function HasSMAPermission(switchGuid As Guid) As Boolean
        Dim modState As New ModelState("SMA.UPDATE.CHECKSMAPERMISSION")

        modState.HashTable.Add("SwitchGUID", switchGuid)
        WinController.TransferControl(modState)

        Return CBool(modState.HashTable.Item("ReturnValue"))
    End Function

    ''' <summary>
    ''' The form title is fixed from m_switchType when the form is created, but the column header is
    ''' reset on every show, so a later type change shows there.
    ''' </summary>
    Private Sub ShowClassOfService()
        If m_frmSwitchCOS Is Nothing Then

            m_frmSwitchCOS = New FrmClassOfService(CustomKeys.ClassOfServiceName(m_switchType))
            m_frmSwitchCOS.MdiParent = Me
            If Not m_frmSwitchCOS.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmSwitchCOS.Dispose()
                m_frmSwitchCOS = Nothing
                Return
            Else
            End If
        Else
        End If
        m_frmSwitchCOS.TreeController.m_ultraGridControl.Rows.Band.Columns.Item(SwitchClassOfService.Fields.Class_Of_Service.ToString).Header.Caption = CustomKeys.ClassOfServiceName(m_switchType)
        ShowSubForm(m_frmSwitchCOS)
    End Sub

    ''' <summary>
    ''' Same create-once, reset-header pattern as ShowClassOfService, for the class-of-restriction
    ''' list.
    ''' </summary>
    Private Sub ShowClassOfRestriction()
        If m_frmSwitchCOR Is Nothing Then

            m_frmSwitchCOR = New FrmClassOfRestriction(CustomKeys.ClassOfRestrictionName(m_switchType))
            m_frmSwitchCOR.MdiParent = Me
            If Not m_frmSwitchCOR.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmSwitchCOR.Dispose()
                m_frmSwitchCOR = Nothing
                Return
            Else
            End If
        Else
        End If
        m_frmSwitchCOR.TreeController.m_ultraGridControl.Rows.Band.Columns.Item(SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString).Header.Caption = CustomKeys.ClassOfRestrictionName(m_switchType)
        ShowSubForm(m_frmSwitchCOR)
    End Sub

    ''' <summary>
    ''' Refuses to open while either the class-of-service or class-of-restriction form has unsaved
    ''' changes, since line class code rows reference their rows; forms never opened count as
    ''' unchanged. On refusal the cached line class code form reference is dropped, so the next
    ''' successful open builds and loads a new one.
    ''' </summary>
    Private Sub ShowLineClassCode()
        If (If(m_frmSwitchCOS Is Nothing, False, m_frmSwitchCOS.HasChanges) OrElse If(m_frmSwitchCOR Is Nothing, False, m_frmSwitchCOR.HasChanges)) Then
            DisplayMessage.Show("Changes have been made to the " & CustomKeys.ClassOfServiceName(m_switchType) & _
                                " list and/or the " & CustomKeys.ClassOfRestrictionName(m_switchType) & _
                                ". Please save these changes before continuing.")
            m_frmLineClassCode = Nothing
        Else
            If m_frmLineClassCode Is Nothing Then

                m_frmLineClassCode = New FrmSwitchLineClassCode(m_switchType)
                m_frmLineClassCode.MdiParent = Me
                If Not m_frmLineClassCode.LoadData(m_frmDetails.GuidFieldValue) Then
                    m_frmLineClassCode.Dispose()
                    m_frmLineClassCode = Nothing
                    Return
                Else
                End If
            Else
            End If
            m_frmLineClassCode.TreeController.m_ultraGridControl.Rows.Band.Columns.Item(SwitchLineClassCode.Fields.ClassOfServiceGUID.ToString).Header.Caption = CustomKeys.ClassOfServiceName(m_switchType)
            m_frmLineClassCode.TreeController.m_ultraGridControl.Rows.Band.Columns.Item(SwitchLineClassCode.Fields.ClassOfRestrictionGUID.ToString).Header.Caption = CustomKeys.ClassOfRestrictionName(m_switchType)
            ' Row selection is reset to the grid default each time the form is shown.
            m_frmLineClassCode.TreeController.m_ultraGridControl.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Default
            ShowSubForm(m_frmLineClassCode)
        End If
    End Sub

    ''' <summary>
    ''' Sends SwitchLineClassCode.UPDATE.RUNLINECLASSCODEFIX for this switch and reports
    ''' NumberOfImported as the count of sets changed.
    ''' </summary>
    Private Sub RunLineClassCodeFix()
        Dim modState As New ModelState("SwitchLineClassCode.UPDATE.RUNLINECLASSCODEFIX")
        modState.HashTable.Add("SwitchGUID", Me.DetailRecordGUID)
        WinController.TransferControl(modState)
        Dim numberOfLineClassOdeRowsImported As Integer = CInt(modState.HashTable("NumberOfImported"))
        DisplayMessage.ShowMessage(CStr(numberOfLineClassOdeRowsImported) & " main listed sets with empty Class of Service or Class of Restriction fixed.", MsgBoxStyle.OkOnly, Nothing)
    End Sub

#End Region


#Region "Switch Reports"

    ''' <summary>
    ''' Collects SwitchReportNames members whose name contains the type's name as a substring.
    ''' Example: Unified_Communications_Manager yields Unified_Communications_Manager_Phone_List and
    ''' Unified_Communications_Manager_Unfiltered_Phone_List.
    ''' </summary>
    Private Shared Function GetSwitchReportList(typeOfSwitch As SwitchType) As List(Of String)
        Dim returnList As New List(Of String)
        For Each switchReportName As Unique.CAIRS.Common.SwitchReports.SwitchReportNames In [Enum].GetValues(GetType(Unique.CAIRS.Common.SwitchReports.SwitchReportNames))
            If switchReportName.ToString.Contains(typeOfSwitch.ToString) Then
                returnList.Add(switchReportName.ToString)
            End If
        Next

        Return returnList
    End Function


    ''' <summary>
    ''' Both replacements use Regex, so switchTypeString acts as a pattern; SwitchType names contain
    ''' only letters, digits and underscores, which match literally. Every occurrence of the type
    ''' name is removed, then underscores become spaces, usually leaving a leading space.
    ''' </summary>
    Private Shared Function FixReportName(reportNameToFix As String, switchTypeString As String) As String
        reportNameToFix = Regex.Replace(reportNameToFix, switchTypeString, "")
        reportNameToFix = Regex.Replace(reportNameToFix, "_", " ")
        Return reportNameToFix
    End Function

    ''' <summary>
    ''' Sends the report request asynchronously with the stored login for this switch, then shows a
    ''' progress notification that the completion callback removes.
    ''' </summary>
    Private Sub ShowTheSwitchReport(reportName As String)
        Dim modState As New ModelState(ShowTheSwitchReport_GetActionKey(reportName))

        modState.HashTable.Add("SwitchGUID", Me.DetailRecordGUID)
        ' ReportName is the tool key with the prefix removed, which is the SwitchReportNames
        ' member name.
        modState.HashTable.Add("ReportName", Regex.Replace(reportName, CustomKeys.SwitchReportPrefix, ""))
        FrmSwitchLogin.SetCachedLogin(Me.DetailRecordGUID, modState)
        WinController.TransferControlAsync(modState, AddressOf ShowTheSwitchReportTransferComplete)

        StartAsyncNotification()
    End Sub

    ''' <summary>
    ''' Notifications are queued in request order so EndAsyncNotification can close them one per
    ''' completed request.
    ''' </summary>
    Private Sub StartAsyncNotification()
        Dim notify As New FrmCoreProgressNotification
        m_lstNotify.Enqueue(notify)
        notify.ShowProgress("Building report from the switch.  Please wait...")
    End Sub

    ''' <summary>
    ''' Disposes the oldest notification; with an empty queue it does nothing.
    ''' </summary>
    Private Sub EndAsyncNotification()
        If Not m_lstNotify.Any Then Return
        Dim notify As IDisposable = m_lstNotify.Dequeue
        notify.Dispose()
    End Sub

    ''' <summary>
    ''' The two Cisco phone list reports have their own action keys; every other report uses the
    ''' generic report action.
    ''' </summary>
    Private Function ShowTheSwitchReport_GetActionKey(reportName As String) As String
        Select Case reportName
            Case CustomKeys.SwitchReportPrefix & Unique.CAIRS.Common.SwitchReports.SwitchReportNames.Unified_Communications_Manager_Phone_List.ToString : Return "CiscoSync.LIST"
            Case CustomKeys.SwitchReportPrefix & Unique.CAIRS.Common.SwitchReports.SwitchReportNames.Unified_Communications_Manager_Unfiltered_Phone_List.ToString : Return "CiscoSync.LIST.Unfiltered"
            Case Else : Return "SwitchReports.UPDATE.GET_REPORT_DATASET"
        End Select
    End Function

    ''' <summary>
    ''' Runs when the async request completes. A switch connection exception means login data were
    ''' missing: the user is prompted and, on success, the same model state is sent again with its
    ''' exception cleared and this method as callback. Otherwise the data set is shown in a new
    ''' report view. The Finally block dismisses one notification on every path.
    ''' </summary>
    Private Sub ShowTheSwitchReportTransferComplete(sender As Object, modState As ModelState)
        Try
            'Check to see if missing login info 

            If SwitchConnectionException.ContainsMatchingType(modState.Exception) Then
                If FrmSwitchLogin.ShowLogin(modState, Me) Then
                    modState.Exception = Nothing
                    WinController.TransferControlAsync(modState, AddressOf ShowTheSwitchReportTransferComplete)
                End If
            Else
                Dim dsData As DataSet = ShowTheSwitchReportTransferComplete_GetDataSet(modState)
                Dim frmList As FrmGenericListMain = FrmGenericListMain.NewReportView("Switch Report Results")

                frmList.ShowForm(dsData)
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Error opening the switch report.", ex), ExceptionMessageBoxSymbol.Error, "")
        Finally
            EndAsyncNotification()
        End Try
    End Sub

    ''' <summary>
    ''' A model-state exception is wrapped and thrown. Cisco phone list actions return a DTO list
    ''' that becomes a DataSet without the IP_Address column; other actions return a DataSet
    ''' directly. A null result becomes a "No data found" exception, which the callback shows as an
    ''' error.
    ''' </summary>
    Private Function ShowTheSwitchReportTransferComplete_GetDataSet(modState As ModelState) As DataSet
        If modState.Exception IsNot Nothing Then Throw New ApplicationException("The switch report failed.", modState.Exception)

        Dim retVal As DataSet = Nothing

        Select Case modState.ActionKey
            Case "CiscoSync.LIST.Unfiltered", "CiscoSync.LIST"
                Dim dtoList As List(Of SwitchPhoneListQueryRecord) = DirectCast(modState.HashTable("DTOList"), List(Of SwitchPhoneListQueryRecord))
                Dim dtfd As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of SwitchPhoneListQueryRecord)
                If dtoList Is Nothing Then
                    Throw New ApplicationException("The data failed to load due to an unknown error.")
                Else
                    retVal = dtfd.CreateDataSet(dtoList)
                    retVal = RemoveIpAddressFromTable(retVal)
                End If

            Case Else
                retVal = DirectCast(modState.HashTable.Item("DataSet"), DataSet)
        End Select

        If retVal IsNot Nothing Then
            Return retVal
        Else
            Throw New ApplicationException("No data found. To retreive data, a switch sync must be run for this report type from System Admin.")
        End If
    End Function

    ''' <summary>
    ''' Errors such as a missing table or column are swallowed, so the data set is returned whether
    ''' or not the column was removed.
    ''' </summary>
    Private Function RemoveIpAddressFromTable(dsData As DataSet) As DataSet
        Try
            dsData.Tables("SwitchPhoneListQueryRecord").Columns.Remove("IP_Address")
        Catch ex As Exception
        End Try

        Return dsData
    End Function

#End Region

#Region "Hunt Group"
    ''' <summary>
    ''' Fills the ShowHuntGroups popup from a HuntGroup.LIST query for this switch, labelling items
    ''' with Hunt_Group_Name and using AllHuntGroups as the all-items key; the DataSet is passed
    ''' ByRef to LoadPopupMenuWithChildren.
    ''' </summary>
    Public Sub LoadHuntGroupMenu(ByRef dsHuntGroupList As System.Data.DataSet)

        LoadPopupMenuWithChildren(CustomKeys.ShowHuntGroups, "HuntGroup.LIST", Me.DetailRecordGUID, _
                                      Schema.SwitchHuntGroup.Fields.Hunt_Group_Name.ToString, CustomKeys.AllHuntGroups, dsHuntGroupList)
    End Sub

    Private Sub ShowHuntGroup()

    End Sub

    Private Sub ShowOfficeHuntGroup()

    End Sub



    Public Sub LoadOfficeHuntGroupMenu(ByRef dsHuntGroupList As System.Data.DataSet)

    End Sub

    ''' <summary>
    ''' Loads the previously synched hunt group form once. A failed load disposes it, clears the
    ''' field and returns to the details view; with showForm False the form is only loaded.
    ''' </summary>
    Private Sub ShowSwitchHuntGroups(showForm As Boolean)
        If m_frmSwitchHuntGroup Is Nothing Then
            m_frmSwitchHuntGroup = New FrmSwitchHuntGroupListDetail

            m_frmSwitchHuntGroup.MdiParent = Me
            If Not m_frmSwitchHuntGroup.LoadData(Me.GuidFieldValue) Then
                m_frmSwitchHuntGroup.Dispose()
                m_frmSwitchHuntGroup = Nothing
                ShowDetails(False)

                Return
            End If
        End If

        If showForm Then
            m_frmSwitchHuntGroup.Show()
        End If
    End Sub

    Private Sub AddNewSwitchHuntGroups()
        If m_switchType = SwitchType.HiPath Then
        Else
        End If
    End Sub

#End Region

#Region "Speed Dial Groups"

    ''' <summary>
    ''' HiPath uses the previously synched group list with the same load-or-return-to-details
    ''' handling as the hunt groups. Other types use FrmSpeedDialGroupList, built with the switch
    ''' Guid and the type as an integer; when it already exists it is shown and activated to bring
    ''' it forward.
    ''' </summary>
    Private Sub ShowSpeedDialGroups(showForm As Boolean)
        'Temporarily add in the ability to display Prev Sync'd Speed Dial Groups for HiPath switches
        If m_switchType = SwitchType.HiPath Then
            If (m_frmSwitchSpeedDialGroup Is Nothing) Then
                m_frmSwitchSpeedDialGroup = New FrmSwitchSpeedDialGroupListDetail

                m_frmSwitchSpeedDialGroup.MdiParent = Me
                If Not m_frmSwitchSpeedDialGroup.LoadData(Me.GuidFieldValue) Then
                    m_frmSwitchSpeedDialGroup.Dispose()
                    m_frmSwitchSpeedDialGroup = Nothing
                    ShowDetails(False)

                    Return
                End If

            End If

            If showForm Then
                m_frmSwitchSpeedDialGroup.Show()
            End If
        Else
            If m_frmSpdGrp Is Nothing Then
                m_frmSpdGrp = New FrmSpeedDialGroupList(m_frmDetails.GuidFieldValue, CInt(m_switchType))
                m_frmSpdGrp.MdiParent = Me
                m_frmSpdGrp.LoadData(m_frmDetails.GuidFieldValue)
                If showForm Then
                    m_frmSpdGrp.Show()
                End If
            Else
                If showForm Then
                    m_frmSpdGrp.Show()
                End If
                If showForm Then
                    m_frmSpdGrp.Activate()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' HiPath has no add path here. Other types open a set management form in speed dial group mode
    ''' for a new record, with ReloadSpeedDialGroupList as the callback that refreshes the list.
    ''' </summary>
    Private Sub AddNewSpeedDialGroup()
        If m_switchType = SwitchType.HiPath Then
        Else
            Dim setManagementNewForm As FrmSetManagementNew

            setManagementNewForm = New FrmSetManagementNew(AddressOf ReloadSpeedDialGroupList, _
                                                            New ActionSetBase(New Actions.SpeedDialGroupManagement), _
                                                             m_frmDetails.GuidFieldValue, m_switchType, _
                                                            Schema.SetManagementDerived.ConfigurationType.SpeedDialGroup, False)

            setManagementNewForm.ShowForm(Guid.Empty)

        End If
    End Sub

    ''' <summary>
    ''' Does nothing until the speed dial list has been opened at least once.
    ''' </summary>
    Private Sub ReloadSpeedDialGroupList()
        If m_frmSpdGrp IsNot Nothing Then
            m_frmSpdGrp.ReloadConnctionList()
        End If
    End Sub

#End Region

#Region "Hot Line Index"

    ''' <summary>
    ''' Acts only for HiPath; for any other type the click does nothing. A failed load disposes the
    ''' form, clears the field and returns to the details view.
    ''' </summary>
    Private Sub ShowHotLineIndex(showForm As Boolean)
        If m_switchType = SwitchType.HiPath Then
            If (m_frmSwitchHotLineIndex Is Nothing) Then
                m_frmSwitchHotLineIndex = New FrmSwitchHotLineIndex

                m_frmSwitchHotLineIndex.MdiParent = Me
                If Not m_frmSwitchHotLineIndex.LoadData(Me.GuidFieldValue) Then
                    m_frmSwitchHotLineIndex.Dispose()
                    m_frmSwitchHotLineIndex = Nothing
                    ShowDetails(False)

                    Return
                End If

            End If

            If showForm Then
                m_frmSwitchHotLineIndex.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same HiPath-only rule and failure handling as ShowHotLineIndex, for the warmline index.
    ''' </summary>
    Private Sub ShowWarmLineIndex(showForm As Boolean)

        If m_switchType = SwitchType.HiPath Then
            If (m_frmSwitchWarmLineIndex Is Nothing) Then
                m_frmSwitchWarmLineIndex = New FrmSwitchWarmLineIndex

                m_frmSwitchWarmLineIndex.MdiParent = Me
                If Not m_frmSwitchWarmLineIndex.LoadData(Me.GuidFieldValue) Then
                    m_frmSwitchWarmLineIndex.Dispose()
                    m_frmSwitchWarmLineIndex = Nothing
                    ShowDetails(False)

                    Return
                End If

            End If

            If showForm Then
                m_frmSwitchWarmLineIndex.Show()
            End If
        End If
    End Sub


#End Region

#Region "Call Pick Up Group"

    Private Sub ShowCallPickUpGroup()

    End Sub
    ''' <summary>
    ''' Same pattern as LoadHuntGroupMenu, for call pickup groups labelled by Call_Pickup_Name.
    ''' </summary>
    Public Sub LoadCallPickUpGroupMenu(ByRef dsCallPickUpGroupList As System.Data.DataSet)
        LoadPopupMenuWithChildren(CustomKeys.ShowCallPickUpGroups, "CallPickUpGroup.LIST", Me.DetailRecordGUID, _
                                  Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString, CustomKeys.AllCallPickUpGroups, dsCallPickUpGroupList)
    End Sub

#End Region

#Region "Intercom Group"

    Private Sub ShowIntercomGroup()

    End Sub
    ''' <summary>
    ''' Same pattern as LoadHuntGroupMenu, for intercom groups labelled by Intercom_Name.
    ''' </summary>
    Public Sub LoadIntercomGroupMenu(ByRef dsIntercomGroupList As System.Data.DataSet)
        LoadPopupMenuWithChildren(CustomKeys.ShowIntercomGroups, "IntercomGroup.LIST", Me.DetailRecordGUID, _
                                 Schema.IntercomGroup.Fields.Intercom_Name.ToString, CustomKeys.AllIntercomGroups, dsIntercomGroupList)
    End Sub

#End Region

#Region "Sites"

    ''' <summary>
    ''' Loads the site association list asynchronously, so the form can be shown while data are
    ''' still arriving; it is created once and reused.
    ''' </summary>
    Private Sub ShowSites()
        If m_frmSites Is Nothing Then
            m_frmSites = New FrmGenericSiteListAssoc(New Actions.Switch)
            m_frmSites.MdiParent = Me
            m_frmSites.LoadListAsync(Me.GuidFieldValue)
        End If

        ShowSubForm(m_frmSites)
    End Sub

#End Region

#Region "Port Group"

    ''' <summary>
    ''' Opens the import dialog modally for the current switch; nothing is cached.
    ''' </summary>
    Private Sub LoadImportPortGroup()

        Dim frm As New FrmImportPorts(m_frmDetails.GuidFieldValue)
        frm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' The view style is fixed at construction, so any existing port view is disposed and a new one
    ''' built on each request. A failed load leaves m_frmPorts as Nothing, which PortAddRange and
    ''' PortDeleteRange then report to the user.
    ''' </summary>
    Private Sub ShowPorts(displayStyle As FrmPortDisplay.PortViewStyle)
        If (m_frmPorts IsNot Nothing) Then
            m_frmPorts.Dispose()
            m_frmPorts = Nothing
        End If

        m_frmPorts = New FrmPortDisplay(displayStyle)
        m_frmPorts.MdiParent = Me
        If Not m_frmPorts.LoadData(m_frmDetails.GuidFieldValue) Then
            m_frmPorts.Dispose()
            m_frmPorts = Nothing

            Return
        End If

        ShowSubForm(m_frmPorts)
    End Sub

    ''' <summary>
    ''' Copies this form's display option into the port usage form before loading; the form is
    ''' cached after the first successful load, and a failed load returns to the details view.
    ''' </summary>
    Public Sub ShowPortUsage()
        If m_frmPortUsageNew Is Nothing Then
            m_frmPortUsageNew = New FrmPortUsage()
            m_frmPortUsageNew.FormDisplayOption = Me.FormDisplayOption
            m_frmPortUsageNew.MdiParent = Me
            If Not m_frmPortUsageNew.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmPortUsageNew.Dispose()
                m_frmPortUsageNew = Nothing
                ShowDetails(False)

                Return

            End If

        End If

        ShowSubForm(m_frmPortUsageNew)
    End Sub

#End Region

#Region "Feature Key Map"


    ''' <summary>
    ''' Created with the current type and switch Guid and cached; shown with Show rather than
    ''' ShowSubForm.
    ''' </summary>
    Private Sub ShowFeatureKeyMaps()
        Dim switchGuid As Guid
        If m_frmFeatKeyMap Is Nothing Then
            switchGuid = m_frmDetails.GuidFieldValue
            m_frmFeatKeyMap = New FrmFeatureKeyMapList(m_switchType, switchGuid)
            m_frmFeatKeyMap.MdiParent = Me
            If Not m_frmFeatKeyMap.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmFeatKeyMap.Dispose()
                m_frmFeatKeyMap = Nothing

                Return

            End If
        End If

        m_frmFeatKeyMap.Show()
    End Sub

#End Region

#Region "Switch Script History List"

    ''' <summary>
    ''' The list type is used only when the form is first created; asking for Detail after a Basic
    ''' list was opened shows the cached Basic form.
    ''' </summary>
    Private Sub ShowSwitchScriptHistory(Optional ByVal p_listType As String = "")
        If m_frmSwitchScriptHistory Is Nothing Then
            m_frmSwitchScriptHistory = New FrmSwitchScriptHistory(p_listType)
            m_frmSwitchScriptHistory.MdiParent = Me
            m_frmSwitchScriptHistory.LoadListAsync(m_frmDetails.GuidFieldValue)
        Else
        End If
        ShowSubForm(m_frmSwitchScriptHistory)
    End Sub

#End Region

#Region "Global Settings"


    ''' <summary>
    ''' Cached after the first successful load; the Global Variables and Default Initial Value
    ''' buttons both go through here.
    ''' </summary>
    Private Sub ShowGlobalVariables()
        If m_frmGlobals Is Nothing Then
            m_frmGlobals = New FrmGlobalSettings
            m_frmGlobals.MdiParent = Me
            If Not m_frmGlobals.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmGlobals.Dispose()
                m_frmGlobals = Nothing
                Return
            Else
            End If
        Else
        End If
        m_frmGlobals.Show()
    End Sub

#End Region

#Region "Connections"

#Region "Delete"

    ''' <summary>
    ''' On success the connection list is reloaded for this switch; a refused or failed delete shows
    ''' an error and leaves the list as it is.
    ''' </summary>
    Private Sub DeleteConnection()
        If Not m_frmConnectionDetail.DeleteSelectedRecord(Me, True) Then
            DisplayMessage.Show("The selected connection was not deleted.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            m_frmConnectionDetail.SearchGuid = m_frmDetails.GuidFieldValue
            m_frmConnectionDetail.ReloadConnctionList()
        End If
    End Sub

#End Region


#Region "Edit Existing"

    ''' <summary>
    ''' HasSelectedRecord returns Guid.Empty when nothing is selected, and then nothing opens;
    ''' otherwise a modal editor gets the list's table and reloads the list through the callback.
    ''' </summary>
    Private Sub EditConnection()
        Dim selectedConnectionGuid As Guid

        selectedConnectionGuid = m_frmConnectionDetail.HasSelectedRecord(Me, True)
        If selectedConnectionGuid <> Guid.Empty Then
            Dim frmSwitchConnectionDetail As Frm_SwitchConnectionDetails = New Frm_SwitchConnectionDetails(Me.DetailRecordGUID, m_frmConnectionDetail.DataSetForList.Tables(0), selectedConnectionGuid, AddressOf m_frmConnectionDetail.ReloadConnctionList)
            frmSwitchConnectionDetail.ShowDialog()
        End If
    End Sub

#End Region

#Region "Add New"

    ''' <summary>
    ''' SearchGuid is set before the existence check so the later reload filters to this switch; the
    ''' modal editor opens only if RecordExistsVerification passes.
    ''' </summary>
    Private Sub NewConnection()
        m_frmConnectionDetail.SearchGuid = m_frmDetails.GuidFieldValue
        If MyBase.RecordExistsVerification() Then
            Dim frmSwitchConnectionDetail As Frm_SwitchConnectionDetails = New Frm_SwitchConnectionDetails(Me.DetailRecordGUID, m_frmConnectionDetail.DataSetForList.Tables(0), AddressOf m_frmConnectionDetail.ReloadConnctionList)
            frmSwitchConnectionDetail.ShowDialog()
        End If
    End Sub

#End Region

#Region "Show Connections"

    ''' <summary>
    ''' Loads the connection list once, disposing it and clearing the field if the load fails.
    ''' </summary>
    Private Sub ShowConnections()
        If m_Frm_ConnectionList Is Nothing Then
            m_Frm_ConnectionList = New Frm_SwitchConnectionList

            m_Frm_ConnectionList.MdiParent = Me
            If Not m_Frm_ConnectionList.LoadList(m_frmDetails.GuidFieldValue, False, False, False) Then
                m_Frm_ConnectionList.Dispose()
                m_Frm_ConnectionList = Nothing
            Else
            End If
        Else
        End If
    End Sub

#End Region


#End Region

    ''' <summary>
    ''' Replaces the details form; CreateDetailsForm also rebinds m_frmConnectionDetail and its
    ''' events.
    ''' </summary>
    Private Sub RefreshAMCandGrid()
        m_frmDetails = CreateDetailsForm()
    End Sub

#Region "Data Sync"
    ''' <summary>
    ''' Legacy data sync opens only when AllowClassicSync allows it, and that call shows the refusal
    ''' itself; after a successful load the cached form is reused.
    ''' </summary>
    Private Sub Do_DataSync()
        If Not AllowClassicSync(True) Then Return

        If m_dataSync Is Nothing Then
            m_dataSync = New FrmSwitchDataSync()
            m_dataSync.MdiParent = Me
            If Not m_dataSync.LoadData(m_frmDetails.GuidFieldValue) Then
                m_dataSync.Dispose()
                m_dataSync = Nothing

                Return

            End If
        Else

        End If

        m_dataSync.Show()
    End Sub

    ''' <summary>
    ''' Opposite of AllowNewSyncOption, with an optional message when it refuses.
    ''' </summary>
    Private Function AllowClassicSync(showError As Boolean) As Boolean
        If AllowNewSyncOption() Then
            If showError Then DisplayMessage.Show("Based on the standard set preference selected, this sync option is not allowed.")
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Reads Standard_Set_Preference from the current record; Nothing or DBNull means
    ''' Automatic_by_Switch_Type, and a value CByte cannot convert throws.
    ''' </summary>
    Public Function GetStandardSetPreference() As StandardSetPreference
        Dim retVal As StandardSetPreference

        Dim oValue As Object = AMC.CurrentFieldValue(Schema.Switch.Fields.Standard_Set_Preference.ToString, True, False, False)
        If oValue Is Nothing OrElse IsDBNull(oValue) Then
            retVal = StandardSetPreference.Automatic_by_Switch_Type
        Else
            retVal = CType(CByte(oValue), StandardSetPreference)
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Makes sure the data sync list has been opened, then opens a new sync project form owned by
    ''' this window for a new record.
    ''' </summary>
    Private Sub Do_AddDataSync()
        If m_dataSync Is Nothing Then
            Do_DataSync()
        End If

        Dim frmSync As Frm_SwitchSyncProjectMain
        ' Copying m_dataSync to a local means the callback reloads the instance that exists now,
        ' even if the field is replaced later.
        Dim dataSync As FrmSwitchDataSync = m_dataSync
        frmSync = New Frm_SwitchSyncProjectMain(New Callback(Sub() dataSync.ReloadData()), 0, Nothing, Nothing)
        frmSync.Owner = Me

        frmSync.ShowForm(Guid.Empty)

    End Sub

#End Region

#Region "Association List"

    ''' <summary>
    ''' Opens the script association form for a set category, or the field association form when the
    ''' argument is Nothing. Each category has its own cached form; a new one is stored in the
    ''' matching field before its list loads, so later calls and SaveAll find it. The list filter
    ''' always carries the switch GUID, adds Set_Type only for a category, and sets
    ''' SwitchScriptAssocFormIsField to True only for the field form.
    ''' </summary>
    Private Sub ShowAssociationForm(setCategory As Schema.SetType.CategoryType?)
        Dim frm As FrmScriptAssociation = Nothing

        If setCategory Is Nothing Then
            frm = m_fldAssocForm
        Else
            Select Case setCategory
                Case Schema.SetType.CategoryType.Analog
                    frm = m_analogMainAssocForm
                Case Schema.SetType.CategoryType.AnalogSIP
                    frm = m_analogSipMainAssocForm
                Case Schema.SetType.CategoryType.Digital
                    frm = m_digitalMainAssocForm
                Case Schema.SetType.CategoryType.IP
                    frm = m_ipMainAssocForm
            End Select
        End If
        If frm Is Nothing Then
            If Not setCategory Is Nothing Then
                frm = New FrmScriptAssociation(m_frmDetails.GuidFieldValue)
            Else
                'This is for the Field Associations  
                frm = New FrmScriptAssociation(m_frmDetails.GuidFieldValue)
            End If


            ' HasValue and the Is Nothing test above check the same condition on the nullable
            ' category.
            If setCategory.HasValue Then
                Select Case setCategory
                    Case Schema.SetType.CategoryType.Analog
                        m_analogMainAssocForm = frm
                    Case Schema.SetType.CategoryType.AnalogSIP
                        m_analogSipMainAssocForm = frm
                    Case Schema.SetType.CategoryType.Digital
                        m_digitalMainAssocForm = frm
                    Case Schema.SetType.CategoryType.IP
                        m_ipMainAssocForm = frm
                End Select
            Else
                m_fldAssocForm = frm
            End If
            frm.MdiParent = Me
            'List of Field, Analog, IP, Digital
            Dim newAction As Schema.SwitchAction
            Dim modelStateItems As List(Of UniqueModelStateItem)

            Dim switchGuid As UniqueModelStateItem

            newAction = New Schema.SwitchAction
            modelStateItems = New List(Of UniqueModelStateItem)
            switchGuid = New UniqueModelStateItem(newAction.Fn(Schema.SwitchAction.Fields._1, False), "GUID")
            switchGuid.ValueInModelState = m_frmDetails.GuidFieldValue
            modelStateItems.Add(switchGuid)

            If Not setCategory Is Nothing Then
                Dim ItemSetType As UniqueModelStateItem
                ItemSetType = New UniqueModelStateItem(newAction.Fn(Schema.SwitchAction.Fields._4, False), "Set_Type")
                ItemSetType.ValueInModelState = setCategory.Value
                modelStateItems.Add(ItemSetType)
            End If


            Dim itemisfieldassoc As UniqueModelStateItem
            itemisfieldassoc = New UniqueModelStateItem("SwitchScriptAssocFormIsField", Not setCategory.HasValue, DbType.Boolean, False)
            modelStateItems.Add(itemisfieldassoc)

            frm.LoadList(modelStateItems)

        End If
        frm.Show()
        frm.Show()
    End Sub

#End Region

#Region "Save Code"
    ''' <summary>
    ''' Saves the details first and updates the detail record Guid, stopping on failure. For a newly
    ''' inserted EWSD switch the user may accept automatic creation of class-of-service,
    ''' class-of-restriction and line class code rows; the cached forms for those are dropped so
    ''' they load the new rows when next opened. Then Switch_Type and Manufacturer become read-only
    ''' and each cached sub-form is saved in turn; the first failure returns False before
    ''' InitCallBack or closing.
    ''' </summary>
    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean
        ' Captured before SaveDetails runs, so the EWSD check below sees the action key the form
        ' had when the save began.
        Dim AMC_Action_Key As String = m_frmDetails.ModelState.ActionKey
        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then
                Return False
            Else
                Me.m_detailRecordGUID = m_frmDetails.GuidFieldValue
            End If
        End If
        If m_switchType = SwitchType.EWSD Then
            If AMC_Action_Key = "Switch.INSERT.BEGIN" Then
                If Not m_lccCreated Then
                    If DisplayMessage.Show("Would you like to automatically create the DSN, PSTN, and LCC's for this switch?", String.Empty, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        BuildCosCorLccForEWSD()
                        m_frmSwitchCOR = Nothing
                        m_frmSwitchCOS = Nothing
                        m_frmLineClassCode = Nothing
                    End If
                End If
            End If
        End If
        ' The device pool form is saved before the columns are locked; the remaining sub-forms
        ' follow in a fixed order.
        If Not SaveStandardDataForm(m_frmDevicePool) Then Return False

        'SwitchType should not be allowed to be changed once set.
        Displays.GetDataColumnFromUltraGrid(Me.m_frmDetails.amcDetails.TheGrid, Schema.Switch.Fields.Switch_Type.ToString).ReadOnly = True
        Displays.GetDataColumnFromUltraGrid(Me.m_frmDetails.amcDetails.TheGrid, Schema.Switch.Fields.Manufacturer.ToString).ReadOnly = True

        If Not SaveStandardDataForm(m_frmSites) Then Return False
        If Not SaveStandardDataForm(m_frmFeatKeyMap) Then Return False
        If Not SaveStandardDataForm(m_frmLineClassCode) Then Return False
        If Not SaveStandardDataForm(m_frmSwitchCOS) Then Return False
        If Not SaveStandardDataForm(m_frmSwitchCOR) Then Return False
        If Not SaveStandardDataForm(m_frmPorts) Then Return False
        If Not SaveStandardDataForm(m_frmGlobals) Then Return False
        If Not SaveStandardDataForm(m_analogMainAssocForm) Then Return False
        If Not SaveStandardDataForm(m_analogSipMainAssocForm) Then Return False
        If Not SaveStandardDataForm(m_digitalMainAssocForm) Then Return False
        If Not SaveStandardDataForm(m_ipMainAssocForm) Then Return False
        If Not SaveStandardDataForm(m_fldAssocForm) Then Return False
        If Not SaveStandardDataForm(m_frmSwitchSpeedDialGroup) Then Return False
        If Not SaveStandardDataForm(m_frmSwitchHuntGroup) Then Return False
        If Not SaveStandardDataForm(m_frmSwitchHotLineIndex) Then Return False
        If Not SaveStandardDataForm(m_frmSwitchWarmLineIndex) Then Return False

        InitCallBack()

        If closeAfterSave Then
            Me.Close()
        End If

        Return True
    End Function

#End Region
    ''' <summary>
    ''' Saves without closing; the Boolean result of SaveAll is discarded.
    ''' </summary>
    Public Sub saveParent()
        Me.SaveAll(False)
    End Sub

    ''' <summary>
    ''' Calls the base Dispose once the form has closed.
    ''' </summary>
    Private Sub Frm_SwitchMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

#Region "HiPath"

    Private m_hiPathContextGroup As ContextualTabGroup
    Private m_hiPathRibbonTab As RibbonTab


    ''' <summary>
    ''' Creates the debug-only HiPath contextual tab once; later calls return at once. BeginInit and
    ''' EndInit wrap the changes to the toolbar manager, with EndInit in Finally so it runs even if
    ''' building throws. The group starts hidden, and HiPathContextGroupVisible controls it
    ''' afterwards.
    ''' </summary>
    Private Sub AddHiPathContextTab()
        If m_hiPathContextGroup IsNot Nothing Then Return
        DirectCast(m_Toolbar.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Try
            Dim helper As New ToolHelper(m_Toolbar.UltraToolbarsManager1)
            Dim toolbarRibbon As Infragistics.Win.UltraWinToolbars.Ribbon = m_Toolbar.UltraToolbarsManager1.Ribbon

            m_hiPathContextGroup = New ContextualTabGroup(CustomKeys.HiPath.ContextTabKey, "HiPath (DEBUG)")
            m_hiPathContextGroup.Visible = False

            m_hiPathRibbonTab = New RibbonTab(CustomKeys.HiPath.TabKey, "COS Features (DEBUG)")
            m_hiPathRibbonTab.ContextualTabGroup = m_hiPathContextGroup
            toolbarRibbon.ContextualTabGroups.Add(m_hiPathContextGroup)
            toolbarRibbon.Tabs.Add(m_hiPathRibbonTab)

            helper.BeginNewGroup()
            helper.AddStateButtonTool(CustomKeys.HiPath.COSFeatures, "COS Features", My.Resources.Images.SetmanagmentMultipleListings32, RibbonToolSize.Large, Nothing, "StaySelected", False)
            helper.AddStateButtonTool(CustomKeys.HiPath.FeatureCOSAssoc, "Feature COS Association", My.Resources.Images.Associations_32, RibbonToolSize.Large, Nothing, "StaySelected", False)

            helper.FinishNewGroup("DataFill", "Data Fill Options", False)

            ' The helper's groups go onto the new tab and its tools are added to the manager so
            ' the buttons resolve by key.
            m_hiPathRibbonTab.Groups.AddRange(helper.FinalGroupArray())
            m_Toolbar.UltraToolbarsManager1.Tools.AddRange(helper.FinalToolArray())

        Finally
            DirectCast(m_Toolbar.UltraToolbarsManager1, System.ComponentModel.ISupportInitialize).EndInit()
        End Try
    End Sub


    ''' <summary>
    ''' When the Switch_Type cell changes in the details grid, updates the HiPath tab from the
    ''' cell's new value.
    ''' </summary>
    Private Sub m_Frm_SwitchConnectionList_GridAfterCellUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_frmConnectionDetail.GridAfterCellUpdate
        If e.Cell.Column.Key = Schema.Switch.Fields.Switch_Type.ToString Then
            Dim switchTypeValue As Object = e.Cell.Value

            HiPathSetContextTabVisible(switchTypeValue)
        End If

    End Sub

    Private Sub HiPathSetContextTabVisible()
        HiPathSetContextTabVisible(AMC.CurrentFieldValue(Schema.Switch.Fields.Switch_Type.ToString, True, False, False))
    End Sub

    ''' <summary>
    ''' Acts only in debug mode: DBNull hides the tab, a value of 2 creates and shows it, and any
    ''' other value hides it; hiding before the tab exists does nothing, through the property.
    ''' </summary>
    Private Sub HiPathSetContextTabVisible(switchTypeValue As Object)

        If Not Main.DebugMode Then Return

        Dim showContextTab As Boolean

        showContextTab = False
        If switchTypeValue IsNot DBNull.Value Then
            Select Case CByte(switchTypeValue)
                Case 2
                    showContextTab = True
            End Select
        End If

        If showContextTab Then AddHiPathContextTab()
        HiPathContextGroupVisible = showContextTab
    End Sub

    ''' <summary>
    ''' Hidden from designer serialization; reads False and ignores writes while the contextual
    ''' group does not exist.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Protected Property HiPathContextGroupVisible As Boolean
        Get
            If m_hiPathContextGroup Is Nothing Then Return False
            Return m_hiPathContextGroup.Visible
        End Get
        Set(value As Boolean)
            If m_hiPathContextGroup Is Nothing Then Return
            m_hiPathContextGroup.Visible = value
        End Set
    End Property

#End Region

End Class
