' Sets up the Work Flow Custom Fields menu form. The shared Settings builds the banner, caption,
' image list and action names, and the base class receives them through the constructor. Opening
' an edit form creates a FrmCustomFieldMain wired to this form's CallBack. RelatedActions returns
' the security group that FrmCustomFieldMain builds.
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.ClientFacade
Imports Unique.Cairs

Public Class frm_CustomFields
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings runs on each construction, so every instance gets its own MenuListHelper and
        ' ImageList.
        MyBase.New(Settings, e)
        InitializeComponent()

    End Sub

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim menuSettings As New CAIRSMenuListForm.MenuListHelper

        menuSettings.BannerImage = My.Resources.Images.Work_Flow_16
        menuSettings.Caption = "Work Flow Custom Fields"
        Dim settingsImageList = New ImageList()
        settingsImageList.TransparentColor = Color.Transparent
        settingsImageList.Images.Add("add", My.Resources.Images.Work_Center_Add)
        settingsImageList.Images.Add("delete", My.Resources.Images.Work_Center_Delete)
        settingsImageList.Images.Add("select", My.Resources.Images.Work_Center_Select)
        menuSettings.ImageList = settingsImageList
        ' Delete, InsertBegin and SelectRecord pass 1, 0 and 2, the positions at which the delete,
        ' add and select images were added above. Keep these numbers in step with the image order
        ' if either changes.
        menuSettings.ActionItems.Delete = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkFlowCustomField.DELETE", 1, Nothing)
        menuSettings.ActionItems.Insert = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkFlowCustomField.INSERT", -1, Nothing)
        menuSettings.ActionItems.InsertBegin = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkFlowCustomField.INSERT.BEGIN", 0, Nothing)

        menuSettings.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkFlowCustomField.LIST", -1, Nothing)
        menuSettings.ActionItems.SelectRecord = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkFlowCustomField.SELECT", 2, Nothing)
        menuSettings.ActionItems.Update = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkFlowCustomField.UPDATE", -1, Nothing)

        Return menuSettings

    End Function

    ''' <summary>
	''' This method is to be over ridden by the child class, to create its own
	''' type of edit form.
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The CallBack delegate is handed to FrmCustomFieldMain, which passes it on to its base as
        ' the callback it requires.
        Return New FrmCustomFieldMain(AddressOf CallBack)
    End Function

    ''' <summary>
    ''' Gets the list of actions for the entity modeled in this form
    ''' </summary>
    ''' <returns>ActionSecurityGroup</returns>
    ''' <remarks>Overridden by subclasses</remarks>
	Public Shared Function RelatedActions() As IActionSecurityGroup
		' The menu form and the edit form share one action definition, which includes the drop
		' down values action class.
		Return FrmCustomFieldMain.RelatedActions()
	End Function

End Class
