Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' The customer codes of an organization (OrganizationRelatedCustomerCodeEnhanced.LIST, whose
''' parent field is the organization GUID), edited in the list and saved with the organization
''' form.
''' </summary>
Public Class FrmBasicOrganizationCustomerCodeEnhancedAssoc
    Inherits FrmGenericListDetails

    ''' <summary>Kept WithEvents so AfterRowAdded can be handled; set in CreateTreeController.</summary>
    Private WithEvents m_treeAssoc As UniqueGridTreeController

    Public Sub New()
        MyBase.New(New UniqueActionSet("OrganizationRelatedCustomerCodeEnhanced.LIST", Nothing, Nothing, Nothing, Nothing, "Customer Codes"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As UniqueActionSet) As UniqueGridTreeController
        m_treeAssoc = MyBase.CreateTreeController(grid, p_actionSet)
        Return m_treeAssoc
    End Function

    Private Sub m_treeAssoc_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeAssoc.AfterRowAdded
        ' A new customer code row belongs to the organization the list was loaded for.
        If e.SameBandAs(m_treeAssoc.PrimaryBand) Then
            e.rowManagerForNewRow.UpdateFieldIfFound(CustomerCodeOrganizationAssoc.Fields.OrganizationGUID.ToString, m_treeAssoc.PrimarySearchGuid)
        End If
    End Sub

End Class
