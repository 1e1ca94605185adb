' Presents configured set devices in a grid tree whose content depends on the selected view, and
' opens the set editor for new or selected records. The shared Settings function builds the menu
' configuration given to the base constructor, and RelatedActions lists the actions this screen is
' tied to for security. Each view key registered in SetViews is mapped to a list action in
' DoViewGrouping, which also records the key in m_currentView. The add, edit and refresh paths all
' read that field. Editing goes through the nested EditRecordHelper, which takes its field values
' from the chosen grid row or from a row fetched from the server, picks the action set and switch
' data, and builds FrmSetManagementNew. Only the custom view hands grouping, child bands,
' post-load work and group-by search keys to the base class. The other views use on-demand loading
' and searching with no base child bands.
Imports System.Windows.Forms
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.DTO.Table.ActionSecurity
Imports Unique.DTO.Table.Switch
Imports Unique.CAIRS.WPF.Areas.Reporting
Imports Unique.Meta.Util
Imports Unique.Utilities

''' <summary>
''' Overrides hooks of CAIRSMenuSummaryTreeForm to choose list actions, tree-controller options and
''' the edit form for each view; grdPickList is the grid these hooks work on.
''' </summary>
Public Class FrmSetManagementList
    Inherits CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' Holds the view keys passed as the first argument to SetView and matched in DoViewGrouping
    ''' and in EditRecordHelper.TryGetSetMainGuid.
    ''' </summary>
    Private Class ConfiguredSetListViews
        Friend Const [Default] As String = "Default"

        Friend Const Detailed As String = "Detailed"
        Friend Const [Switch] As String = "Switch"
        Friend Const Sets As String = "Sets"
        Friend Const MultipleAppearance As String = "MultipleAppearance"
        Friend Const LocationWithLCC As String = "LocationLCC"
        Friend Const Features As String = "Features"
        Friend Const Scripts As String = "PendingScriptsSets"

        ''' <summary>
        ''' This key contains a space, so it must be passed exactly as written wherever views are
        ''' compared.
        ''' </summary>
        Friend Const SwitchHunt As String = "Switch Hunt"

        ''' <summary>
        ''' This value is the same string as the caption mc_DeletedConfiguredSets, so the read-only
        ''' check against the caption in the edit path also matches this key.
        ''' </summary>
        Friend Const DeletedSetHistory As String = "Deleted Set History"
        Friend Const SuspendedNumbers As String = "SuspendedNumbers"
        Friend Const CallPickupGroup As String = "CallPickupGroup"
        Friend Const ConfiguredBaseSet As String = "ConfiguredBaseSet"
        Friend Const SimpleMisc As String = "SimpleMisc"
    End Class

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Builds the menu settings given to both constructors, so it runs before InitializeComponent.
    ''' It sets the list and summary list action keys, the caption, the banner and an "Add" image.
    ''' The mass-delete action group is added only when Main.ShowSetDestroyerCommand is True.
    ''' </summary>
    Private Shared Function Settings() As MenuListHelper
        Dim result As New MenuListHelper(New SetManagement)
        result.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("ConfiguredSetsLocation.LIST", -1, Nothing)
        result.ActionItems.SummaryList = New MenuListHelper.MenuActions.ActionItem("ConfiguredSetsLocation.LIST.Summary", -1, Nothing)
        result.Caption = mc_ConfiguredSet
        result.BannerImage = My.Resources.Images.Set_Device_24

        Dim images As New System.Windows.Forms.ImageList
        images.Images.Add("Add", My.Resources.Images.Set_Device_add_16)
        result.ImageList = images
        If Main.ShowSetDestroyerCommand Then
            ' The "SETDELETE" list action key is what DoAction_ProcessActionGroup matches to open
            ' the mass-delete dialog.
            Dim uas As New UniqueActionSet("SETDELETE", Nothing, Nothing, Nothing, Nothing, Nothing)
            uas.CustomCaption = "CONFIGURED SET MASS DELETE"
            result.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(uas, -1))
        End If
        Return result
    End Function

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Used when the form opens from the menu; the event args go to the base constructor together
    ''' with the shared settings.
    ''' </summary>
    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

        InitializeComponent()
        ' grdPickList exists only after InitializeComponent, so the WithEvents alias is assigned
        ' here; that connects the OutlookGroupByChanged handler to the grid.
        m_CairsGridAccounts = grdPickList
    End Sub

    ''' <summary>
    ''' Same set-up as the menu constructor, but passes Nothing in place of menu event args.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings, Nothing)

        InitializeComponent()
        m_CairsGridAccounts = grdPickList
    End Sub

    ''' <summary>
    ''' Deleting from this list is turned off; ExecuteDeleteRecord only sends the user to the set's
    ''' own form.
    ''' </summary>
    Public Overrides ReadOnly Property DeleteSupported As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Adding is allowed; the base reaches CreateNewRecord, which opens an empty set form.
    ''' </summary>
    Public Overrides ReadOnly Property AddSupported As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' When testOnly is True it reports support without registering anything. Otherwise each call
    ''' pairs a view key with the caption the user sees. The pending-scripts view is registered only
    ''' when the client facade is in debug mode. The custom view uses its caption as its key as
    ''' well.
    ''' </summary>
    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        If testOnly Then Return True
        SetView(ConfiguredSetListViews.Detailed, mc_DetailedList)
        SetView(ConfiguredSetListViews.Sets, mc_ConfiguredSet)
        SetView(ConfiguredSetListViews.Switch, mc_ConfSetSwitch)
        SetView(ConfiguredSetListViews.MultipleAppearance, mc_ConfLineMult)
        SetView(ConfiguredSetListViews.CallPickupGroup, mc_CallPickupGroupView)
        SetView(ConfiguredSetListViews.SwitchHunt, mc_ConfSetSwitchHuntGrp)
        If Unique.CAIRS.ClientFacade.ClientFacadeController.DebugMode Then
            SetView(ConfiguredSetListViews.Scripts, mc_PendingScriptsSets)
        End If
        SetView(ConfiguredSetListViews.DeletedSetHistory, mc_DeletedConfiguredSets)
        SetView(ConfiguredSetListViews.SuspendedNumbers, mc_SuspendedNumbers)
        SetView(ConfiguredSetListViews.ConfiguredBaseSet, mc_ConfiguredBaseSet)
        SetView(mc_CustomView, mc_CustomView)
        SetView(ConfiguredSetListViews.SimpleMisc, mc_SimpleMisc)
        Return True
    End Function

    ''' <summary>
    ''' InsertBegin and its caption are set before the base call, so anything the base builds from
    ''' ActionItems already sees this insert action.
    ''' </summary>
    Public Overrides Sub SetDefaultActions()
        Dim images As New System.Windows.Forms.ImageList

        m_Settings.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("SetManagement.INSERT.BEGIN", 0, Nothing)
        m_Settings.ActionItems.InsertBegin.CustomCaption = "Add Set Device"
        MyBase.SetDefaultActions()
    End Sub

    Private Const mc_CustomView As String = "Custom View"

    Private Const mc_DetailedList As String = "Detailed List"
    Private Const mc_ConfiguredSet As String = "Configured Set"
    Private Const mc_ConfSetSwitch As String = "Configured Set Switch"
    Private Const mc_ConfLineMult As String = "Configured Line Multiples"
    Private Const mc_ConfSetSwitchHuntGrp As String = "Configured Set Switch Hunt Group"
    Private Const mc_PendingScriptsSets As String = "Pending Scripts Sets (debug)"
    Private Const mc_DeletedConfiguredSets As String = "Deleted Set History"
    Private Const mc_SuspendedNumbers As String = "Suspended Numbers"
    Private Const mc_CallPickupGroupView As String = "Call Pickup Group"
    Private Const mc_ConfiguredBaseSet As String = "Configured Base Set"
    Private Const mc_SimpleMisc As String = "Miscellaneous List"

    Private m_useWopr As Boolean

    ''' <summary>
    ''' Holds the view key last passed to DoViewGrouping, including keys that the base handles.
    ''' Callback_Execute uses it to reload the view, and the add and edit helpers use it to choose
    ''' which column holds the set GUID.
    ''' </summary>
    Dim m_currentView As String

    ''' <summary>
    ''' Turns custom group-by off first; only ViewGroupRelatedColumn turns it back on, for the
    ''' custom view. Each known key loads its own list action through InitForm; for example "Switch
    ''' Hunt" loads "ConfiguredSetsSwitchHunt.LIST". Any other key, including the custom view, goes
    ''' to the base. m_currentView is updated in every case.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(columnName As String)
        grdPickList.AllowCustomGroupBy = False
        Select Case columnName
            Case ConfiguredSetListViews.Detailed
                InitForm("SetManagement.LIST")

            Case ConfiguredSetListViews.Switch
                InitForm("ConfiguredSetsSwitch.LIST")
            Case ConfiguredSetListViews.Sets
                InitForm("ConfiguredSets.LIST")
            Case ConfiguredSetListViews.CallPickupGroup
                InitForm("SetManagement.LIST.CallPickupGroup")
            Case ConfiguredSetListViews.MultipleAppearance
                InitForm("ConfiguredSetsMultiples.LIST")
            Case ConfiguredSetListViews.SwitchHunt
                InitForm("ConfiguredSetsSwitchHunt.LIST")
            Case ConfiguredSetListViews.DeletedSetHistory
                InitForm("UserActivityLogDeletedSet.LIST")
            Case ConfiguredSetListViews.SuspendedNumbers
                InitForm("DirectoryNumberAssigned.LIST")
            Case ConfiguredSetListViews.Scripts
                InitForm("PendingScriptsSets.LIST")
            Case ConfiguredSetListViews.ConfiguredBaseSet
                InitForm("ConfiguredBaseSet.LIST")
            Case ConfiguredSetListViews.SimpleMisc
                InitForm("SetManagement.LIST.SimpleMisc")
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
        m_currentView = columnName
    End Sub

    ''' <summary>
    ''' Reads the form-level sw field, not the local stopwatch declared in EditSelectedRecord.
    ''' </summary>
    Private Sub SetMainCompleted(sender As Object, e As Unique.Utilities.ModelState)
        DisplayMessage.Show(String.Format("set done {0}", sw.ElapsedMilliseconds))
    End Sub

    Private Sub CircuitCompleted(sender As Object, e As Unique.Utilities.ModelState)
        DisplayMessage.Show(String.Format("circuit done {0}", sw.ElapsedMilliseconds))
    End Sub

    ''' <summary>
    ''' For the custom view, or before any view has loaded, the base chooses the list action. VB
    ''' string comparison treats Nothing and "" as equal, so an empty m_lastViewLoaded also takes
    ''' the base path. Every other view keeps the key it was given.
    ''' </summary>
    Protected Overrides Function CreateTreeController_DetermineListAction(listActionKey As String) As String
        Select Case m_lastViewLoaded
            Case mc_CustomView, Nothing
                Return MyBase.CreateTreeController_DetermineListAction(listActionKey)
            Case Else
                Return listActionKey
        End Select
    End Function

    ''' <summary>
    ''' Only the custom view runs the base post-load logic; the other views do nothing after their
    ''' tree data loads.
    ''' </summary>
    Protected Overrides Sub AfterTreeDataLoaded()
        Select Case m_lastViewLoaded
            Case mc_CustomView
                MyBase.AfterTreeDataLoaded()
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Turns on load-on-demand for every view before the base begins loading.
    ''' </summary>
    Protected Overrides Sub LoadTreeDataAsync(treeController As UniqueGridTreeController)
        treeController.UseLoadOnDemand = True
        MyBase.LoadTreeDataAsync(treeController)
    End Sub

    ''' <summary>
    ''' Custom group-by is on only after ViewGroupRelatedColumn selects the custom view. In that
    ''' case the grid groups by the first child band of the primary band. A Nothing band list turns
    ''' grouping off, while an empty list leaves GroupByBand as it was.
    ''' </summary>
    Protected Overrides Sub TreeControllerAfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs)
        MyBase.TreeControllerAfterDataLoaded(sender, e)
        If (grdPickList.AllowCustomGroupBy) Then
            Dim dbs As List(Of ZenleMexBand) = TreeControllerForForm.PrimaryBand.ChildBandList
            If dbs Is Nothing Then
                grdPickList.GroupByBand = Nothing
                grdPickList.AllowCustomGroupBy = False
            Else
                If dbs.Count > 0 Then
                    grdPickList.GroupByBand = dbs(0).GridBand
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the custom view adds group-by field keys to the search; other views send the search
    ''' unchanged.
    ''' </summary>
    Public Overrides Sub LoadTreeData_AddGroupByFieldKey(customSearch As List(Of Unique.Utilities.UniqueModelStateItem))
        Select Case m_lastViewLoaded
            Case mc_CustomView
                MyBase.LoadTreeData_AddGroupByFieldKey(customSearch)
            Case Else

        End Select
    End Sub


    ''' <summary>
    ''' Reloads the same view by running DoViewGrouping again with m_currentView; if no view was
    ''' chosen yet, Nothing falls through to the base.
    ''' </summary>
    Protected Overrides Sub Callback_Execute()
        DoViewGrouping(m_currentView)
    End Sub

    Protected Overrides Sub CreateNewRecord()
        CreateTheNewRecord()
    End Sub

    Dim sw As New Stopwatch
    ''' <summary>
    ''' The helper has no grid row, so the add path reads no row data; it passes the current view
    ''' and CallBack as the completion delegate.
    ''' </summary>
    Friend Sub CreateTheNewRecord()
        Dim erh As New EditRecordHelper
        erh.CurrentView = m_currentView
        erh.ShowAddNewForm(AddressOf CallBack)
    End Sub

    ''' <summary>
    ''' Times the base edit flow and writes the elapsed milliseconds to the debug output; this local
    ''' stopwatch hides the form-level sw.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()
        Dim sw = New Stopwatch
        sw.Start()
        MyBase.EditSelectedRecord()
        sw.Stop()
        Debug.WriteLine($"Load FrmSetManagement: {sw.ElapsedMilliseconds}ms")
    End Sub

    ''' <summary>
    ''' A nullable flag. In the If check, Nothing counts as False, so the edit form opens unless
    ''' this is explicitly True.
    ''' </summary>
    Private m_showEmptyForm As Boolean?
    ''' <summary>
    ''' Records in the deleted-set history view are reported as read-only and never opened. For
    ''' other views the helper wraps the selected row, so its field values come from the grid rather
    ''' than the server. The base-set view sets a flag that reaches FrmSetManagementNew only for
    ''' ordinary configured sets.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        If m_showEmptyForm Then
            Return
        End If
        If m_currentView = mc_DeletedConfiguredSets Then
            DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information, Nothing)
            Return
        End If
        Dim erh As New EditRecordHelper(row)
        erh.CurrentView = m_currentView
        'CARS-5004
        If ConfiguredSetListViews.ConfiguredBaseSet = m_currentView Then
            erh.LoadedFromConfiguredBaseSetView = True
        End If
        erh.ShowSetRecordFromSettings(AddressOf CallBack)

    End Sub

    ''' <summary>
    ''' Deletes nothing; it only shows a message telling the user to delete from the set's own form.
    ''' </summary>
    Protected Overrides Function ExecuteDeleteRecord(recordGuid As Guid, ownerForm As Form, Optional showWarning As Boolean = True) As Boolean
        DisplayMessage.Show("Configured Sets cannot be deleted from here. Please open the set and click the Delete button.",
                    "Delete " & m_Settings.Caption,
                    MessageBoxButtons.OK, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' Every controller the base creates for this form searches on demand.
    ''' </summary>
    Protected Overrides Function CreateTreeController(listActionKey As String) As UniqueGridTreeController
        Dim treeController As UniqueGridTreeController = MyBase.CreateTreeController(listActionKey)
        treeController.UseSearchOnDemand = True
        Return treeController
    End Function

    ''' <summary>
    ''' Search-on-demand is the default. Only the custom view turns it off and lets the base build
    ''' child bands; other views get none from here. Any first child band then gives its parent-row
    ''' search columns as model-state keys. An ActiveSwitchFeatures list also gets a "Configured
    ''' Sets" band, added after that step, so its columns are not registered by this call.
    ''' </summary>
    Protected Overrides Sub CreateTreeControllerChildBands(treeController As UniqueGridTreeController)
        treeController.UseSearchOnDemand = True
        Select Case m_lastViewLoaded
            Case mc_CustomView
                treeController.UseSearchOnDemand = False
                MyBase.CreateTreeControllerChildBands(treeController)

            Case Else

        End Select

        If treeController.PrimaryBand.HasChildBand Then
            Dim primaryChildBand As ZenleMexBand = treeController.PrimaryBand.ChildBandList(0)
            LoadTreeData_AddModelStateKeys(primaryChildBand.ParentRowSearchColumns)
        End If
        If treeController.PrimaryBand.Actions.ListActionKey = "ActiveSwitchFeatures.LIST" Then
            Dim addToBand As ZenleMexBand =
                treeController.PrimaryBand.AddChildBand(New UniqueActionSet(New Unique.CAIRS.Common.Actions.ConfiguredSetFeatures, Nothing), False)
            addToBand.BandCaption = "Configured Sets"
            ' DirectCast(Nothing, …Fields) is the enum's zero value, so the column name is that of
            ' whichever Fields member has the value zero.
            addToBand.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(DirectCast(Nothing, Unique.CAIRS.Common.Schema.View.ActiveSwitchFeatures.Fields).ToString()))
        End If
    End Sub


    ''' <summary>
    ''' Customer is not updating Set records at this time.
    ''' </summary>
    Protected Overrides Function IsViewASummary(viewName As String) As Boolean
        ' The custom view is the only view treated as a summary; every other name returns False.
        If viewName = mc_CustomView Then
            Return True
        End If
        Return False
    End Function

    Public Overrides ReadOnly Property ListActionForDetail As String
        Get
            Return MyBase.ListActionForDetail
        End Get
    End Property

    ''' <summary>
    ''' Clears the group-by band and turns custom group-by off on every call. Only the custom view
    ''' turns it back on and returns the grid's current group-by column keys;
    ''' TreeControllerAfterDataLoaded checks that flag after loading. All other names go to the
    ''' base.
    ''' </summary>
    Public Overrides Function ViewGroupRelatedColumn(viewGroupName As String) As String
        grdPickList.GroupByBand = Nothing
        grdPickList.AllowCustomGroupBy = False
        Select Case viewGroupName
            Case mc_CustomView
                grdPickList.AllowCustomGroupBy = True
                Return grdPickList.GetGroupByColumnKeys
            Case Else
                Return MyBase.ViewGroupRelatedColumn(viewGroupName)
        End Select
    End Function


#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    ''' <summary>
    ''' Builds the security group rooted at SetManagement that lists every action this screen may
    ''' call. AddActionItemKey records an action type and a desktop interface type, while
    ''' AddActionClass records only the group name. The groups are "Standard Actions", "Equipment
    ''' and Services" and "Form Layout". SetTemplate is the only entry registered with the Template
    ''' action type.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim result As New ActionSecurityGroup(New SetManagement)
        result.AddActionItemKey(New AutomaticCallDistributionMember, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New ConfiguredSetsSwitchHunt, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New ActiveSwitchFeatures, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New ConfiguredSetFeatures, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New Unique.CAIRS.Common.Actions.ConfiguredSets, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)

        result.AddActionItemKey(New ConfiguredSetsLocation, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New ConfiguredSetsSwitch, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New ConfiguredSetsMultiples, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)

        result.AddActionItemKey(New DirectoryNumberAppearances, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionClass(New SetMain, "Standard Actions")
        result.AddActionClass(New SetButton, "Standard Actions")
        result.AddActionClass(New DirectoryLine, "Standard Actions")
        result.AddActionClass(New DirectoryLineProperties, "Standard Actions")
        result.AddActionClass(New CallPickUpGroupMember, "Standard Actions")
        result.AddActionClass(New IntercomGroupMember, "Standard Actions")
        result.AddActionClass(New SetButtonFeaturesDetailed, "Standard Actions")
        result.AddActionItemKey(New SetTemplate, "Standard Actions", ActionTypes.Template, ActionInterfaceTypes.Desktop)




        result.AddActionClass(New DirectoryNumberLookup, "Standard Actions")

        'Number Plan
        result.AddActionItemKey(New NumberPlan, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionClass(New NumberPlanListing, "Standard Actions")

        result.AddActionClass(New PortAvailableBySwitchAndSite, "Standard Actions")
        result.AddActionItemKey(New PortGroup, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionClass(New PortDetail, "Standard Actions")


        result.AddActionItemKey(New SwitchFeaturesDetailed, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New SwitchFeaturesByPackageDetailed, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New FeaturePackages, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New SwitchFeatureCode, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New SwitchFeatureCodeCustomField, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New SwitchFeatureCodeCustomFldList, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New SwitchFeatureDependency, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionClass(New SetDevice, "Standard Actions")
        result.AddActionItemKey(New FeatureKeyMap, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionClass(New Actions.Site, "Standard Actions")
        result.AddActionClass(New Building, "Standard Actions")
        result.AddActionClass(New Connectivity, "Standard Actions")
        result.AddActionClass(New SwitchRequest, "Standard Actions")
        result.AddActionClass(New SetMainScriptHistory, "Standard Actions")
        result.AddActionClass(New SetNotes, "Standard Actions")
        result.AddActionItemKey(New ActiveCalls, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionClass(New PortAvailableBySwitchAndSite(), "Standard Actions")


        result.AddActionClass(New EquipmentServiceAssignedItem, "Equipment and Services")
        result.AddActionClass(New FormLayout(), "Form Layout")
        result.AddActionClass(New FormSharedLayout(), "Form Layout")
        result.AddActionItemKey(New PendingScriptsSets, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        result.AddActionItemKey(New UserActivityLogDeletedSet, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)
        'For CARS 4745
        result.AddActionItemKey(New Actions.ConfiguredSetDevice, "Standard Actions", ActionTypes.Standard, ActionInterfaceTypes.Desktop)

        Return result
    End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

#Region "Methods targeting functionality cut for 2020"

#Region "Header Initialization"
    ''' <summary>
    ''' Asks the server for the "Use_Wopr" setting in the "Switch" category and converts the first
    ''' row's Setting_Value with CBool. Any failure, such as no rows, a null value or a non-boolean
    ''' value, shows an error form and returns False.
    ''' </summary>
    Private Function GetUseWopr() As Boolean
        Dim BlbUseWopr As Boolean
        Try
            'get use wopr info from system settings
            Dim SystemSettings_Srch As New ModelState("SystemSettings.SELECT")
            SystemSettings_Srch.HashTable.Add("Setting_Name", "Use_Wopr")
            SystemSettings_Srch.HashTable.Add("Category", "Switch")
            WinController.TransferControl(SystemSettings_Srch)

            Dim idsDataSet As DataSet = CType(SystemSettings_Srch.HashTable("DataSet"), DataSet)

            BlbUseWopr = CBool(idsDataSet.Tables(0).Rows(0).Item(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Value.ToString))
            Return BlbUseWopr
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

    End Function

