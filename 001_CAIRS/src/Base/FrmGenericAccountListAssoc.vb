Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The billing accounts associated with one record (a manager, a subscriber manager...): the
''' association's action class lists, adds, updates and deletes the association rows and names its
''' table. Each row is one associated account; new rows are tied to the record the list was loaded
''' for.
''' </summary>
Public Class FrmGenericAccountListAssoc
    Inherits FrmGenericListDetails

    Private ReadOnly m_accountAssociation As IActionAccountAssociation

    Public Sub New(ByVal accountAssociation As IActionAccountAssociation)
        MyBase.New(New UniqueActionSet(DirectCast(accountAssociation, Unique.CoreBase.ActionBase.IActionBasic), "Accounts"), True, True)
        m_accountAssociation = accountAssociation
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
        e.rowManagerForNewRow.UpdateFieldIfFound(m_accountAssociation.AccountAssociationSchema.RecordGuidFieldName, SearchGuid)
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(664, 447)
        Me.Name = "FrmGenericAccountListAssoc"
        Me.Text = "Accounts"
        Me.ResumeLayout(False)
    End Sub

End Class
