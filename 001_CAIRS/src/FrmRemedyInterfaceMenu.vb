' Lists Remedy interface records in a menu tree. MenuSettings gives the base form its caption,
' banner, two icons and the add and delete actions. CreateNewEditForm opens FrmRemedyInterfaceMain
' with this form's callback and delete routine. RelatedActions declares the action classes that
' are grouped for permissions.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports System.Windows.Forms

Public Class FrmRemedyInterfaceMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(FrmRemedyInterfaceMenu.MenuSettings, e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim returnVal As New CAIRSMenuListForm.MenuListHelper(New RemedyInterface)
        returnVal.BannerImage = My.Resources.Images.BA_Reassign_24
        returnVal.Caption = "Remedy Interface"
        Dim il As New ImageList
        il.TransparentColor = Drawing.Color.Transparent
        ' The order of insertion fixes the indices used below: add is 0 and delete is 1.
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)
        returnVal.ImageList = il
        returnVal.ActionItems.InsertBegin.ImageIndex = 0 '"add"
        returnVal.ActionItems.Delete.ImageIndex = 1 '"delete"
        Return returnVal
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' No column has its own case, so any grouping request just reinitialises the form.
        Select Case columnName
            Case Else

        End Select
        Me.InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmRemedyInterfaceMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim NCS As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New RemedyInterface())
        NCS.AddActionClass(New RemedyInterfaceFields, "Standard Actions")
        ' Both layout classes are filed under the same "Form Layout" group name.
        NCS.AddActionClass(New FormLayout(), "Form Layout")
        NCS.AddActionClass(New FormSharedLayout(), "Form Layout")

        Return NCS
    End Function

End Class