#End Region


#End Region

    ''' <summary>
    ''' "SETDELETE" opens the mass-delete dialog modally and disposes it. It then shows "Complete"
    ''' whatever the dialog result was and calls CallBack so the list refreshes. Every other action
    ''' group goes to the base.
    ''' </summary>
    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As UniqueActionSet)
        Select Case actionSet.ListActionKey
            Case "SETDELETE"
                Dim f As New FrmConfSetMassDelete
                f.ShowDialog()
                f.Dispose()
                DisplayMessage.ShowMessage("Complete", MsgBoxStyle.OkOnly, Nothing)
                CallBack()
            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)
        End Select
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that assigning grdPickList to it in the constructors connects the
    ''' handler below.
    ''' </summary>
    Private WithEvents m_CairsGridAccounts As GridControl

    ''' <summary>
    ''' Any change to the Outlook-style group-by rebuilds the form by calling InitForm with no list
    ''' action key.
    ''' </summary>
    Private Sub m_CairsGridAccounts_OutlookGroupByChanged(sender As Object, e As GridControl.OutlookGroupByChangedEventArgs) Handles m_CairsGridAccounts.OutlookGroupByChanged
        InitForm()
    End Sub

#Region "NestedClass"
#End Region

    ''' <summary>
    ''' Works out which edit form a set record needs and opens it. Field values come from the
    ''' pick-list row given to the constructor, or else from a server row loaded by
    ''' LoadDataNeededForShow. CurrentView must be set before reading the set GUID, because the
    ''' suspended-numbers view stores it in a different column.
    ''' </summary>
    Friend Class EditRecordHelper
        Friend Property CurrentView As String
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Public Sub New()

        End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

        Friend Property LoadedFromConfiguredBaseSetView As Boolean
        Private m_rowFromPickList As Infragistics.Win.UltraWinGrid.UltraGridRow
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
        Public Sub New(rowFromPickList As Infragistics.Win.UltraWinGrid.UltraGridRow)
            m_rowFromPickList = rowFromPickList
        End Sub
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

        Private m_drFromServer As DataRow
        Private m_schSet As New Schema.View.SetManagementList
        ''' <summary>
        ''' Asks "SetManagement.LIST" for rows whose GUID equals setMainGuid. It returns False if
        ''' the transfer fails or no row matches, and it warns the user in the no-match case.
        ''' Otherwise it keeps the first row. That row is read only when no pick-list row was given.
        ''' </summary>
        Public Function LoadDataNeededForShow(setMainGuid As Guid, parentForm As Form) As Boolean
            Dim lm As New ModelState("SetManagement.LIST")
            Dim grp As New Search.Group(Search.SearchOperator.And)
            grp.AddItemToSearch(New Search.Item(m_schSet.Fn(Schema.View.SetManagementList.Fields.GUID, False), "=", setMainGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
            lm.HashTable("SearchController_SearchGroup") = grp
            If WinController.TransferControl(lm, parentForm, True) = False Then Return False
            Dim dt As DataTable = CType(lm.HashTable("DataSet"), DataSet).Tables(0)

            If dt.Rows.Count = 0 Then
                DisplayMessage.ShowMessage(parentForm, "There were no sets found that match the specified criteria.", "Record not found", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
                Return False
            End If
            m_drFromServer = dt.Rows(0)
            Return True
        End Function

        ''' <summary>
        ''' Any exception from the lookup, including a missing column or no data source, is
        ''' swallowed, and the function returns Nothing instead.
        ''' </summary>
        Private Function TryGetDataForField(fieldName As String) As Object
            Try
                Return GetDataForField(fieldName)
            Catch ex As Exception

            End Try
        End Function

        ''' <summary>
        ''' The pick-list row wins over the server row. If neither is set it throws, which the Try
        ''' variant absorbs but the Is… properties pass on.
        ''' </summary>
        Private ReadOnly Property GetDataForField(fieldName As String) As Object
            Get
                If m_rowFromPickList IsNot Nothing Then
                    Return m_rowFromPickList.Cells(fieldName).Value
                ElseIf m_drFromServer IsNot Nothing Then
                    Return m_drFromServer.Item(fieldName)
                Else
                    Throw New NullReferenceException("The data source for set management data has not been initialized.")
                End If
            End Get
        End Property


        ''' <summary>
        ''' An empty set GUID is refused with an exception that ShowSetRecordFromSettings displays.
        ''' The configuration type chooses the action set: either multi-line hunt type uses
        ''' MultilineHuntGroupManagment, SpeedDialGroup uses SpeedDialGroupManagement, and anything
        ''' else uses ConfiguredSetDevice. Only that last branch passes
        ''' LoadedFromConfiguredBaseSetView; the others pass False.
        ''' </summary>
        Public Function CreateSetRecordFromSettings(p_CallBack As FrmGenericEditMain.Callback) As FrmGenericEditMain
            Dim setMainGuid As Guid = TryGetSetMainGuid()
            If setMainGuid = Guid.Empty Then
                Throw New Unique.Utilities.UniqueException("Unable to open records of this type.  This record may be from an aggregate report.")
            End If
            Dim newForm As FrmSetManagementNew
            Dim configType As Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType = ConfiguredSet.GetConfigurationType(setMainGuid)
            ' The switch GUID is read before GetSwitchType because that call takes it ByRef. When
            ' the row has none, the GUID resolved from the set replaces it and is then given to
            ' the form.
            Dim switchGuid As Guid = TryGetSwitchGuid()
            Dim switchType As SwitchType = Me.GetSwitchType(switchGuid, setMainGuid)
            Select Case configType
                Case Schema.SetManagementDerived.ConfigurationType.MultiLineHuntPrimary, Schema.SetManagementDerived.ConfigurationType.MultiLineHuntMember
                    newForm = New FrmSetManagementNew(p_CallBack, New ActionSetBase(New MultilineHuntGroupManagment), switchGuid, switchType, configType, False)
                Case Schema.SetManagementDerived.ConfigurationType.SpeedDialGroup
                    newForm = New FrmSetManagementNew(p_CallBack, New ActionSetBase(New SpeedDialGroupManagement), switchGuid, switchType, configType, False)
                Case Else
                    newForm = New FrmSetManagementNew(p_CallBack, New ActionSetBase(New Actions.ConfiguredSetDevice), switchGuid, switchType, configType, LoadedFromConfiguredBaseSetView)
            End Select
            SetFrmMainMetaProperties(newForm)
            newForm.FillAccountingEntryInfo = FillAccountingEntryInfo

            newForm.WorkOrderInfo = m_WorkOrderInfoObject
            Return newForm
        End Function

        ''' <summary>
        ''' Builds the form, then opens it for the set GUID read again from the same source. It
        ''' brings the form to the front only when ShowForm returns True. Any exception, including
        ''' the empty-GUID refusal, is shown in an error form and gives False.
        ''' </summary>
        Public Function ShowSetRecordFromSettings(p_CallBack As FrmGenericEditMain.Callback) As Boolean
            Try
                Dim newForm As FrmGenericEditMain = CreateSetRecordFromSettings(p_CallBack)
                Dim result As Boolean = newForm.ShowForm(TryGetSetMainGuid)
                If result Then newForm.BringToFront()
                Return result
            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Nothing, ex, ExceptionMessageBoxSymbol.Error, "")
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Opens a blank configured-set form with no switch data, using the enum's zero value as
        ''' the configuration type and Guid.Empty as the record. Unlike the edit path, it also
        ''' copies the work-order number and GUID.
        ''' </summary>
        Public Function ShowAddNewForm(p_CallBack As FrmGenericEditMain.Callback) As Boolean
            Dim newForm As New FrmSetManagementNew(p_CallBack, New ActionSetBase(New Actions.ConfiguredSetDevice), DirectCast(Nothing, Schema.SetManagementDerived.ConfigurationType))
            SetFrmMainMetaProperties(newForm)
            newForm.WorkOrderInfo = m_WorkOrderInfoObject
            newForm.WorkOrderNumber = m_WorkOrderNumber
            newForm.WorkOrderGUID = m_WorkOrderGUID
            Return newForm.ShowForm(Guid.Empty)
        End Function
        ''' <summary>
        ''' Shared by the add and edit paths, so both forms get the set-device menu item, the
        ''' "SetMain" metadata key and a report menu model made with "Primary".
        ''' </summary>
        Protected Sub SetFrmMainMetaProperties(frm As FrmGenericEditMain)
            frm.MenuProperties = New NewCAIRSMenuFormEventArgs
            frm.MenuProperties.MenuItem = CAIRS.Main.Menu.SetDeviceMenuItem
            frm.PrimarySchemaMetadataKey = "SetMain"
            frm.MenuReportViewModel = CreateMenuModel("Primary", "")
        End Sub
        ''' <summary>
        ''' An empty alternateParentKey takes the parent key from the cleaned set-device menu item
        ''' key. An empty favoriteSuffix hides the global favorite; any other value hides the global
        ''' default view, so "Primary" hides the default view. The favorite list loads only after
        ''' all keys are assigned.
        ''' </summary>
        Private Function CreateMenuModel(favoriteSuffix As String, Optional alternateParentKey As String = "") As ReportMenuViewModel
            Dim result As New ReportMenuViewModel
            result.SupportsCustomReporting = True
            result.FavoritePrefixKey = favoriteSuffix
            If String.IsNullOrEmpty(alternateParentKey) Then
                result.ParentKey = Builder.CleanKey(Main.Menu.SetDeviceMenuItem.Key, False)
            Else
                result.ParentKey = alternateParentKey
            End If
            If String.IsNullOrEmpty(favoriteSuffix) Then
                result.ViewState.GlobalFavoriteVisibility = System.Windows.Visibility.Collapsed
            Else
                result.ViewState.GlobalDefaultViewVisibility = System.Windows.Visibility.Collapsed
            End If
            result.AlternateKeyForFavorite = "SetMain"
            result.LoadFavoriteList()

            Return result
        End Function

        ''' <summary>
        ''' The suspended-numbers view lists directory-number assignments, so the set GUID comes
        ''' from their SetGUID column there and from the SetManagementList GUID column in every
        ''' other view.
        ''' </summary>
        Public Function TryGetSetMainGuid() As Guid
            If CurrentView = ConfiguredSetListViews.SuspendedNumbers Then
                Return GuidHelper.ObjectToGuid(TryGetDataForField(Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.SetGUID.ToString))
            Else
                Return GuidHelper.ObjectToGuid(TryGetDataForField(m_schSet.Fn(Schema.View.SetManagementList.Fields.GUID, False)))
            End If
        End Function
        ''' <summary>
        ''' Reads through GetDataForField, so unlike the Try… helpers it throws when no data source
        ''' is set; values that TryBoolean cannot convert become False.
        ''' </summary>
        Public ReadOnly Property IsMultiLineHuntMember() As Boolean
            Get
                Return ConvHelper.TryBoolean(GetDataForField(m_schSet.Fn(Schema.View.SetManagementList.Fields.IsMultiLineHuntMember, False)), False)
            End Get
        End Property
        Public ReadOnly Property IsMultiLineHuntPrimary() As Boolean
            Get
                Return ConvHelper.TryBoolean(GetDataForField(m_schSet.Fn(Schema.View.SetManagementList.Fields.IsMultiLineHuntPrimary, False)), False)
            End Get
        End Property
        Public ReadOnly Property IsSpeedDialGroup() As Boolean
            Get
                Return ConvHelper.TryBoolean(GetDataForField(m_schSet.Fn(Schema.View.SetManagementList.Fields.IsSpeedDialGroup, False)), False)
            End Get
        End Property
        Public Property WorkOrderInfoObject() As Unique.CAIRS.Common.WorkOrderInfo
            Get
                Return m_WorkOrderInfoObject
            End Get
            Set(value As Unique.CAIRS.Common.WorkOrderInfo)
                m_WorkOrderInfoObject = value
            End Set
        End Property
        ''' <summary>
        ''' The work-order fields are copied onto the forms built here. ShowAddNewForm copies all
        ''' three, and CreateSetRecordFromSettings copies only the info object.
        ''' </summary>
        Private m_WorkOrderInfoObject As Unique.CAIRS.Common.WorkOrderInfo
        Private m_WorkOrderGUID As Guid
        Private m_WorkOrderNumber As String


        Public Property WorkOrderGUID() As Guid
            Get
                Return m_WorkOrderGUID
            End Get
            Set(value As Guid)
                m_WorkOrderGUID = value
            End Set
        End Property
        Public Property WorkOrderNumber() As String
            Get
                Return m_WorkOrderNumber
            End Get
            Set(value As String)
                m_WorkOrderNumber = value
            End Set
        End Property
        Public Function TryGetSwitchGuid() As Guid
            Return GuidHelper.ObjectToGuid(TryGetDataForField(m_schSet.Fn(Schema.View.SetManagementList.Fields.SwitchGUID, False)))
        End Function

        ''' <summary>
        ''' Stays Nothing until InitFillAccountingEntryInfoObject runs; CreateSetRecordFromSettings
        ''' passes it to the edit form either way.
        ''' </summary>
        Public Property FillAccountingEntryInfo() As UIHelper.Account.Binding.FillFromAccountValues
        Public Sub InitFillAccountingEntryInfoObject()
            FillAccountingEntryInfo = New UIHelper.Account.Binding.FillFromAccountValues
        End Sub

        ''' <summary>
        ''' Sends the switch GUID to "Switch.LIST.GetMySwitchType". When that GUID is empty it also
        ''' sends the set GUID and, after the call, writes the GUID the server returned back to the
        ''' caller through ByRef. For example, an empty switch GUID with a known set GUID comes back
        ''' holding the switch resolved for that set.
        ''' </summary>
        Private Function GetSwitchType(ByRef switchGuid As Guid, thisSetMainGuid As Guid) As SwitchType
            Dim lm As New ModelState("Switch.LIST.GetMySwitchType")
            lm.HashTable("GUID") = switchGuid
            If switchGuid = Guid.Empty Then lm.HashTable("SetMainGUID") = thisSetMainGuid
            WinController.TransferControl(lm)
            If switchGuid = Guid.Empty Then switchGuid = GuidHelper.ObjectToGuid(lm.HashTable("GUID"))
            Return CType(lm.HashTable("SwitchType"), SwitchType)
        End Function
    End Class

    ''' <summary>
    ''' Returns a new SetMain schema on each read, matching the "SetMain" metadata key that the
    ''' helper gives to edit forms.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Schema.IClsDatabaseSchema
        Get
            Return New Schema.SetMain
        End Get
    End Property
End Class
