Imports Unique.CAIRS.Common

Public Class FrmSwitchHotLineIndex
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Actions.SwitchHotLineIndex, "Hotline Index"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal customCaption As String)
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Actions.SwitchHotLineIndex, customCaption), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "TreeController"

    ''' <summary>
    ''' Keeping the controller in m_treeController wires its AfterRowAdded handler below.
    ''' </summary>
    Protected Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController
        m_treeController = MyBase.CreateTreeController(grid, p_actionSet)
        Return m_treeController
    End Function

    ''' <summary>
    ''' Each new hotline index row takes the current primary search GUID as its SwitchHotLineGuid,
    ''' linking it to its parent before saving.
    ''' </summary>
    Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        'lets pre-save the new record with the parent ID 
        e.rowManagerForNewRow.UpdateFieldIfFound(Schema.SwitchHotLineIndex.Fields.SwitchGUID.ToString, m_treeController.PrimarySearchGuid)
    End Sub

#End Region

End Class
