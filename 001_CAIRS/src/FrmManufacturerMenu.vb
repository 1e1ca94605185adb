' Menu tree form for manufacturers. GetSettings prepares the banner, caption, row images and
' action image indices handed to the base constructor. CreateNewEditForm opens FrmManufacturerMain
' wired to this form's callback and delete routine. RelatedActions returns the security group for
' the Manufacturer actions.
Option Explicit On
Option Strict On
Option Infer Off

Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase

Public Class FrmManufacturerMenu
    Inherits CAIRSMenuTreeForm

#Region " NON DESIGNER CODE "

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared because its result is needed in the MyBase.New call, before the instance exists.
    ''' </summary>
    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim lSettings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.Manufacturer)
        lSettings.BannerImage = My.Resources.Images.Manufacturer
        lSettings.Caption = "Manufacturer"

        'Images in row window
        Dim lImageList As New System.Windows.Forms.ImageList
        lImageList.TransparentColor = System.Drawing.Color.Transparent
        lImageList.Images.Add("add", My.Resources.Images.Delivery_Truck_Furniture_Add_16)
        lImageList.Images.Add("delete", My.Resources.Images.Delivery_Truck_Furniture_Delete_16)
        lImageList.Images.Add("select", My.Resources.Images.Manufacturer)

        lSettings.ImageList = lImageList
        ' Indices follow the insertion order above: add is 0, delete 1, select 2.
        lSettings.ActionItems.Delete.ImageIndex = 1
        lSettings.ActionItems.InsertBegin.ImageIndex = 0
        lSettings.ActionItems.SelectRecord.ImageIndex = 2

        Return lSettings

    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmManufacturerMain(AddressOf CallBack, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Manufacturer)
    End Function

#End Region

End Class
