' Sets up the work-center menu tree form. The shared Settings function builds the helper passed to
' the base constructor: the list action, banner, caption and an image list for the insert and
' delete actions. Editing a record opens an FrmOTWorkCenterMain wired to this form's callback and
' delete routine, and each edit is timed to debug output.
Imports CAIRS.Presenter
Imports Infragistics.Win.Misc
Imports Unique.CAIRS.BusinessComponent
Imports Unique.CAIRS.UI
Imports Unique.CoreBase

Imports Unique.Utilities.Menu

Public Class FrmOTWorkCenterMenu
    Inherits CAIRSMenuTreeForm
#Region "Constructor"


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is Shared, so it can run inside the base-constructor call before this instance
        ' exists.
        MyBase.New(Settings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Overrides"

    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

        Dim p_Setting As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.WorkCenter)

        p_Setting.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkCenter.LIST", -1, Nothing)
        p_Setting.BannerImage = My.Resources.Images.Work_Center_24
        p_Setting.Caption = "Work Centers"
        Dim p_ImageList As New ImageList
        p_ImageList.TransparentColor = Color.Transparent
        p_ImageList.Images.Add("add", My.Resources.Images.Work_Center_Add_16)
        p_ImageList.Images.Add("delete", My.Resources.Images.Work_Center_Delete_16)

        p_Setting.ImageList = p_ImageList

        ' Image indexes follow the order of the Images.Add calls: "add" is 0 and "delete" is 1.
        ' Reordering those calls would swap the icons.
        p_Setting.ActionItems.InsertBegin.ImageIndex = 0
        p_Setting.ActionItems.Delete.ImageIndex = 1

        Return p_Setting

    End Function

    '----------------------------------
    ' EditForm 0
    '----------------------------------
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form gets this form's delete routine, so deletes started from the edit form run
        ' through ExecuteDeleteRecord here.
        Return New FrmOTWorkCenterMain(AddressOf CallBack, DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)

    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        Dim p_Actions As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.WorkCenter)

        Return p_Actions
    End Function

    Protected Overrides Sub EditSelectedRecord()
        ' Measures only the base edit call. The time is written to debug output and changes no
        ' behaviour.
        Dim sw As New Stopwatch
        sw.Start()
        MyBase.EditSelectedRecord()
        sw.Stop()
        Debug.WriteLine(String.Format("Load FrmOTWorkCenterMain: {0}ms", sw.ElapsedMilliseconds))
    End Sub

#End Region

End Class
