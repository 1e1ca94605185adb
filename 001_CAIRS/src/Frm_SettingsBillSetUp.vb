' Sets up a menu-list form for billing setup. The constructor passes the helper built by the
' shared Settings function to the base form before the designer components are initialized. That
' helper carries the banner, the caption, a one-image list and the BillingGlobalInfo action keys
' for insert, delete, list, select and update.
Partial Public Class Frm_SettingsBillSetUp

   Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
      ' Settings is evaluated here, so the helper exists before InitializeComponent runs.
      MyBase.New(Settings, e)

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call.

   End Sub

   Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

      Dim Helper As New CAIRSMenuListForm.MenuListHelper

      Helper.BannerImage = My.Resources.Images.System_Settings_24
      Helper.Caption = "Bill Setup"

      Dim imageList As New System.Windows.Forms.ImageList
      imageList.TransparentColor = System.Drawing.Color.Transparent
      imageList.Images.Add("select", My.Resources.Images.Bill_Setup_16)

      Helper.ImageList = imageList
      'Primary Actions:
      Helper.ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("BillingGlobalInfo.INSERT", -1, Nothing)
      Helper.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("BillingGlobalInfo.DELETE", 1, Nothing)
      Helper.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("BillingGlobalInfo.INSERT.BEGIN", 0, Nothing)

      'Secondary Actions:
      Helper.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("BillingGlobalInfo.LIST", -1, Nothing)
      Helper.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("BillingGlobalInfo.SELECT", 2, Nothing)
      Helper.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("BillingGlobalInfo.UPDATE", -1, Nothing)

      Return Helper
   End Function

   ''' <summary>
   ''' Places this form's security under the BillingGlobalInfo action set.
   ''' </summary>
   Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
      Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BillingGlobalInfo)
   End Function

   ''' <summary>
   ''' Returns a new plain CAIRSMenuActionHelper on each call.
   ''' </summary>
   Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
      Return New CAIRSMenuActionHelper
   End Function

End Class
