' Sets up the CALTETIX LAN list in the same way as the other list forms. MenuSettings builds
' settings around a new CALTETIX_LAN action, with a circuit banner and add and delete icons.
' CreateNewEditForm opens a FrmCALTETIXLanMain with this form's CallBack, display option and
' ExecuteDeleteRecord. RelatedActions returns a security group holding only the CALTETIX_LAN
' action, with no extra action classes.
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.FrmGenericEditDetails
Imports Unique.Utilities.Menu

Public Class FrmCALTETIXLanMenu
    Inherits CAIRSMenuTreeForm


    Public Sub New(ByVal e As CAIRS.NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New CALTETIX_LAN())
        settings.BannerImage = My.Resources.Images.Circuit_24
        settings.Caption = "CALTETIX LAN"
        Dim il As New ImageList()
        il.TransparentColor = Drawing.Color.Transparent
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)
        settings.ImageList = il
        ' "add" sits at index 0 and "delete" at index 1 because ImageList indexes follow the order
        ' of Images.Add.
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        Return settings
    End Function

    ''' <summary>
    ''' With no cases in the Select, every column name ends in InitForm.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case Else
        End Select
        Me.InitForm()
        Return
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmCALTETIXLanMain(New FrmGenericEditMain.Callback(AddressOf CallBack), Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim actionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.CALTETIX_LAN)
        Return actionGroup
    End Function

End Class
