' Shows alternate number ranges in a grid tree, with a child band of alternate listings under each
' range. CreateTreeController keeps the created controller in a WithEvents field so its
' AfterRowAdded event can be handled here. After the controller is created, the child band is
' attached with its own list, update and delete action keys. New rows added to the primary band
' are stamped with the tree's primary search GUID as their number plan.
Imports System.Windows.Forms
Imports Unique
Imports Unique.Base
Imports Unique.CAIRS.ControlUtilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema


Public Class FrmNumberPlanAlternateRangeListDetail

    Public Sub New()
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Actions.NumberPlanAlternateRange, "Alternate Number Ranges"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' This field is assigned in CreateTreeController, and the handler below is only wired once
    ''' that assignment happens.
    ''' </summary>
    Private WithEvents m_treeRef As ControlUtilities.GridTreeController.UniqueGridTreeController

    Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController
        m_treeRef = MyBase.CreateTreeController(grid, p_actionSet)
        Return m_treeRef
    End Function

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        ' The child band gets its own LIST, UPDATE and DELETE keys, while its add key is left
        ' Nothing.
        Dim band As ControlUtilities.GridTreeController.ZenleMexBand = treeController.PrimaryBand.AddChildBand(
            New ControlUtilities.Generic.UniqueActionSet("NumberPlanAlternateRangeListing.LIST",
                Nothing, Nothing, "NumberPlanAlternateRangeListing.UPDATE", "NumberPlanAlternateRangeListing.DELETE", "Alternate Listings"), False)
        ' The parent row's GUID column is registered as the search column that links each
        ' alternate listing to its range.
        band.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID"))
    End Sub

    Private Sub m_treeRef_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeRef.AfterRowAdded
        ' Only rows added to the primary band are changed, and rows added in the child band keep
        ' their values.
        If e.SameBandAs(m_treeRef.PrimaryBand) Then
            e.rowManagerForNewRow.UpdateFieldIfFound(NumberPlanAlternateRange.Fields.NumberPlanGUID.ToString, Me.m_treeController.PrimarySearchGuid)
        End If
    End Sub

End Class
