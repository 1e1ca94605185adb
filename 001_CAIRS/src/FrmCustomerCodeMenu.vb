' Menu tree form listing billing customer codes, with two named views besides the default list.
' GetSettings sets the banner and caption, an image list whose add and delete icons are tied to
' the insert and delete actions by index, and the view names. DoViewGrouping maps the chosen view
' to a list query name, and CreateNewEditForm opens FrmCustomerCodeMain for editing.
Imports CAIRS.ControlUtilities.GenericListOf
Imports Unique.Utilities.Menu
Imports System.Drawing
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Infragistics.Win.UltraWinToolbars
Imports System.Windows.Forms
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions

Public Class FrmCustomerCodeMenu
    Inherits CAIRSMenuTreeForm

    Private Class ViewKey
        Public Const ActiveAccounts As String = "Active Accounts"
        Public Const AccountHistory As String = "Account History"
    End Class

    Public Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim m As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.BillingCustomerCode)
        m.BannerImage = My.Resources.Images.DataFillApply24
        m.Caption = "Customer Code"
        Dim il As New ImageList
        il.TransparentColor = Color.Transparent
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)
        m.ImageList = il
        ' Indexes follow the order the images were added: 0 is add, 1 is delete.
        m.ActionItems.InsertBegin.ImageIndex = 0
        m.ActionItems.Delete.ImageIndex = 1

        m.ShowAllViews = True
        m.ViewList.Add(ViewKey.ActiveAccounts)
        m.ViewList.Add(ViewKey.AccountHistory)

        Return m
    End Function

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Protected Overrides Sub DoViewGrouping(columnName As String)
        'Call the populate query based on the current user selection 
        Select Case columnName
            Case ViewKey.ActiveAccounts
                InitForm("BillingCustomerCode.LIST.ActiveAccounts")
            Case ViewKey.AccountHistory
                InitForm("BillingCustomerCode.LIST.AccountHistory")
            Case Else
                InitForm()
        End Select
    End Sub


    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form gets this menu's callback, display option and delete routine, so it can
        ' report back and delete records through the menu.
        CreateNewEditForm = New FrmCustomerCodeMain(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Security group built around the same BillingCustomerCode action the menu uses.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim a As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BillingCustomerCode)
        Return a
    End Function

End Class
