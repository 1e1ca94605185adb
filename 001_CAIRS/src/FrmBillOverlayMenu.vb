' Builds the menu list for billing report elements, taking its captions and banner from the menu
' item that opened it. Settings fills the shared caption that SetDefaultActions reads, so Settings
' must run first. Adding a record opens FrmBillOverlayMain, while the custom "BillOverlay.LIST"
' action opens FrmBillOverlayGlobalMain instead.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.Meta
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.DAO.Workflow

Partial Public Class FrmBillOverlayMenu
    Inherits CAIRSMenuListForm

    ''' <summary>
    ''' Shared, so each new menu form overwrites it. With a menu item named "Mailed Bill Elements"
    ''' it becomes "Globally Manage Mailed Bill Elements".
    ''' </summary>
    Private Shared GloballyManageBillingReportElements As String
#Region "Constructors"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(e), e)

        InitializeComponent()

    End Sub

#End Region

#Region "Settings Function"

    Public Overloads Shared Function Settings(ByVal e As NewCAIRSMenuFormEventArgs) As MenuListHelper
        Dim model As New Unique.CAIRS.Common.Actions.BillOverlay

        Dim l_MenuListHelper As New MenuListHelper(model)

        ' Only the exact name "Mailed Bill Elements" gets the mailed bill banner; every other name
        ' gets the billing banner.
        If e.MenuItem.CustomName = "Mailed Bill Elements" Then
            l_MenuListHelper.BannerImage = My.Resources.Images.Mailed_Bill_16
        Else
            l_MenuListHelper.BannerImage = My.Resources.Images.Billing_24
        End If
        l_MenuListHelper.Caption = e.MenuItem.CustomName
        Dim imageList As New ImageList
        imageList.TransparentColor = Color.Transparent

        imageList.Images.Add("add", My.Resources.Images.Bill_Creation_16)
        imageList.Images.Add("delete", My.Resources.Images.Bill_Creation_16)
        imageList.Images.Add("select", My.Resources.Images.Bill_Creation_16)
        l_MenuListHelper.ImageList = imageList
        ' The indexes follow the order the images were added: 0 is add, 1 is delete and 2 is
        ' select.
        l_MenuListHelper.ActionItems.Delete.ImageIndex = 1
        l_MenuListHelper.ActionItems.InsertBegin.ImageIndex = 0
        l_MenuListHelper.ActionItems.SelectRecord.ImageIndex = 2
        GloballyManageBillingReportElements = "Globally Manage " & e.MenuItem.CustomName
        l_MenuListHelper.ActionItems.InsertBegin.CustomCaption = "Add New " & e.MenuItem.CustomName
        l_MenuListHelper.ActionItems.Delete.CustomCaption = "Delete " & e.MenuItem.CustomName

        Return l_MenuListHelper

    End Function

#End Region

#Region "FrmListMenu Override"

#Region "CreateNewEditForm"

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmBillOverlayMain(AddressOf Me.CallBack)
    End Function

#End Region

#End Region

#Region "Shared Methods"

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim group As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BillOverlay)

        Return group
    End Function

#End Region

#Region "Private Methods"

#Region "SetDefaultActions"
    Public Overrides Sub SetDefaultActions()

        SetDefaultActions_AddCustomActionGroups()

        'These are my Actions
        SetAction("BillOverlay.LIST", True, 0, GloballyManageBillingReportElements)
    End Sub

#End Region

    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        'Try to get the Custom Key
        Select Case actionKey
            ' This key opens a separate form instead of inserting a record; all other keys go to
            ' the base handler.
            Case "BillOverlay.LIST"
                'We must use a different Command name because it is opening a different form, rather than inserting a record into the message table
                Dim frm As New FrmBillOverlayGlobalMain(AddressOf Me.CallBack)
                frm.ShowForm()
            Case Else
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select
    End Sub


#End Region


End Class
