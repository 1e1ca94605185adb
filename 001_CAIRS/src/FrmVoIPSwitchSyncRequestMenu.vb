' Sets up the menu form that lists switch sync requests. The shared MenuSettings builds the
' banner, caption, icons and action settings, and the constructor hands them to the base form
' before InitializeComponent runs. Opening a record creates FrmVoIPSwitchSyncRequestMain, which
' gets this form's callback and delete routine.
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Menu
Public Class FrmVoIPSwitchSyncRequestMenu

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Constructor for form
    ''' </summary>
    ''' <param name="e"></param>
    ''' -----------------------------------------------------------------------------
    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' MenuSettings is Shared so it can be called here, before the instance exists, and it
        ' builds a new helper for each form.
        MyBase.New(MenuSettings(), e)
        InitializeComponent()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Returns all menu items to be contained in menu
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Shared Function MenuSettings() As MenuListHelper
        Dim mHelper As New MenuListHelper(New SwitchSyncRequest)
        mHelper.BannerImage = My.Resources.Images.Sync_Log_32
        mHelper.Caption = "Switch Sync Request"

        Dim iList As New ImageList
        iList.TransparentColor = Color.Transparent
        iList.Images.Add("add", My.Resources.Images.Add16)
        iList.Images.Add("delete", My.Resources.Images.delete_16)
        mHelper.ImageList = iList

        ' Image indexes follow the order of the Images.Add calls: "add" is 0 and "delete" is 1, so
        ' reordering those calls would swap the insert and delete icons.
        mHelper.ActionItems.InsertBegin.ImageIndex = 0
        mHelper.ActionItems.Delete.ImageIndex = 1
        Return mHelper
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Grouping by column is not supported; the form is reinitialised instead
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' The columnName argument is ignored, and any grouping request simply reinitialises the
        ' form.
        InitForm()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 	Creates the edit form for a switch sync request
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passing CallBack and ExecuteDeleteRecord lets the edit form report back to this menu and
        ' delete records through it.
        Return New FrmVoIPSwitchSyncRequestMain(AddressOf CallBack, DisplayOptionForForm, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf ExecuteDeleteRecord))
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        ' This is built from a new SwitchSyncRequest, just as MenuSettings is, so both use the
        ' same action type.
        Return New ActionSecurityGroup(New SwitchSyncRequest)
    End Function
End Class
