' Provides the menu tree window for switch sync history. A shared MenuSettings builds the banner,
' caption and an image list keyed "add" and "delete", and the constructor passes it to the base
' form. When the base needs an edit form, it receives a FrmVoIPSwitchSyncHistoryMain wired to this
' form's CallBack and ExecuteDeleteRecord.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions

Public Class FrmVoIPSwitchSyncHistoryMenu
    Inherits CAIRS.CAIRSMenuTreeForm

    Public Sub New(ByVal e As CAIRS.NewCAIRSMenuFormEventArgs)
        ' MenuSettings must be Shared to be callable while the base constructor's arguments are
        ' evaluated.
        MyBase.New(MenuSettings, e)

        InitializeComponent()
    End Sub

    Public Shared Function MenuSettings() As CAIRS.CAIRSMenuListForm.MenuListHelper
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.SwitchSyncHistory)

        settings.BannerImage = My.Resources.Images.History_32
        settings.Caption = "Switch Sync History"

        Dim imageList As New ImageList
        imageList.TransparentColor = System.Drawing.Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Add16)
        imageList.Images.Add("delete", My.Resources.Images.delete_16)

        settings.ImageList = imageList

        Return settings
    End Function

    ''' <summary>
    ''' The column name is ignored, so any grouping request just re-runs InitForm.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        InitForm()
    End Sub

    Protected Overrides Function CreateNewEditForm() As CAIRS.FrmGenericEditMain
        Return New FrmVoIPSwitchSyncHistoryMain(AddressOf CallBack, DisplayOptionForForm, _
                                                AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Builds the security group from a fresh SwitchSyncHistory action.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim group As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SwitchSyncHistory)

        Return group
    End Function

    Public Shared ReadOnly Property RelatedMenuKey() As String
        Get
            ' Fixed key that identifies this menu entry.
            Return "SyncHistoryKey"
        End Get
    End Property


End Class
