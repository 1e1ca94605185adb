' Menu tree form for UF summary projects: it gives the base a MenuListHelper with banner, caption,
' icons and the UFSummaryProject action names for listing, selecting, inserting, updating and
' deleting records, and opens FrmBillingFinancialSummaryMain as the edit form.
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common

Public Class FrmBillingFinancialSummaryMenu
    Inherits CAIRSMenuTreeForm

#Region "Constructors"
    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        ' Settings is evaluated inside the base constructor call, which is why it is Shared.
        MyBase.New(Settings, e)
        InitializeComponent()
    End Sub

    Private Sub New()
        ' Passes Nothing for both the settings and the event arguments.
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
    End Sub

#End Region

#Region "Overrides Implements"
    ' Image indexes in the Settings image list: "add" is added first, "delete" second; editing has
    ' no image of its own (-1, ActionItem's default).
    Private Const ui_NewRecord As Integer = 0
    Private Const ui_DeleteRecord As Integer = 1
    Private Const ui_EditRecord As Integer = -1

    Private Shared Function Settings() As MenuListHelper
        Dim helper As New MenuListHelper
        helper.BannerImage = My.Resources.Images.Finance_Sum_24
        helper.Caption = "Financial Summary"

        Dim icons As New ImageList
        icons.TransparentColor = Color.Transparent
        icons.Images.Add("add", My.Resources.Images.Bill_Setup_16)
        icons.Images.Add("delete", My.Resources.Images.Bill_Setup_16)
        helper.ImageList = icons

        'HardCode the actions because we required actions not available in the normal export call
        helper.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("UFSummaryProject.DELETE", ui_DeleteRecord, "Delete UF Summary Project")
        ' Insert, List and Update set only an action name, with no image index or caption.
        helper.ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("UFSummaryProject.INSERT")
        helper.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("UFSummaryProject.INSERT.BEGIN", ui_NewRecord, "Add New UF Summary Project")
        helper.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("UFSummaryProject.LIST")
        helper.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("UFSummaryProject.SELECT", ui_EditRecord)
        helper.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("UFSummaryProject.UPDATE")
        Return helper
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Hands the edit form this menu's callback and delete routine; the edit form passes the
        ' delete routine on to its details subform.
        Return New FrmBillingFinancialSummaryMain(AddressOf CallBack, DisplayOptionForForm, AddressOf Me.ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Shadows the base version and groups the project actions with both layout action classes,
    ''' each under the "Form Layout" label.
    ''' </summary>
    Public Shared Shadows Function RelatedActions() As IActionSecurityGroup
        Dim securityGroup As New ActionSecurityGroup(New UFSummaryProject)
        securityGroup.AddActionClass(New FormLayout, "Form Layout")
        securityGroup.AddActionClass(New FormSharedLayout, "Form Layout")
        Return securityGroup
    End Function

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            ' Returning False keeps the base from including its basic view.
            Return False
        End Get
    End Property
#End Region


End Class
