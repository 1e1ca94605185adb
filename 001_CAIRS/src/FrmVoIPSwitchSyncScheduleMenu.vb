' Menu list form for switch sync schedules. It gives the shared menu form base its list settings,
' its edit form and its security grouping. MenuSettings is shared so the constructor can pass it
' to MyBase.New.
Imports Unique.Utilities.Menu
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Unique.CoreBase.Root.Interfaces

Public Class FrmVoIPSwitchSyncScheduleMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)
        InitializeComponent()
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim menuList As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.SwitchSyncScheduleMain)
        menuList.BannerImage = My.Resources.Images.Sync_Schedule_32
        menuList.Caption = "Sync Schedule"

        Dim list As New ImageList()
        list.TransparentColor = Color.Transparent
        list.Images.Add("add", My.Resources.Images.Add16)
        list.Images.Add("delete", My.Resources.Images.delete_16)

        menuList.ImageList = list
        ' Indexes follow the order the images were added: 0 is add, 1 is delete.
        menuList.ActionItems.InsertBegin.ImageIndex = 0
        menuList.ActionItems.Delete.ImageIndex = 1

        Return menuList
    End Function


    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            ' Every column name, unknown ones included, just reinitialises the form.
            Case Else
                InitForm()
        End Select
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Gives the edit form this menu's callback and delete routine, so edits and deletes report
        ' back to the list.
        Return New FrmVoIPSwitchSyncScheduleMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim ret As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SwitchSyncScheduleMain)
        ' Groups the detail action under the main schedule action, so both share one security
        ' group.
        ret.AddActionClass(New Unique.CAIRS.Common.Actions.SwitchSyncScheduleDetail, "Standard Actions")
        Return ret
    End Function

End Class
