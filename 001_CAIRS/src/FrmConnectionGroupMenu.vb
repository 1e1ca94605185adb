' Builds the Connection Group list form by configuring its base tree form through a shared
' settings helper that is passed into the base constructor. The helper supplies action keys,
' images, two extra setting groups and an added Fill Percentage view. Overrides then change three
' things: the edit form that opens, the confirmation step before a delete, and the list action
' that is used when the Fill Percentage view is active. One custom action runs a utility that
' removes duplicate terminals.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win

Public Class FrmConnectionGroupMenu
    Inherits CAIRSMenuSummaryTreeForm

	''' <summary>
	''' The name is added to ViewList and is also compared in
	''' CreateTreeController_DetermineListAction and DoViewGrouping, so all three uses must keep the
	''' same text.
	''' </summary>
	Private Const mc_FillPercentageView As String = "Fill Percentage"

    Public Sub New(e As NewCAIRSMenuFormEventArgs)

        ' GetSettings is Shared because it has to run before MyBase.New, when no instance members
        ' can be used yet.
        MyBase.New(GetSettings, e)

        'This call is required by the designer.
        InitializeComponent()

    End Sub

    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper

        Dim myListFormHelper As New CAIRSMenuListForm.MenuListHelper()
        myListFormHelper.BannerImage = My.Resources.Images.Connections_16
        myListFormHelper.Caption = "Connection Group"

        Dim myImageList As New ImageList
        myImageList.TransparentColor = Color.Transparent
        myImageList.Images.Add("add", My.Resources.Images.Connections_add_16)
        myImageList.Images.Add("delete", My.Resources.Images.Connections_delete_16)
        myImageList.Images.Add("select", My.Resources.Images.Connections_16)
        myImageList.Images.Add("ConnectionType", My.Resources.Images.Connections_configuration_16)
        myImageList.Images.Add("PathUsage", My.Resources.Images.Connections_configuration_16)

        myListFormHelper.ImageList = myImageList

        ' The integers follow the order of the image list built above: 0 add, 1 delete, 2 select,
        ' and 3 and 4 for the two configuration entries. Keep them in step if the Add calls are
        ' reordered.
        myListFormHelper.ActionItems.Delete = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ConnectionGroup.DELETE", 1, Nothing)
        myListFormHelper.ActionItems.Insert = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ConnectionGroup.INSERT", -1, Nothing)
        myListFormHelper.ActionItems.InsertBegin = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ConnectionGroup.INSERT.BEGIN", 0, Nothing)
        myListFormHelper.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ConnectionGroup.LIST", -1, Nothing)
        myListFormHelper.ActionItems.SelectRecord = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ConnectionGroup.SELECT", 2, Nothing)
        myListFormHelper.ActionItems.Update = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ConnectionGroup.UPDATE", -1, Nothing)

        ' Each custom group is paired with index 3 or 4, which are the ConnectionType and
        ' PathUsage images added earlier.
        Dim settingsGroup As New ControlUtilities.Generic.UniqueActionSet(New Actions.ConnectionType, "Manage Connection Types")
        settingsGroup.ImageForBanner = My.Resources.Images.Connections_configuration_24
        myListFormHelper.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(settingsGroup, 3))

        settingsGroup = New ControlUtilities.Generic.UniqueActionSet(New Actions.PathUsage, "Manage Path Usage")
        settingsGroup.ImageForBanner = My.Resources.Images.Connections_configuration_24
        myListFormHelper.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(settingsGroup, 4))

        myListFormHelper.ShowAllViews = True
        myListFormHelper.IncludeSimpleView = True
        myListFormHelper.ViewList.Add(mc_FillPercentageView)

        Return myListFormHelper

    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form gets this form's CallBack and ExecuteDeleteRecord delegates, so saves and
        ' deletes made there come back to this list.
        Return New FrmConnectionGroupMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' When the edit form calls back, the list is rebuilt through InitForm so that it shows the
    ''' saved changes.
    ''' </summary>
    Protected Overrides Sub Callback_Execute()
        InitForm()
    End Sub

    ''' <summary>
    ''' Before a delete is sent, this checks whether the group has cross-import history. The table
    ''' is copied into modState only when rows exist and the user answers Yes. On No, or when the
    ''' table is empty, modState is left unchanged.
    ''' </summary>
    Protected Overrides Sub BeforeDeleteModelTransfer(modState As ModelState)
        Dim mSt As New ModelState("ConnectionGroup.LIST.HasCrossImportDetail")
        mSt.HashTable("GUID") = modState.HashTable("GUID")
        WinController.TransferControl(mSt)
        If mSt.HashTable.ContainsKey("CrossImportDetailTable") AndAlso mSt.HashTable("CrossImportDetailTable") IsNot Nothing Then
            Dim table As DataTable = DirectCast(mSt.HashTable("CrossImportDetailTable"), DataTable)
            If table.Rows.Count > 0 Then

                Dim delete As DialogResult = DisplayMessage.Show("Deleting this Connection Group will delete associated historical import records. These records are used to verify import success. Would you like to continue deleting this Connection Group?", "Cross Import Detail", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If delete = Windows.Forms.DialogResult.Yes Then

                    modState.HashTable("CrossImportDetailTable") = table

                End If
            End If
        End If
    End Sub


#Region "Related Actions"

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        ' Starts from the edit form's action group and adds four action classes under two category
        ' names.
        Dim actionGroup As Actions.ActionSecurityGroup = FrmConnectionGroupMain.RelatedActions
        actionGroup.AddActionClass(New Actions.ConnectionGroupRun, "Standard Actions")
        actionGroup.AddActionClass(New Actions.ConnectionGroupSequence, "Standard Actions")
        actionGroup.AddActionClass(New Actions.ConnectionType, "Dropdown Management")
        actionGroup.AddActionClass(New Actions.PathUsage, "Dropdown Management")

        Return actionGroup
    End Function

#End Region

    Protected Overrides Sub DoAction_ProcessActionGroup(actionSet As ControlUtilities.Generic.UniqueActionSet)

        ' This key belongs to the Connectivity actions, not to ConnectionGroup. Any other action
        ' set goes to the base handler.
        If actionSet.ListActionKey = "Connectivity.DELETE.RemoveDuplicateCrossTerminals" Then
            'CR_9_4_005 Bug 18411 User can run the utility to delete duplicates - START

            Dim modularState As New ModelState(actionSet.ListActionKey)
            Dim displayMess As DialogResult = DisplayMessage.Show("This utility will remove terminals from connectivity where the same terminal exists next to that terminal and the terminal does not contain any connections.  This utility may take a long time to run.", "Utility Description", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            ' Cancel returns before any transfer, so the utility never runs.
            If displayMess = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' The notification is shown only when the transfer reports success and the result
            ' holds a Notification_Message entry.
            Dim isSuccessful As Boolean = WinController.TransferControl(modularState, Me, True)
            If isSuccessful Then
                If modularState.HashTable.Contains("Notification_Message") Then
                    DisplayMessage.ShowMessage(modularState.HashTable("Notification_Message").ToString(), MsgBoxStyle.Information, Nothing)
                End If
            End If

            'CR_9_4_005 Bug 18411 User can run the utility to delete duplicates - END
        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If

    End Sub

    Protected Overrides Function CreateTreeController(listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController
        Dim controller = MyBase.CreateTreeController(listActionKey)

        ' Tree controllers built for this form load their rows through search on demand.
        controller.UseSearchOnDemand = True

        Return controller

    End Function

    Protected Overrides Function IsViewASummary(viewName As String) As Boolean
        ' No view of this form is treated as a summary view, including the Fill Percentage view.
        Return False
    End Function

	Protected Overrides Function CreateTreeController_DetermineListAction(listActionKey As String) As String
		' m_lastViewLoaded decides the result. While the Fill Percentage view is active, the
		' passed listActionKey is ignored and the fill-percentage list action is used instead.
		Select Case m_lastViewLoaded
			Case mc_FillPercentageView
				Return "ConnectionGroup.LIST.ConnectionGroupFillPercentage"
			Case Else
				Return MyBase.CreateTreeController_DetermineListAction(listActionKey)
		End Select
	End Function
	Protected Overrides Sub DoViewGrouping(columnName As String)
		' Picking the Fill Percentage entry reloads the form with the fill-percentage list action.
		' Every other column is grouped by the base class.
		If columnName = mc_FillPercentageView Then
			'CAIRS-35 Connection Max
			InitForm("ConnectionGroup.LIST.ConnectionGroupFillPercentage")
		Else
			MyBase.DoViewGrouping(columnName)
		End If
	End Sub
End Class
