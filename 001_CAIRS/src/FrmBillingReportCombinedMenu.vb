' Shows the menu tree of combined billing report setups for one display option. Settings picks the
' banner and caption from the menu item's name and sets the add and delete images and captions.
' New or edited setups open in FrmBillingReportCombinedMain with this form's display option. The
' tree loads only the records whose DisplayOption column equals that option, passed to the tree
' controller as a search group in model state.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports CAIRS.ControlUtilities

Public Class FrmBillingReportCombinedMenu
	Inherits CAIRS.CAIRSMenuTreeForm

    ''' <summary>
    ''' The combined setups a menu entry shows (its display option, stored as DisplayOption): the
    ''' account type of their accounts, with the values of Schema.BillingAccount.Account_Type.
    ''' </summary>
    Public Enum ScreenOption
        OfficialCombined = Unique.CAIRS.Common.Schema.BillingAccount.Account_Type.Official
        UnofficialCombined = Unique.CAIRS.Common.Schema.BillingAccount.Account_Type.Unofficial
    End Enum

    'instance of actions
    Private Shared m_actions As BillingReportConfigurationMainCombined

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(e), e)
        InitializeComponent()
        m_actions = GetActionClass()
    End Sub

    Public Shared Shadows Function Settings(ByVal e As NewCAIRSMenuFormEventArgs) As CAIRSMenuListForm.MenuListHelper
        Dim h As New CAIRSMenuListForm.MenuListHelper(GetActionClass())

        ' The match is on the exact menu caption; any other caption falls back to the report
        ' template image.
        Select Case e.MenuItem.CustomName
            Case "Combined Official Report Setup"
                h.BannerImage = My.Resources.Images.Combined_Official_16
            Case "Combined Unofficial Report Setup"
                h.BannerImage = My.Resources.Images.Combined_Unoff_16
            Case Else
                h.BannerImage = My.Resources.Images.Report_Template_32
        End Select

        h.Caption = e.MenuItem.CustomName

        'Set up the image list that will be used when this form is launched from a menu with a menu action.
        Dim l As New ImageList
        l.TransparentColor = Color.Transparent
        l.Images.Add("add", My.Resources.Images.Report_Template_Add_16)
        l.Images.Add("delete", My.Resources.Images.Report_Template_Delete_16)
        h.ImageList = l
        ' Image indexes follow the order of adding: "add" is 0 and "delete" is 1.
        h.ActionItems.InsertBegin.ImageIndex = 0
        h.ActionItems.Delete.ImageIndex = 1

        ' For example, the caption "Combined Official Report Setup" gives "Add New Combined
        ' Official Report Setup".
        h.ActionItems.InsertBegin.CustomCaption = "Add New " + e.MenuItem.CustomName
        h.ActionItems.Delete.CustomCaption = "Delete " + e.MenuItem.CustomName
        Return h
    End Function

    Private Shared Function GetActionClass() As BillingReportConfigurationMainCombined
        Return New BillingReportConfigurationMainCombined()
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passing DisplayOptionForForm lets the edit form stamp new records with the option this
        ' list filters on.
        Return New FrmBillingReportCombinedMain(New FrmGenericEditMain.Callback(AddressOf CallBack), Me.DisplayOptionForForm(), Me.ExecuteDeleteAddressPointer())
    End Function

    Public Shared Shadows Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(GetActionClass())
        ' The security group covers both the combined main configuration actions and the item
        ' actions, the latter under "Standard Actions".
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.BillingReportConfigurationItemCombined, "Standard Actions")
        Return actionGroup
    End Function

    Protected Overrides ReadOnly Property UseCommonFormDisplayOptions As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub LoadTreeDataAsync(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)

        Dim displayOptionColumn As String = m_actions.DisplayList.SchemaRef.Fn(ReportConfigurationMain.Fields.DisplayOption)
        Dim sg As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
        ' The display option is compared as DbType.Byte, so its value must fit a byte for the
        ' filter to match.
        sg.AddItemToSearch(New Unique.Utilities.Search.Item(displayOptionColumn, "=", Me.DisplayOptionForForm(), DbType.Byte))

        Dim models As New List(Of Unique.Utilities.UniqueModelStateItem)
        ' The tree controller reads the filter from model state under this key instead of taking
        ' it as an argument.
        models.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", sg, DbType.Object, False))

        ' The keys are registered before the asynchronous load starts, so the load sees the
        ' filter.
        Me.LoadTreeData_AddModelStateKeys(models)
        treeController.LoadDataAsync(models)

    End Sub

End Class
