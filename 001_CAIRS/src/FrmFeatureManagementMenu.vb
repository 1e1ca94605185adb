Option Explicit On
Option Strict On
Option Infer Off
Imports Unique.Utilities
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Core.Business
Imports Unique.MetaData
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.DAO.Filtering
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Actions

Public Class FrmFeatureManagementMenu
#Region "Constants"
    Const mc_FeatureName As String = "Feature Name"
    Private Const mc_ManufacturerFeature As String = "Manufacturer Feature Name"
#End Region

#Region "Constructors"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(e), e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub New()
        MyBase.New(Nothing, Nothing)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim myActionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SwitchFeatureCode)
        myActionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SwitchFeatureCode, "Switch Features")  ' <- not sure why we need this, there is a category in the menu for the base feature that will show the actions made available to the base feature...
        ' Pulls in the edit window's extra action classes so the menu and the edit window share
        ' one security group.
        FrmFeatureManagementMain.RelatedActions_AddOtherActions(myActionGroup)
        Return myActionGroup
    End Function
#End Region

#Region "Overrides"

    ''' <summary>
    ''' The column name is ignored. Every grouping request reloads the features-by-switch-type list.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(columnName As String)
        MyBase.InitForm("SwitchFeatureManagement.LIST.FeaturesBySwitchType")
    End Sub
    ' This GetSettings is only used to initialise the menu list helper 
    Private Overloads Shared Function GetSettings(ByVal e As NewCAIRSMenuFormEventArgs) As CAIRSMenuListForm.MenuListHelper
        ' GetSettings must stay Shared because it runs inside the MyBase.New call, before the
        ' instance exists.
        Dim myAction As New Unique.CAIRS.Common.Actions.SwitchFeatureManagement

        Dim toolSet As New CAIRSMenuListForm.MenuListHelper(myAction)

        Dim ImageList As New ImageList
        ImageList.TransparentColor = Color.Transparent
        ImageList.Images.Add("add", My.Resources.Images.Add_Feature_16)
        ImageList.Images.Add("select", My.Resources.Images.Features_16)
        ImageList.Images.Add("delete", My.Resources.Images.Delete_Feature_16)

        toolSet.ImageList = ImageList
        ' Indexes follow the order of the Images.Add calls above: 0 add, 1 select, 2 delete.
        ' Reordering those calls swaps the icons.
        toolSet.ActionItems.InsertBegin.ImageIndex = 0
        toolSet.ActionItems.SelectRecord.ImageIndex = 1
        toolSet.ActionItems.Delete.ImageIndex = 2


        ' Feature sections get their own action group in the menu, with their own caption and
        ' banner image.
        Dim myActions As New UniqueActionSet(New Unique.CAIRS.Common.Actions.SwitchFeatureSection, Nothing)
        myActions.CustomCaption = "Manage Feature Sections"
        myActions.ImageForBanner = My.Resources.Images.Features_16
        toolSet.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(myActions, 1))

        Return toolSet
    End Function

    Protected Overrides Sub SetViews_ViewKeyNotInTable(viewKey As String, dataIsAvailable As Boolean)
        ' The view key is passed as both arguments, and dataIsAvailable is not used.
        MyBase.SetView(viewKey, viewKey)
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Each call opens a new edit window wired to this menu's CallBack.
        Return New FrmFeatureManagementMain(AddressOf CallBack)
    End Function

#End Region

#Region "Properties"

    Private WithEvents m_treeController As UniqueGridTreeController
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.SwitchFeature
        End Get
    End Property

#End Region

End Class
