' A menu list form for feature key templates. Its shared settings give the caption, the images and
' two action names: switch types are listed by "Switch.LIST.SwitchType" and a record is selected
' by "FeatureKeyMapFeatureIndex.SELECT". Editing a row opens the feature key map list for that
' row's switch type. Creating a record does nothing.
Imports Unique.CoreBase
Imports Unique.DTO.Table
Imports Unique.DTO.Table.SetTypeButton
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.Menu

Public Class FrmFeatureKeyTemplateList
    Inherits CAIRSMenuListForm


    ''' <summary>
    ''' GetSettings is Shared because it is evaluated as an argument to MyBase.New, before any
    ''' instance member can be used.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' This call is required by the Windows Form Designer.

        MyBase.New(GetSettings, e)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper

        settings.Caption = "Feature Key Templates"
        settings.BannerImage = My.Resources.Images.Feature_Template_24
        Dim images As New ImageList
        ' Both the banner and list images come from resources; the list holds a single entry keyed
        ' "Image1".
        images.Images.Add("Image1", My.Resources.Images.Feature_Template_16)
        settings.ImageList = images
        settings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("Switch.LIST.SwitchType", 0, Nothing)
        settings.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("FeatureKeyMapFeatureIndex.SELECT", 0, Nothing)
        Return settings
    End Function

    Protected Overrides Sub CreateNewRecord()

    End Sub


    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' The row's Switch_Type cell is cast straight to the enum, so it must hold a value the
        ' enum accepts.
        Dim type As Unique.DTO.Table.Switch.SwitchType = CType(row.Cells(Unique.CAIRS.Common.Schema.FeatureKeyMap.Fields.Switch_Type.ToString()).Value, Unique.DTO.Table.Switch.SwitchType)
        Dim frm As New FrmFeatureKeyMapListMain(type)
        frm.ShowFormAsync()

    End Sub

    ''' <summary>
    ''' The group is rooted on the detailed features action, with the map and feature-index actions
    ''' both filed under "Standard Actions".
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim group As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.FeatureKeyMapFeaturesDetailed())
        group.AddActionClass(New Unique.CAIRS.Common.Actions.FeatureKeyMap(), "Standard Actions")
        group.AddActionClass(New Unique.CAIRS.Common.Actions.FeatureKeyMapFeatureIndex(), "Standard Actions")
        Return group
    End Function


    ''' <summary>
    ''' Each read of this property builds a new schema instance.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.FeatureKeyMap()
        End Get
    End Property
End Class
