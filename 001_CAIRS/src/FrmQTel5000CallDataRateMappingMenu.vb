' Shows QTel 5000 call data rate mappings, which are managed as a whole through a list form rather
' than added or edited one record at a time. MenuSettings is Shared and runs inside the
' constructor's MyBase.New; it sets the icons and a "Manage" action group.
' DoAction_ProcessActionGroup opens the list form for the LIST action key. The overrides below
' turn off adding and single-record editing.
Imports Unique.Utilities.Menu

Public Class FrmQTel5000CallDataRateMappingMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim MenuListSettings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.QTelCallDataRateMapping)
        MenuListSettings.BannerImage = My.Resources.Images.UCE_RateGroups_24
        MenuListSettings.Caption = "QTel 5000 Call Data Rate Mapping"
        Dim il As New ImageList
        il.TransparentColor = System.Drawing.Color.Transparent
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)
        il.Images.Add("CellPhoneType", My.Resources.Images.UCE_RateGroups_16)
        MenuListSettings.ImageList = il
        ' Indexes 0 and 1 refer to the first two images in the order they were added above.
        MenuListSettings.ActionItems.InsertBegin.ImageIndex = 0
        MenuListSettings.ActionItems.Delete.ImageIndex = 1

        ' The manage group is built from the same action class as the menu, with its own caption
        ' and banner image.
        Dim ManageGroup As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.QTelCallDataRateMapping, Nothing)
        ManageGroup.CustomCaption = "Manage QTel 5000 Call Data Rate Mapping"
        ManageGroup.ImageForBanner = My.Resources.Images.UCE_RateGroups_24
        MenuListSettings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(ManageGroup, 2))

        Return MenuListSettings
    End Function

    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)
        ' Only this key opens the rate mapping list form, which reports back through CallBack;
        ' every other action set goes to the base class.
        If actionSet.ListActionKey = "QTelCallDataRateMapping.LIST" Then
            Dim f As New FrmQTel5000CallRateMappingListMain(AddressOf CallBack)
            f.ShowFormAsync()
        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If
    End Sub

    ''' <summary>
    ''' Every view name reloads through InitForm() with no list key, so the chosen view does not
    ''' change what is loaded.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case Else
                InitForm()

        End Select
    End Sub
    Public Overrides ReadOnly Property AddSupported() As Boolean
        Get
            Return False
        End Get
    End Property
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' Editing a row only shows this message, pointing the user to the Manage action.
        DisplayMessage.Show("Choose the Manage action to manage rate mappings.  Records are not individually editable.")

    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' No single-record edit form exists for this menu.
        Return Nothing
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' The security group holds only the rate mapping action class it was built with.
        Dim actionsManaged As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.QTelCallDataRateMapping)

        Return actionsManaged
    End Function
End Class
