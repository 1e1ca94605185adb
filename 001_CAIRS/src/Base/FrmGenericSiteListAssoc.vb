Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The sites associated with one record (a manager, a number plan, a connection group...): the
''' record's action class names the association's list and save actions and its table. Each row is
''' one associated site; new rows are tied to the record the list was loaded for.
''' </summary>
Public Class FrmGenericSiteListAssoc
    Inherits FrmGenericListDetails

    Private ReadOnly m_siteAssociation As IActionSiteAssociation

    Public Sub New(ByVal siteAssociation As IActionSiteAssociation)
        MyBase.New(New UniqueActionSet(siteAssociation.SelectSiteAssociationKey, siteAssociation.UpdateSiteAssociationKey, p_customCaption:="Sites"), True, True)
        m_siteAssociation = siteAssociation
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
        e.rowManagerForNewRow.UpdateFieldIfFound(m_siteAssociation.SiteAssociationSchema.RecordGuidFieldName, SearchGuid)
    End Sub

    ''' <summary>
    ''' Associates every site: adds a row for each site (of the Site list action) that the list
    ''' does not hold yet. The rows are saved with the window.
    ''' </summary>
    Public Sub SelectAllSites()
        If TreeController Is Nothing Then Return
        Dim schema As IClsSiteAssociationSchema = m_siteAssociation.SiteAssociationSchema
        Dim associated As DataTable = TreeController.PrimaryDataSet.Tables(0)
        Dim mstate As New ModelState(Unique.CAIRS.Common.Actions.Site.List)
        WinController.TransferControl(mstate)
        Dim dsSites As DataSet = CType(mstate.HashTable("SiteTree_Dataset"), DataSet)
        For Each site As DataRow In dsSites.Tables(0).Rows
            Dim siteGuid As Guid = GuidHelper.ObjectToGuid(site("GUID"))
            If associated.Select(schema.SiteGuidFieldName & " = '" & siteGuid.ToString() & "'").Length = 0 Then
                Dim rowManager As UniqueRowManager = TreeController.AddRow()
                If rowManager Is Nothing Then Return
                rowManager.UpdateFieldIfFound(schema.SiteGuidFieldName, siteGuid)
                rowManager.FinalizeAdd(False)
            End If
        Next
    End Sub

    ''' <summary>Removes every association of the list (deleted when the window saves).</summary>
    Public Sub UnselectAllSites()
        If TreeController Is Nothing Then Return
        GridControl1.UltraGrid.Selected.Rows.AddRange(GridControl1.UltraGrid.Rows.All)
        TreeController.DeleteSelectedRows(False)
    End Sub

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(664, 447)
        Me.Name = "FrmGenericSiteListAssoc"
        Me.Text = "Sites"
        Me.ResumeLayout(False)
    End Sub

End Class
