' Menu-list form for system task list groups. The shared Settings builds the helper that the
' public constructor passes to the base form. RelatedActions groups the task-level security
' actions, and new records open in FrmSystemTaskListMain.
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Actions

Public Class FrmSystemTaskListMenu
    Inherits CAIRSMenuListForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings() is evaluated as the base constructor's argument, so the helper exists before
        ' the designer code runs.
        MyBase.New(Settings(), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This constructor passes Nothing for both helper and event args and can only be called from
    ''' inside this class.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Shared Function Settings() As MenuListHelper
        Dim h As New MenuListHelper(New SystemTaskListGroups())
        h.BannerImage = My.Resources.Images.Task_24
        h.Caption = "System Task List Groups"


        Dim l As New ImageList
        l.TransparentColor = Drawing.Color.Transparent
        l.Images.Add("add", My.Resources.Images.Task_Add_16)
        l.Images.Add("delete", My.Resources.Images.Task_Delete_16)
        h.ImageList = l

        ' The indexes 0 and 1 match the positions of the "add" and "delete" images added above.
        h.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("SystemTaskListGroups.INSERT.BEGIN", 0, Nothing)
        h.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("SystemTaskListGroups.DELETE", 1, Nothing)

        Return h
    End Function


    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim grp As New ActionSecurityGroup(New SystemTaskListTasks)
        grp.AddActionClass(New SystemTaskListTasks, "System Task List Task")
        Return grp
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The inherited CallBack is handed to the edit form as a delegate.
        Return New FrmSystemTaskListMain(AddressOf CallBack)
    End Function

End Class
