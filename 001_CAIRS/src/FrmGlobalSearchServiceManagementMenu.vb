' Presents a menu of administration actions for the search engine and runs the one the user picks.
' The action list built in the constructor pairs each action key with an icon, title and
' description. DoAction handles the keys defined as constants here and passes every other key to
' the base class. A reindex queues two asynchronous commands in a fixed order, menu indexing first
' and then the Solr reindex, and runs them as one group with a notification. The remaining local
' actions each open a separate settings or test window.
Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CoreBase
Imports CAIRS.GlobalSearch
Imports Unique.CAIRS.Common

Public Class FrmGlobalSearchServiceManagementMenu
#Region "Constants"
    ''' <summary>
    ''' These keys are matched in DoAction; the dotted keys used in SetActionList are not, so they
    ''' fall through to the base class handler.
    ''' </summary>
    Const WRITE_CONFIG As String = "WRITE_CONFIG"
    Const RUN_TEST As String = "RUN_TEST"
    Const REINDEX_SEARCH_ENGINE As String = "REINDEX_SEARCH_ENGINE"
    Const REINDEX_SEARCH_ENGINE_REPORT_ERRORS As String = "REINDEX_SEARCH_ENGINE_REPORT_ERRORS"
    Const SOLR_SETTINGS As String = "SOLR_SETTINGS"
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The action list is built after InitializeComponent, so the designer-created controls already
    ''' exist when m_actions is assigned.
    ''' </summary>
    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_actions = SetActionList()
    End Sub
#End Region

#Region "Set Action Items"
    ''' <summary>
    ''' Each entry is an ActionItem key wrapped with an icon, title and description; keys such as
    ''' "GlobalSearch.SystemAdmin.Ping" reach MyBase.DoAction through Case Else.
    ''' </summary>
    Private Function SetActionList() As List(Of ActionHelper)
        Dim actions As New List(Of ActionHelper)

        Dim action As New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("GlobalSearch.SystemAdmin.StartService", -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.BrowserForward, "Start Search Engine", "Attempt to start the search engine service."))

        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("GlobalSearch.SystemAdmin.StopService", -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.delete_16, "Stop Search Engine", "Stop the search engine service."))

        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("GlobalSearch.SystemAdmin.RestartService", -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.BrowserRefresh, "Restart Search Engine", "Restart the search engine service."))


        ' Uses the local constant so DoAction routes it to DoReindexSearchEngine(False) rather
        ' than the base handler.
        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(REINDEX_SEARCH_ENGINE, -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.Refresh_16, "Reindex Search Engine", "This operation would cause the search engine service to query the system and perform full index reconstruction. "))

        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("GlobalSearch.SystemAdmin.Ping", -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.Collapse_large, "Ping Search Engine", "Ping the search engine service and determine if Cairs.Net can connect to it or not."))

        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(SOLR_SETTINGS, -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.ManageCommonSettings16, "Solr Settings", "Manage settings for Solr."))

        ' Same reindex as above, but DoAction passes True, which makes GetReindexCommand add the
        ' ThrowErrors flag.
        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(REINDEX_SEARCH_ENGINE_REPORT_ERRORS, -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.Email_Error_16, "Troubleshoot Search Engine Reindexing (advanced)", "Perform reindexing, abort on errors and report it. This option is meant for troubleshooting problems in the reindexing process."))

        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(WRITE_CONFIG, -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.Export_16, "Write Config File (advanced)", "Write the config file to Solr. Usually used for changing Solr's connection string to Cairs DB. This option is needed only when internal importer is not used. By default, this is not needed."))

        action = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(RUN_TEST, -1, Nothing)
        actions.Add(New ActionHelper(action, My.Resources.Images.Notification_Setting_16, "Run Solr Query Tests (advanced)", "Run test to verify Solr queries."))


        Return actions
    End Function
#End Region
#Region "Related"
    Public Shared Function RelatedActions() As IActionSecurityGroup
        'Return a security group with multiple Security Items 
        Dim sg As New Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.GlobalSearch)
        Return sg
    End Function
#End Region
#Region "Perform Action"
    ''' <summary>
    ''' Any key not listed here, including all the dotted service keys, is handled by the base
    ''' class.
    ''' </summary>
    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case WRITE_CONFIG
                WriteConfigFile()
            Case RUN_TEST
                RunTest()
            Case REINDEX_SEARCH_ENGINE
                DoReindexSearchEngine(False)
            Case REINDEX_SEARCH_ENGINE_REPORT_ERRORS
                DoReindexSearchEngine(True)
            Case SOLR_SETTINGS
                OpenSolrSettings()
            Case Else
                MyBase.DoAction(actionKey)
        End Select
    End Sub

    ''' <summary>
    ''' Both commands share one manager so they run as a group; menu indexing is queued first so it
    ''' runs before the Solr reindex.
    ''' </summary>
    Private Sub DoReindexSearchEngine(ByVal reportErrors As Boolean)
        Dim manager As New Root.GroupActionManager

        'Index the tree and actions first
        manager.AddAsyncCommandToQueue(New MenuActionViewCommand("GlobalSearch.UPDATE", "Indexing Menus, Actions and Views") With {.CanCancel = False})

        'Then run the Solr reindex.
        manager.AddAsyncCommandToQueue(GetReindexCommand(reportErrors))

        UIHelper.CoreExecutionManager.RunGroupWithNotification(manager)
    End Sub

    Private Function GetReindexCommand(ByVal reportErrors As Boolean) As GeneralCommandBase
        ' Builds a fresh command on each call, so the completion handler below is attached once
        ' per command.
        Dim command As New GeneralCommandBase("GlobalSearch.SystemAdmin.Reindex", "Reindexing search engine")
        command.CanCancel = False
        ' ThrowErrors is added only when reportErrors is True; for a normal reindex the key is
        ' left out entirely rather than set to False.
        If reportErrors Then
            command.ModelState.HashTable.Add("ThrowErrors", True)
        End If
        ' Completion of the reindex is routed to DoAction_ActionFinished.
        AddHandler command.AsyncCommandEnded, AddressOf DoAction_ActionFinished

        Return command
    End Function
#End Region

    ''' <summary>
    ''' Opens a new non-modal window on each call, so choosing the action again opens another copy.
    ''' </summary>
    Private Sub WriteConfigFile()
        Dim f As New FrmGlobalSearchConfig
        f.Show()
    End Sub


    Private Sub RunTest()
        Dim f As New FrmGlobalSearchTest
        f.Show()
    End Sub

    Private Sub OpenSolrSettings()
        Dim f As New FrmGlobalSearchSettings
        f.Show()
    End Sub

    ''' <summary>
    ''' Command that runs SearchUtility.DoAddMenuIndexing on its ModelState before the base command
    ''' logic runs.
    ''' </summary>
    Private Class MenuActionViewCommand
        Inherits GeneralCommandBase

        Public Sub New(ByVal p_actionKey As String, ByVal p_friendlyProgressMessage As String)
            MyBase.New(p_actionKey, p_friendlyProgressMessage)
        End Sub

        Protected Overrides Sub PerformActionNow_RunCommand()
            Dim utility As New SearchUtility()
            ' Menu indexing runs first, then the base implementation continues the command.
            utility.DoAddMenuIndexing(Me.ModelState)
            MyBase.PerformActionNow_RunCommand()
        End Sub
    End Class
End Class
