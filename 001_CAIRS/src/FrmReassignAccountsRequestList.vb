''' <summary>
''' Lists reassign-accounts requests as a read-only menu tree with two custom actions: one reloads
''' the list and one opens the bulk account change form. Settings builds the menu configuration,
''' including an image list whose order must match the index constants used by SetDefaultActions,
''' and DoAction routes the action keys. Editing a row only shows a read-only message.
''' RelatedActions groups the request action with the bulk change action for security.
''' </summary>
Public Class FrmReassignAccountsRequestList
    Inherits CAIRSMenuSummaryTreeForm

    Private m_modState As Unique.Utilities.ModelState

#Region " New "

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is Shared so it can run inside the base constructor call. InitForm runs only
        ' after InitializeComponent has created the designer controls.
        MyBase.New(Settings(), e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper

        Return New CAIRSMenuActionHelper

    End Function

    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

        Dim menuSettings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.ReassignAccountsRequest)
        menuSettings.BannerImage = My.Resources.Images.BA_Reassign_24
        menuSettings.Caption = "Bulk Accounts Change"
        Dim list As New ImageList

        list.TransparentColor = Color.Transparent
        ' Adds keys in the order that gives Change Accounts index 0 and Refresh Status index 1,
        ' matching the index constants below. Reordering these calls changes which image each
        ' action shows.
        list.Images.Add("Change Accounts", My.Resources.Images.E_S_Combined_24)
        list.Images.Add("Refresh Status", My.Resources.Images.Refresh_16)
        menuSettings.ImageList = list

        ' Add custom actions.
        Dim refreshAction As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BulkAssignedAccountChange, Nothing)
        refreshAction.CustomCaption = CustomKeys.RefreshStatus
        menuSettings.ActionItems.CustomActionGroups.Add( _
        New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(refreshAction, CAIRSMenuListForm.MenuListHelper.MenuActions.LeftToRight.Left))
        Return menuSettings
    End Function

#End Region

#Region " Actions and Views "

    Private Const EQUIPMENTANDSERVICE_IMAGE_INDEX As Integer = 0
    Private Const REFRESH_IMAGE_INDEX As Integer = 1
    Private Class CustomKeys
        Public Const RefreshStatus As String = "Refresh Status"
        Public Const ChangeAccounts As String = "Change Accounts"
    End Class

    Public Overrides Sub SetDefaultActions()
        Me.SetAction(CustomKeys.ChangeAccounts, True, EQUIPMENTANDSERVICE_IMAGE_INDEX, Nothing)
        Me.SetAction(CustomKeys.RefreshStatus, True, REFRESH_IMAGE_INDEX, Nothing)

    End Sub

    ''' <summary>
    ''' Keys other than the two custom ones fall through and do nothing.
    ''' </summary>
    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case CustomKeys.RefreshStatus
                Me.LoadData()
            Case CustomKeys.ChangeAccounts
                Dim frmSelectionCriteria As New FrmBulkAssignedAccountChangeListMain(CustomKeys.ChangeAccounts)

                Dim ModState As New System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem)

                Dim group As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
                ' Filters the selection form to assignments whose ChangeType IS NULL. DBNull is
                ' passed so the item compares against null rather than a value.
                group.AddItemToSearch(New Unique.Utilities.Search.Item(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.ChangeType.ToString(), " IS ", DBNull.Value, DbType.Object, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
                ' The search group travels to the form as a constant model-state item keyed
                ' SearchController_SearchGroup.
                ModState.Add(Unique.Utilities.UniqueModelStateItem.CreateForConstant("SearchController_SearchGroup", group))

                ' Only on a False result from ShowForm is the form disposed here.
                If Not frmSelectionCriteria.ShowForm(ModState) Then
                    frmSelectionCriteria.Dispose()
                    frmSelectionCriteria = Nothing
                End If
        End Select
    End Sub

#End Region

#Region " Edit Record "

    Protected Overrides Sub EditSelectedRecord()

        DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information, Nothing)

    End Sub


#End Region

#Region " Row Selected Event "

    Protected Overrides Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
        Me.SetActionsAndViews(False, False)

    End Sub


#End Region

    ''' <summary>
    ''' The security group is rooted at the reassign-accounts request action. The bulk change action
    ''' is added under the Bulk Accounts Change name, the same text as the menu caption.
    ''' </summary>
    Public Shared Overloads Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        Dim group As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.ReassignAccountsRequest)
        group.AddActionClass(New Unique.CAIRS.Common.Actions.BulkAssignedAccountChange, "Bulk Accounts Change")

        Return group

    End Function

End Class
