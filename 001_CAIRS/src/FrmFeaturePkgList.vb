' Menu list of feature packages. Settings supplies the caption, banner, images, the
' FeaturePackages action keys and the extra SwitchType view. New records and selected rows open in
' an FrmFeaturePkg edit form, which gets this list's CallBack and delete routine. The form
' remembers the last grouping column, so a refresh after a save keeps the same grouping.
Imports Unique.CAIRS
Public Class FrmFeaturePkgList

#Region "New and Settings"

    ''' <summary>
    ''' Holds the grouping column set by the last DoViewGrouping; "Simple List" means no grouping.
    ''' </summary>
    Private m_lastView As String = "Simple List"

    Public Sub New(e As NewCAIRSMenuFormEventArgs)

        MyBase.New(Settings(), e)

        Me.InitializeComponent()

    End Sub

    Public Shared Function Settings() As MenuListHelper
        Dim rtn As New MenuListHelper

        rtn.Caption = "Feature Packages"
        rtn.BannerImage = My.Resources.Images.Feature_Packages

        'Initialize images here.
        Dim imageList As New ImageList


        'In order to add an image to a tool, this syntax must be used: TheTool.SharedProps.AppearancesLarge.Appearance.Image = "Add"
        'Rather than use an image list here, you can set the image on the buttons if you choose.
        'Add the image(s) to values resources.
        imageList.Images.Add("Add", My.Resources.Images.Feature_Packages_Add)
        ' The images are stored under the keys "Add" and "Delete", which the toolbar tools use to
        ' refer to them.
        imageList.Images.Add("Delete", My.Resources.Images.Feature_Packages_Delete)

        imageList.TransparentColor = Color.Transparent

        'Set the image list
        rtn.ImageList = imageList

        'Set the actions
        rtn.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("FeaturePackages.DELETE", 1, Nothing)
        rtn.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("FeaturePackages.LIST", -1, Nothing)
        rtn.ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("FeaturePackages.INSERT", -1, Nothing)
        rtn.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("FeaturePackages.INSERT.BEGIN", 0, Nothing)
        rtn.ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("FeaturePackages.SELECT", -1, Nothing)
        rtn.ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("FeaturePackages.UPDATE", -1, Nothing)

        'Required for the simple list 
        rtn.ViewList.Add(Common.Schema.View.FeatPkgFeatures.Fields.SwitchType.ToString)

        Return rtn
    End Function

#End Region

#Region "Data Creation/Edit"

    'Add logic to create and edit the data.
    Protected Overrides Sub CreateNewRecord()
        ' The form gets this list's CallBack so a save refreshes the list, and ExecuteDeleteRecord
        ' so a delete from the form goes through this list.
        Dim frm As New FrmFeaturePkg(New FrmGenericEditMain.Callback(AddressOf CallBack), CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, "FeaturePackages.INSERT.BEGIN", "FeaturePackages.INSERT", "FeaturePackages.SELECT", _
            "FeaturePackages.UPDATE", AddressOf Me.ExecuteDeleteRecord, Nothing)
        frm.ShowForm(Guid.Empty)
    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim frm As New FrmFeaturePkg(New FrmGenericEditMain.Callback(AddressOf CallBack), CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, "FeaturePackages.INSERT.BEGIN", "FeaturePackages.INSERT", "FeaturePackages.SELECT", _
          "FeaturePackages.UPDATE", AddressOf Me.ExecuteDeleteRecord, Nothing)
        ' The selected grid row's GUID cell identifies the package to load.
        Dim guidValue As Guid = CType(row.Cells(Common.Schema.FeaturePackages.Fields.GUID.ToString).Value, Guid)
        frm.ShowForm(guidValue)
    End Sub

    Protected Overrides Function ExecuteDeleteRecord(ByVal recordGuid As System.Guid, ByVal ownerForm As System.Windows.Forms.Form, Optional ByVal showWarning As Boolean = True) As Boolean
        Return MyBase.ExecuteDeleteRecord(recordGuid, ownerForm, showWarning)
    End Function

#End Region

#Region "Security"

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.FeaturePackages)
    End Function

#End Region

#Region "Grouping"

    Protected Overrides Sub Callback_Execute()
        MyBase.Callback_Execute()
        ' The base callback reloads the list, so a grouping other than the simple list is applied
        ' again afterwards.
        If m_lastView <> "Simple List" Then
            DoViewGrouping(m_lastView)
        End If
    End Sub

    Protected Overrides Sub DoViewGrouping(columnName As String)
        MyBase.DoViewGrouping(columnName)
        ' The column is saved only after the base has applied the grouping.
        m_lastView = columnName
    End Sub

#End Region

End Class
