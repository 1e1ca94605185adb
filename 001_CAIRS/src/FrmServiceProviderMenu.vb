' Sets up the service provider list screen on the shared menu tree form. GetSettings builds a
' helper from the ServiceProvider action set, adds a banner, caption and images, and gives the
' delete, insert and select actions their images. Records open in FrmServiceProviderMain, and
' RelatedActions wraps the same action set for security checks.
Option Explicit On
Option Strict On
Imports CAIRS.CAIRSMenuTreeForm
Imports Unique.Utilities
Imports Unique.CAIRS

Partial Public Class FrmServiceProviderMenu
    Inherits CAIRSMenuTreeForm
#Region "Constructor"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
        InitializeComponent()
    End Sub
#End Region

#Region "Form Level Properties"
    Public Shared Function GetSettings() As MenuListHelper
        ' Delete, InsertBegin and SelectRecord are not created here, yet their ImageIndex is set
        ' below, so these items are expected to come from the helper built with the
        ' ServiceProvider actions.
        Dim tmp As New MenuListHelper(New Common.Actions.ServiceProvider)
        tmp.BannerImage = Global.CAIRS.My.Resources.Images.Antenna_24
        tmp.Caption = "Service Provider"
        Dim imageList1 As New ImageList()
        imageList1.TransparentColor = Color.Transparent
        imageList1.Images.Add("add", Global.CAIRS.My.Resources.Images.Antenna_Check_16)
        imageList1.Images.Add("delete", Global.CAIRS.My.Resources.Images.Antenna_Stop_16)
        imageList1.Images.Add("select", Global.CAIRS.My.Resources.Images.Service_Provider_16)
        tmp.ImageList = imageList1
        ' Indexes follow the Images.Add order above: 0 add, 1 delete, 2 select.
        tmp.ActionItems.Delete.ImageIndex = 1
        tmp.ActionItems.InsertBegin.ImageIndex = 0
        tmp.ActionItems.SelectRecord.ImageIndex = 2
        Return tmp
    End Function
#End Region

#Region "CreateNewEditForm"
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmServiceProviderMain(AddressOf Me.CallBack, AddressOf Me.ExecuteDeleteRecord)
    End Function
#End Region

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.ServiceProvider)
    End Function

End Class
