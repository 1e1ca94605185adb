' Detail grid for a global change of equipment or service items, where vendor edits spread across
' related rows. When a vendor cell changes, the new vendor is written into every loaded row with
' the same EquipmentServiceMainGUID and recorded in a dictionary. As further data blocks load on
' demand, the recorded vendors are applied to the newly added rows, tracked by a row index set
' after the first load.
Imports Unique.Utilities

Public Class FrmEquipmentAndGlobalServicesGlobalChangeDetail
   Inherits FrmGenericListDetails

   Private m_actionListings As Unique.CAIRS.Common.Actions.EquipmentServiceGlobalChange
   Private m_bandListings As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
   Private m_IsServiceType As Boolean
   Private m_EquipmentOrServiceCaption As String

#Region "constructor"
   ''' <summary>
   ''' The flag only chooses the "Service" or "Equipment" caption text.
   ''' </summary>
   Sub New(ByVal p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet, ByVal p_IsServiceType As Boolean)
      MyBase.New(p_actionSet, True, True)
      InitializeComponent()
      m_actionListings = New Unique.CAIRS.Common.Actions.EquipmentServiceGlobalChange
      Me.m_IsServiceType = p_IsServiceType
      If p_IsServiceType Then
         m_EquipmentOrServiceCaption = "Service"
      Else
         m_EquipmentOrServiceCaption = "Equipment"
      End If
   End Sub
#End Region

#Region "list event handlers"
   ''' <summary>
   ''' Records the initial row count so the load-on-demand handler processes only rows added after
   ''' it.
   ''' </summary>
   Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
      m_lastDataBlockIndex = Me.m_treeController.PrimaryDataSet.Tables("EquipmentServiceItemGlobalEdit").Rows.Count
      Return MyBase.LoadList_AfterDataLoaded()
   End Function

   ''' <summary>
   ''' Acts only when the edited column is VendorGuId. Related rows are found with a
   ''' DataTable.Select filter that compares the main GUID as a quoted string.
   ''' </summary>
   Private Sub m_treecontroller_AfterCellDataUpdated(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeController.AfterCellDataUpdated
      Dim sch As New Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit
      Dim dt As DataTable = Me.m_treeController.PrimaryDataSet.Tables(sch.ViewName)
      If e.Column Is e.Column.ParentCollection.Item(sch.Fn(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.VendorGuId)) Then
         'Vendor has changed. Need to copy it into all rows with the same billableCostGuid.
         Dim billableCostGUID As Guid = GuidHelper.ObjectToGuid(Me.m_treeController.UltraGridRef.Rows(e.Row.Index).Cells(sch.Fn(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.EquipmentServiceMainGUID)).Value)
         'Get all rows with the same billableCostGUID
         Dim drList As DataRow() = dt.Select(sch.Fn(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.EquipmentServiceMainGUID) & "='" & billableCostGUID.ToString & "'")
         'Set the VendorGUID into all these rows.
         Dim vendorGUID = Me.m_treeController.UltraGridRef.Rows(e.Row.Index).Cells(sch.Fn(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.VendorGuId)).Value
         For Each dr As DataRow In drList
            dr(sch.Fn(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.VendorGuId)) = vendorGUID
         Next

         ' Recording the change lets blocks loaded later pick up the same vendor, and the refresh
         ' makes the copied values visible.
         Me.TrackVendorGUIDChange(billableCostGUID, vendorGUID)
         Me.m_treeController.UltraGridRef.Refresh()
      End If
   End Sub

   Private m_lastDataBlockIndex As Integer
   ''' <summary>
   ''' Walks only the new rows. For example, with 50 rows already loaded and a block adding 25,
   ''' indices 50 through 74 are checked and the marker becomes 75.
   ''' </summary>
   Private Sub m_treecontroller_AfterLoadOnDemand(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterDataBlockLoadedEventArgs) Handles m_treeController.AfterDataBlockLoaded
      Dim sch As New Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit
      Dim dt As DataTable = e.UniqueBand.BandDataSet.Tables(sch.ViewName)
      'Load the Vendor for all rows for which the vendor has been changed.

      For i As Integer = m_lastDataBlockIndex To dt.Rows.Count - 1
         Dim vendorGUID As Object
         If m_dictChanges_BillableCostGUID_VendorGUID.TryGetValue(CType(dt.Rows(i)(sch.Fn(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.EquipmentServiceMainGUID)), Guid), vendorGUID) Then
            dt.Rows(i)(sch.Fn(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.VendorGuid)) = vendorGUID
         End If
      Next
      m_lastDataBlockIndex = dt.Rows.Count
   End Sub

   ''' <summary>
   ''' Keyed by main GUID; the indexer overwrites, so the most recent vendor edit wins.
   ''' </summary>
   Private m_dictChanges_BillableCostGUID_VendorGUID As New System.Collections.Generic.Dictionary(Of Guid, Object) 'to save time in the 'action after load-on-demand', make a dictionary for the values.
   Private Sub TrackVendorGUIDChange(p_BillableCostGUID As Guid, p_VendorGUID As Object)
      m_dictChanges_BillableCostGUID_VendorGUID(p_BillableCostGUID) = p_VendorGUID
   End Sub
#End Region

End Class
