' Menu tree form that lists CALTETIX address records and opens them for editing. MenuSettings
' builds the list settings (banner, caption, add and delete icons), the constructor passes them to
' the base, and CreateNewEditForm opens FrmCALTETIXAddressMain wired to this form's callback and
' delete routine.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Menu

Public Class FrmCALTETIXAddressMenu
    Inherits CAIRS.CAIRSMenuTreeForm


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim listTool As New CAIRSMenuListForm.MenuListHelper(New CALTETIXAddress)
        listTool.BannerImage = My.Resources.Images.Devices_24
        listTool.Caption = "CALTETIX Address"
        Dim imgList As New ImageList
        imgList.TransparentColor = Color.Transparent
        imgList.Images.Add("add", My.Resources.Images.Add16)
        imgList.Images.Add("delete", My.Resources.Images.delete_16)
        listTool.ImageList = imgList
        ' Indexes follow the order of the Images.Add calls: "add" is 0 and "delete" is 1, so
        ' adding an image earlier would shift both.
        listTool.ActionItems.InsertBegin.ImageIndex = 0
        listTool.ActionItems.Delete.ImageIndex = 1
        Return listTool
    End Function

    ''' <summary>
    ''' No column has special grouping: every name reaches the empty Case Else, and the form is then
    ''' reinitialised.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case Else
        End Select
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passing CallBack and ExecuteDeleteRecord lets the edit form report back to, and delete
        ' through, this menu.
        Return New FrmCALTETIXAddressMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim obj As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New CALTETIXAddress)

        Return obj
    End Function
End Class
