' Shows the organizations related to a customer code in a list-and-detail form, and pre-fills each
' row the user adds. The AfterRowAdded handler is attached once the base class has created the
' tree controller and detached before that controller is disposed. While attached, it stamps each
' new row with the current SearchGuid and a placeholder organization name.
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema
Imports System.Windows.Forms
Imports Unique.CAIRS.Common

Public Class FrmCustomerCodeEnhancedOrgAssoc
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Actions.CustomerCodeRelatedOrganization, "Related Organizations"), True, True)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController, p_actionSet As ControlUtilities.Generic.UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        AddHandler treeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
    End Sub

    Protected Overrides Sub BeforeDisposeTreeController()
        MyBase.BeforeDisposeTreeController()
        ' The base cleanup runs first; with no controller there is no handler to remove.
        If TreeController Is Nothing Then Return
        RemoveHandler TreeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
    End Sub

    Private Sub TreeController_AfterRowAdded(sender As System.Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs)
        ' Link the new row to the customer code being viewed, held in SearchGuid.
        e.rowManagerForNewRow.UpdateFieldIfFound(CustomerCodeOrganizationAssoc.Fields.CustomerCodeGUID.ToString, SearchGuid)
        e.rowManagerForNewRow.UpdateFieldIfFound(OrgData.Fields.OrgName.ToString, "<Save to display selected " & OrgData.Fields.OrgName.ToString & ">")
    End Sub
End Class
