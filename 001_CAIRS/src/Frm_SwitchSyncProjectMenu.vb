Public Class Frm_SwitchSyncProjectMenu
    Inherits CAIRSMenuTreeForm

#Region "Windows Events"
    ''' <summary>
    ''' Settings is Shared because it is evaluated as an argument to MyBase.New, before any instance
    ''' member of this form exists.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' This call is required by the Windows Form Designer.
        MyBase.New(Settings(), e)

    End Sub

#End Region

#Region "Settings"
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' The method provides a the true menu form settings.  By having settings 
    ''' centralized, it guarantees that everything is consistent.  
    ''' 
    ''' This Settings methods is used when creating the menu or a CAIRSFormEventArgs.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	11/11/2010	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim action As CAIRSMenuListForm.MenuListHelper

        ' Wizard Actiion
        action = New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.SwitchSyncProject)
        action.BannerImage = My.Resources.Images.Sync_ImportExternalData_16
        action.Caption = "Switch Sync Project"

        ' ImageList
        Dim pIL As New ImageList
        pIL.TransparentColor = Color.Transparent
        ' All three keys point to the same sync icon, so add, delete and select show one picture,
        ' and changing that resource changes all three.
        pIL.Images.Add("add", My.Resources.Images.Sync_ImportExternalData_16)
        pIL.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
        pIL.Images.Add("select", My.Resources.Images.Sync_ImportExternalData_16)
        action.ImageList = pIL

        Return action
    End Function

#End Region

#Region "Create Edit Main Form"
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' This method is extended from the base class.  This allows the derived forms 
    ''' to honor any other limitations.
    ''' </summary>
    ''' <history>
    ''' 	6/15/2005	Created
    ''' </history>
    ''' --------------------------------------------------------------------------------
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The editor is wired to this form's CallBack and ExecuteDeleteRecord, so its results and
        ' deletes are handled here.
        Return New Frm_SwitchSyncProjectMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord, Nothing)
    End Function

#End Region

#Region "Related Actions"
    ''' -------------------------------------------------------------------
    ''' <summary>
    ''' The routine sets the actions that should be added to the groups.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[10/31/2005]	Created
    ''' </history>
    ''' -------------------------------------------------------------------
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' The group is built on the same SwitchSyncProject action as Settings, so the menu entry
        ' and its security group describe one action.
        Dim actionGroup As Unique.Utilities.Menu.IActionSecurityGroup

        ' add the details here 
        actionGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SwitchSyncProject)

        Return actionGroup
    End Function

#End Region

End Class
