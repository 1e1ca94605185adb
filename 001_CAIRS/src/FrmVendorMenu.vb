' Vendor menu tree form. A shared settings builder configures the list for the Vendor model with a
' banner, a caption and action icons, and the base form is then built from those settings.
' New-record editing opens FrmVendorMain, handing it this form's callback, display option and
' delete handler. One view, "Detailed List", is registered, and the chosen view name decides which
' list layout key InitForm loads.
Imports Unique.Utilities.Menu
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Core
Imports Unique.CAIRS.Common.Models
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.ClientFacade.Data
Imports Unique.CAIRS.ClientFacade.Filters
Imports Unique.CAIRS.BusinessLogic
Imports Unique.CAIRS.Meta
Imports Unique.UtilityBase
Imports Unique.CoreBase
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CUtil
Imports UIcommon

Public Class FrmVendorMenu
    Inherits CAIRSMenuTreeForm
    Private Const mc_ViewDetailList As String = "Detailed List"

    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared because it is evaluated as an argument to MyBase.New, where instance members cannot
    ''' yet be used.
    ''' </summary>
    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper

        Dim settings As New CAIRSMenuListForm.MenuListHelper(New Vendor())
        settings.BannerImage = My.Resources.Images.Vendor

        settings.Caption = "Vendor"

        Dim imageList As New ImageList
        imageList.TransparentColor = Color.Transparent

        imageList.Images.Add("add", My.Resources.Images.Delivery_Man_Add)
        imageList.Images.Add("delete", My.Resources.Images.Delivery_Man_Delete)
        imageList.Images.Add("select", My.Resources.Images.Vendor)
        settings.ImageList = imageList

        ' Indices follow the order of the Images.Add calls above: add is 0, delete is 1 and select
        ' is 2.
        settings.ActionItems.Delete.ImageIndex = 1
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.SelectRecord.ImageIndex = 2

        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmVendorMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)


    End Function

    ''' <summary>
    ''' Gets the list of actions related to this menu item
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Return New ActionSecurityGroup(New Vendor())
    End Function


    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        ' With testOnly set, it returns True without registering any view.
        If testOnly Then
            Return True
        End If
        SetView(mc_ViewDetailList, mc_ViewDetailList)

        Return True
    End Function


    Protected Overrides Sub DoViewGrouping(columnName As String)

        Select Case columnName
            Case mc_ViewDetailList
                InitForm("Vendor.LIST.Detail")

            ' Any other name, including an empty one, falls back to the plain list layout.
            Case Else
                InitForm("Vendor.LIST")

        End Select

    End Sub
End Class
