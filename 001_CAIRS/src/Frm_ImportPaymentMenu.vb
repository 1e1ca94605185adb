' Provides the menu list for importing account payments, built on the shared import edit form.
' Settings sets the banner and caption, and CreateNewEditForm opens Frm_ImportMain for
' BillingAccountFunding. RelatedActions extends that form's security group with the account
' payment action. During initialization, a search filter limits the grid to import projects whose
' Action equals the BillingAccountFunding table name.
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.Meta
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO.Workflow
Imports Unique.Utilities
Imports Unique.Utilities.Search
Public Class Frm_ImportPaymentMenu
    Inherits CAIRSMenuListForm

#Region "Constructors"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        MyBase.New(Settings(), e)

    End Sub

#End Region

#Region "Settings Function"

    Public Overloads Shared Function Settings() As MenuListHelper
        Dim actionSection As New Import

        Dim l_MenuListHelper As New MenuListHelper(actionSection)

        l_MenuListHelper.BannerImage = My.Resources.Images.Sync_ImportExternalData_24
        l_MenuListHelper.Caption = "Import Account Payments"

        Dim imageList As New ImageList
        imageList.TransparentColor = Color.Transparent

        ' All three entries use the same image, so add, delete and select look alike.
        imageList.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
        imageList.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
        imageList.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)
        l_MenuListHelper.ImageList = imageList

        Return l_MenuListHelper

    End Function

#End Region

#Region "FrmListMenu Override"

#Region "CreateNewEditForm"

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' The edit form receives this list's callback and delete routine as delegates, along with
        ' the display option and the "BillingAccountFunding" name.
        Return New Frm_ImportMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord, "BillingAccountFunding")

    End Function

#End Region

#End Region

#Region "Shared Methods"

    Public Shared Function RelatedActions() As IActionSecurityGroup

        Dim group = Frm_ImportMain.RelatedActions

        ' Adds the account payment action, captioned "Account Payments", to the group obtained
        ' from Frm_ImportMain.
        group.AddActionClass(New Unique.CAIRS.Common.Actions.BillingAccountFunding, "Account Payments")
        Return group

    End Function

#End Region

#Region "Private Methods"

#Region "InitForm"

    Protected Overrides Sub InitForm_DoInit_InitGrid_InitControl(ByVal modelList As Unique.Utilities.ModelState, ByVal loadDataOnInit As Boolean)

        Dim filter = New Unique.Utilities.Search.Group


        ' Matches import projects by their Action field against the BillingAccountFunding table
        ' name, so other kinds of imports are left out of this list.
        filter.AddItemToSearch(New Search.SearchItem(ImportProject.Fields.Action.ToString(),
                                             Search.Operative.Equal,
                                             Unique.CAIRS.Common.Schema.BillingAccountFunding.TblName))

        ' The filter goes into the model before the base call, so it is already there when the
        ' model is handed to base initialization.
        modelList.HashTable("SearchController_SearchGroup") = filter
        MyBase.InitForm_DoInit_InitGrid_InitControl(modelList, loadDataOnInit)
    End Sub

#End Region

#End Region

End Class
