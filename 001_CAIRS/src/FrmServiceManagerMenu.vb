' Menu tree form for service manager records with two views: pending operations from the
' configuration list and pending run times from the runtime list. A custom action opens a single
' CES process monitor window. Settings() registers the extra view key and the monitor action
' group, SetViews turns each registered key into a view, and DoViewGrouping maps the chosen view
' back to a list action. Selecting the configuration action group opens a common-settings form
' instead of the base behaviour, and new records are edited in FrmServiceManagerEditMain.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmServiceManagerMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' Holds at most one open monitor window and is cleared when that window closes or fails to
    ''' open.
    ''' </summary>
    Private WithEvents m_frmCESMonitorListMain As FrmCESMonitorListMain
    Private Const mc_viewKeyRunTime As String = "Pending Run Times"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

        InitializeComponent()
    End Sub

    Private Sub New()

        MyBase.New(Nothing, Nothing)

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Settings = New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.ServiceManagerConfiguration)
        Settings.BannerImage = My.Resources.Images.WS_Log_16
        Settings.Caption = "Service Manager"

        ' Build list of image for tree 
        Dim l_treeImageList As New ImageList
        l_treeImageList.Images.Add("CESMonitor", My.Resources.Images.Switches_Progress_16)
        Settings.ImageList = l_treeImageList

        ' Adds a custom action group that lists CESMonitor records under the caption Monitor CES
        ' Processes; DoAction_ProcessActionGroup handles it.
        Dim l_uas As New ControlUtilities.Generic.UniqueActionSet("CESMonitor.LIST", Nothing, Nothing, Nothing, Nothing, "Monitor CES Processes")
        l_uas.ImageForBanner = My.Resources.Images.Switches_Progress_16
        Settings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(l_uas))

        'Add new view options
        Settings.ShowAllViews = True
        ' This text serves as the view key and, in SetViews, also as the view caption.
        Settings.ViewList.Add(mc_viewKeyRunTime)

    End Function

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        Dim l_viewList As List(Of String)

        ' A test call only confirms that views are supported and registers nothing.
        If testOnly Then Return True

        l_viewList = m_Settings.ViewList

        For Each l_strKey As String In l_viewList
            SetView(l_strKey, l_strKey)
        Next

        Return True
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case mc_viewKeyRunTime ' Pending Run Times
                InitForm("ServiceManagerRuntime.LIST.AllProcess")
            ' Any other view, including the default one, loads the configuration list.
            Case Else 'Pending Operations
                InitForm("ServiceManagerConfiguration.LIST")
        End Select
    End Sub

    Protected Overrides Sub TreeControllerAfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        Dim l_bandKey As String

        MyBase.TreeControllerAfterDataLoaded(sender, e)

        ' Resolves the grid column name for the ServiceActionName field of the
        ' pending-run-requests view through the runtime display schema.
        l_bandKey = New Unique.CAIRS.Common.Display.Keys.ServiceManagerRuntime.DisplayListAll().SchemaRef.Fn(Schema.View.ServiceManagerPendingRunRequests.Fields.ServiceActionName)

        With Me.grdPickList.UltraGrid.Rows.Band

            ' Only lists that carry this column are changed, and in them an empty action name
            ' shows as (Run Now).
            If .Columns.Exists(l_bandKey) Then
                .Columns(l_bandKey).NullText = "(Run Now)"
            End If

        End With

    End Sub


    Public Overloads Shared Function RelatedActions() As Menu.IActionSecurityGroup
        Dim l_actions As Unique.CAIRS.Common.Actions.ActionSecurityGroup

        ' The security group covers configuration plus the off-time and runtime actions, with the
        ' latter two filed under Scheduling.
        l_actions = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.ServiceManagerConfiguration)

        l_actions.AddActionClass(New Unique.CAIRS.Common.Actions.ServiceManagerOffTime, "Scheduling")
        l_actions.AddActionClass(New Unique.CAIRS.Common.Actions.ServiceManagerRuntime, "Scheduling")

        Return l_actions
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmServiceManagerEditMain(AddressOf MyBase.CallBack)
    End Function

    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)
        If actionSet.ListActionKey = "ServiceManagerConfiguration.LIST" Then
            Dim l_toolHelper As New ControlUtilities.UltraToolbar.ToolHelper(actionSet.CustomCaption, DisplayOptionForForm)
            Dim l_DefaultForm As FrmCommonSettings

            ' Remove for show common
            actionSet.AddActionKey = String.Empty

            With l_toolHelper

                ' Add tool for quick defaults
                .BeginNewGroup()
                ' Builds one ribbon group with a Common Settings state button and a Default
                ' Initial Value button for the FrmCommonSettings form.
                .AddStateButtonTool("CommonSettings", "Common Settings", My.Resources.Images.ManageCommonSettings32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
                .AddButtonTool("DefaultValue", "Default Initial Value", My.Resources.Images.Settings_Add, RibbonToolSize.Large, False, Nothing, False, True, -1)
                .FinishNewGroup("Common Default Value", "Show")

            End With

            l_DefaultForm = New FrmCommonSettings(AddressOf Me.CallBack, l_toolHelper, actionSet)
            l_DefaultForm.ShowForm()

        ElseIf actionSet.ListActionKey = "CESMonitor.LIST" Then
            ' Opens the monitor only when none is open, and a form that reports it could not show
            ' is disposed and dropped.
            If m_frmCESMonitorListMain Is Nothing Then
                Try
                    m_frmCESMonitorListMain = New FrmCESMonitorListMain
                    If Not m_frmCESMonitorListMain.ShowForm() Then
                        m_frmCESMonitorListMain.Dispose()
                        m_frmCESMonitorListMain = Nothing
                    End If

                Catch ex As Exception
                    ' If creating or showing the form throws, the reference is cleared and the
                    ' exception is shown to the user.
                    m_frmCESMonitorListMain = Nothing
                    DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")

                End Try
            End If
        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If
    End Sub

    Private Sub m_frmCESMonitorListMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles m_frmCESMonitorListMain.FormClosed
        ' Clearing the field on close lets the next CESMonitor action open a fresh window.
        m_frmCESMonitorListMain = Nothing

    End Sub

    Private Sub m_frmCESMonitorListMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles m_frmCESMonitorListMain.FormClosing
        m_frmCESMonitorListMain = Nothing

    End Sub
End Class
