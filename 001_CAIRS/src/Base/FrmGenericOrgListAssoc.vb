Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The organizations associated with one record (a manager, a resource manager...): the record's
''' action class names the association's list and save actions and its table. Each row is one
''' associated organization; new rows are tied to the record the list was loaded for.
''' </summary>
Public Class FrmGenericOrgListAssoc
    Inherits FrmGenericListDetails

    Private ReadOnly m_organizationAssociation As IActionOrganizationAssociation

    Public Sub New(ByVal organizationAssociation As IActionOrganizationAssociation)
        MyBase.New(New UniqueActionSet(organizationAssociation.SelectOrganizationAssociationKey, organizationAssociation.UpdateOrganizationAssociationKey, p_customCaption:="Organizations"), True, True)
        m_organizationAssociation = organizationAssociation
        InitializeComponent()
    End Sub

    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(treeController As UniqueGridTreeController, p_actionSet As UniqueActionSet)
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        AddHandler treeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
    End Sub

    Protected Overrides Sub BeforeDisposeTreeController()
        MyBase.BeforeDisposeTreeController()
        If TreeController Is Nothing Then Return
        RemoveHandler TreeController.AfterRowAdded, AddressOf TreeController_AfterRowAdded
    End Sub

    Private Sub TreeController_AfterRowAdded(sender As System.Object, e As UniqueGridTreeController.AfterRowAddedEventArgs)
        e.rowManagerForNewRow.UpdateFieldIfFound(m_organizationAssociation.OrganizationAssociationSchema.RecordGuidFieldName, SearchGuid)
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(664, 447)
        Me.Name = "FrmGenericOrgListAssoc"
        Me.Text = "Organizations"
        Me.ResumeLayout(False)
    End Sub

End Class
