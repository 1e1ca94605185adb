' Provides the menu tree form that lists funded program import templates and launches their edit
' form. GetSettings builds the menu helper with a banner, two icons, captions for insert and
' delete, and one extra action group. DoAction_ProcessActionGroup picks that group out by its
' caption and passes any other group on to the base. CreateNewEditForm supplies the import main
' form, wired to this menu's callback and delete routine. RelatedActions names the action classes
' that belong together for security.
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.Machines
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.CAIRSMenuListForm
Imports CAIRS.ControlUtilities.GenericMultiCriteriaSelection
Imports CAIRS.ControlUtilities.GenericListControl
Imports CAIRS.ControlUtilities
Imports Unique.Utilities.Menu
Imports Unique.CoreBase
Imports Unique.Utilities

Public Class FrmImportBillingFundedProgramMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(e), e)

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Shared Function GetSettings(e As NewCAIRSMenuFormEventArgs) As MenuListHelper
        Dim ret As New MenuListHelper(New BillingFundedProgramImportTemplateMain)

        ret.BannerImage = My.Resources.Images.Accounts_24
        ret.Caption = "Funded Program Import Template"

        Dim imgList As New ImageList
        imgList.TransparentColor = Color.Transparent
        imgList.Images.Add("add", My.Resources.Images.Accounts_Add_16)
        imgList.Images.Add("delete", My.Resources.Images.Accounts_Delete_16)
        ret.ImageList = imgList

        ' Index 0 is the "add" icon and 1 is "delete", matching the order of the Images.Add calls
        ' above; reordering those calls swaps the icons.
        ret.ActionItems.InsertBegin.ImageIndex = 0
        ret.ActionItems.InsertBegin.CustomCaption = "Add New " & e.MenuItem.CustomName

        ret.ActionItems.Delete.ImageIndex = 1
        ret.ActionItems.Delete.CustomCaption = "Delete " & e.MenuItem.CustomName

        ' The same constant serves as key and caption, and DoAction_ProcessActionGroup matches on
        ' CustomCaption, so both must stay equal to the constant.
        Dim defaultOrgActions As New UniqueActionSet(SpecialActionCaption.DefaultImportOrganization, Nothing, Nothing, Nothing, Nothing, SpecialActionCaption.DefaultImportOrganization)
        defaultOrgActions.ImageForBanner = My.Resources.Images.Accounts_Configuration_24
        ret.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(defaultOrgActions, -1))

        Return ret
    End Function

    Private Class SpecialActionCaption
        Public Const DefaultImportOrganization As String = "Manage Default Organization for Import"
    End Class

    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As UniqueActionSet)
        ' The caption is converted with ObjectToString before the string comparison against the
        ' constant.
        Select Case StringManip.ObjectToString(actionSet.CustomCaption)

            Case SpecialActionCaption.DefaultImportOrganization
                ' Opens the stored setting under this key, which holds the default organization
                ' used for imports.
                SystemGUIDSettingManager.LoadAsync("DefaultOrganizationForWBSImport")

            Case Else
                MyBase.DoAction_ProcessActionGroup(actionSet)

        End Select

    End Sub

    Private Function CreateImportEditForm() As FrmImportBillingFundedProgramMain
        ' The edit form receives this menu's callback, display option and delete routine, so saves
        ' and deletes report back to this list.
        Return New FrmImportBillingFundedProgramMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return CreateImportEditForm()
    End Function

    ''' <summary>
    ''' Column mapping and failure log actions are grouped with the template main class, with labels
    ''' for how each group is shown.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup

        Dim ret As New ActionSecurityGroup(New BillingFundedProgramImportTemplateMain)

        ret.AddActionClass(New BillingFundedProgramImportTemplateColumnMapping(), "Standard Actions")
        ret.AddActionClass(New BillingFundedProgramImportTemplateFailureLog(), "Failure Log")

        Return ret

    End Function

End Class
