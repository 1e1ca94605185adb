' Sets up the list screen for call pickup groups on top of the shared menu tree form. The shared
' Settings builder supplies the caption, banner, images, action keys and an extra "Member Detail"
' view, and is passed to the base constructor. New and opened records are edited in
' FrmCallPickupGroupMain, with this form's callback and delete routine passed in. The chosen view
' is kept in m_lastView so that it can be applied again after a callback refresh.
Option Strict On
Option Explicit On
Imports CAIRS.CAIRSMenuTreeForm
Imports Unique.CAIRS
Partial Public Class FrmCallPickupGroupList
    Inherits CAIRSMenuTreeForm

#Region "Const/Dec"
    ''' <summary>
    ''' View name added to ViewList and compared in DoViewGrouping; choosing it loads the member
    ''' detail list action instead of the plain list.
    ''' </summary>
    Private Const mc_ViewMemberDetail As String = "Member Detail"
    ''' <summary>
    ''' Last view applied; while it stays "Simple List", Callback_Execute does not apply the
    ''' grouping again.
    ''' </summary>
    Private m_lastView As String = "Simple List"
#End Region

#Region "Constructor"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is Shared, so it can build the helper before the base constructor runs and
        ' before any instance members exist.
        MyBase.New(Settings(), e)
        InitializeComponent()
    End Sub

#End Region

#Region "Settings"
    Public Shared Function Settings() As MenuListHelper
        Dim tmp As New MenuListHelper()
        tmp.Caption = "Call Pickup Groups"
        tmp.BannerImage = Global.CAIRS.My.Resources.Images.Call_Pickup_16

        Dim imageList1 As New ImageList()
        imageList1.TransparentColor = Color.Transparent
        imageList1.Images.Add("Add_CPU_16", Global.CAIRS.My.Resources.Images.Call_Pickup_Add_16)
        imageList1.Images.Add("Delete_CPU_16", Global.CAIRS.My.Resources.Images.Call_Pickup_Delete_16)
        tmp.ImageList = imageList1

        ' The numeric argument lines up with the image list order above: 1 for delete
        ' ("Delete_CPU_16"), 0 for insert ("Add_CPU_16"), and -1 for actions without an image.
        tmp.ActionItems.Delete = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("CallPickUpGroup.DELETE", 1, Nothing)
        tmp.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("CallPickUpGroup.LIST", -1, Nothing)
        tmp.ActionItems.Insert = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("CallPickUpGroup.INSERT", 0, Nothing)
        tmp.ActionItems.InsertBegin = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("CallPickUpGroup.INSERT.BEGIN", 0, Nothing)
        tmp.ActionItems.SelectRecord = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("CallPickUpGroup.SELECT", -1, Nothing)
        tmp.ActionItems.Update = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("CallPickUpGroup.UPDATE", -1, Nothing)
        tmp.ShowAllViews = True
        tmp.ViewList.Add(mc_ViewMemberDetail)

        Return tmp
    End Function
#End Region

#Region "New Record"
    Protected Overrides Sub CreateNewRecord()
        ' False reaches FrmCallPickupGroupMain as goVisible, so the RunTime.Go tool is hidden on a
        ' new record's form.
        Dim tmp As FrmGenericEditMain = CreateNewEditForm(False)
        ' Guid-keyed records open the add-new form; otherwise ShowForm gets no record and the
        ' related model state key.
        If PrimaryKeyIsGuid Then
            tmp.ShowAddNewForm()
        Else
            tmp.ShowForm(Nothing, PrimaryKeyRelatedModelStateKey)
        End If
    End Sub
#End Region

#Region "CreateEditForm"
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passes False for goVisible as well, so edit forms made here also hide the Go tool.
        Return New FrmCallPickupGroupMain(AddressOf Me.CallBack, AddressOf Me.ExecuteDeleteRecord, False)
    End Function

    Protected Overloads Function CreateNewEditForm(ByVal newRecord As Boolean) As FrmGenericEditMain
        Return New FrmCallPickupGroupMain(AddressOf Me.CallBack, AddressOf Me.ExecuteDeleteRecord, newRecord)
    End Function
#End Region


#Region "Related Actions"
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.CallPickUpGroup)
    End Function
#End Region

#Region "Appearance"
    Protected Overrides Sub Callback_Execute()
        ' The base refresh runs first, then any non-default view is applied again so the user's
        ' grouping survives the reload.
        MyBase.Callback_Execute()
        If m_lastView <> "Simple List" Then
            DoViewGrouping(m_lastView)
        End If
    End Sub


    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' Stored before InitForm so a later callback can restore it; any name other than "Member
        ' Detail", including "Simple List", loads "CallPickUpGroup.LIST".
        m_lastView = columnName
        If columnName = mc_ViewMemberDetail Then
            InitForm("CallPickUpGroup.LIST.MemberDetail")
        Else
            InitForm("CallPickUpGroup.LIST")
        End If
    End Sub
#End Region

End Class
