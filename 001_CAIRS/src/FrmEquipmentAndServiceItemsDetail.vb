' Shows and edits the items that belong to one equipment or service record, as an MDI child built
' on the generic list-details form. The constructor receives the parent record's DataSet and looks
' up, once, the matching equipment/service type row, which holds the inventory policy. After the
' list loads, that policy decides whether the quantity column is shown, and rows added to the top
' band get default values from the tree controller's event. The Shared overloads give the same
' policy lookup to callers that only hold the parent DataSet, such as the main form when it saves.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.Utilities

Public Class FrmEquipmentAndServiceItemsDetail
    ' Performs much the same function as a FrmGenericListDetails
    Inherits FrmGenericListDetails
    ' exceptions:
    '   Stores data on a parent NOT in its form
    '   parent's (EquipmentServiceMain) data is stored in ListDataSet, so SeekParentGuid returns ListDataSet
    '
    ' Additions 12/12/2017:
    '   Equipment or Service Cost type's inventory policy that is assigned to 
    '   points to keep it independent between them.


    Private WithEvents m_treeControl As UniqueGridTreeController

    Private m_dsBillableCost As DataSet
    Private m_drBillableCostType As DataRow

    Public Sub New(dsBillableCost As DataSet)
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.EquipmentServiceItem, "Items"), True, True)
        InitializeComponent()

        m_dsBillableCost = dsBillableCost
        ' The type row is resolved once and cached, so later changes to the parent's type GUID are
        ' not seen by this form's properties.
        m_drBillableCostType = GetBillableCostTypeRecord()

    End Sub

    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
        GridSearchControl1.BannerImage = My.Resources.Images.E_S_24

        '' If billable cost inventory policy is None, then hide the display of Inventory Policy Column.
        If BillableCostInventoryPolicy = EquipmentServiceType.InventoryPolicy.Do_Not_Track_Quantity Then
            ' Only the top band's quantity column is hidden, and this happens before the base
            ' method runs.
            With GridControl1.uGrid.DisplayLayout.Bands(0)
                .Columns(EquipmentServiceItem.Fields.Total_Quantity_Available.ToString).Hidden = True
            End With
        End If

        Return MyBase.LoadList_AfterDataLoaded()

    End Function
    Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController
        ' The controller is stored in the WithEvents field so that m_treeControl_AfterRowAdded is
        ' wired to the instance the base form really uses.
        m_treeControl = MyBase.CreateTreeController(grid, p_actionSet)
        Return m_treeControl
    End Function
    Private Sub m_treeControl_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeControl.AfterRowAdded
        ' Only rows in the primary band get defaults; rows added in other bands are left as they
        ' are.
        If e.uniqueBand Is m_treeControl.PrimaryBand Then
            ' The new item is tied to its parent through the controller's PrimarySearchGuid, which
            ' is the GUID the list was searched by.
            e.rowManagerForNewRow.UpdateFieldIfFound(EquipmentServiceItem.Fields.EquipmentServiceMainGUID.ToString, m_treeControl.PrimarySearchGuid)
            e.rowManagerForNewRow.UpdateFieldIfFound(EquipmentServiceItem.Fields.Item_Status.ToString, Unique.DTO.Table.EquipmentServiceItem.ItemStatus.Existing)
            e.rowManagerForNewRow.UpdateFieldIfFound(EquipmentServiceItem.Fields.Total_Quantity_Available.ToString, 1) ' By Default when a new item is created set its quantity to 1
            e.rowManagerForNewRow.UpdateFieldIfFound(EquipmentServiceItem.Fields.Description.ToString, "Automatic By Setting")
        End If

    End Sub

#Region "Billable cost type"

    Private ReadOnly Property BillableCostTypeGUID() As Guid
        Get
            Return BillableCostTypeGUID(m_dsBillableCost)
        End Get
    End Property
    Private Shared ReadOnly Property BillableCostTypeGUID(dsBillableCost As DataSet) As Guid
        Get
            ' The type GUID is read from the first row of the first table, so the DataSet must
            ' hold the parent record there.
            Dim o As Object = dsBillableCost.Tables(0).Rows(0)(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString())
            ' A missing or DBNull type yields Guid.Empty instead of an invalid cast.
            Return If(o Is Nothing OrElse o Is DBNull.Value, Guid.Empty, DirectCast(o, Guid))
        End Get
    End Property

    Private ReadOnly Property BillableCostTypeRecord() As DataRow
        Get
            Return m_drBillableCostType
        End Get
    End Property

    Private ReadOnly Property BillableCostInventoryPolicy() As EquipmentServiceType.InventoryPolicy
        Get
            ' The stored value goes through CByte and is then widened to the enum, so the column
            ' must hold a value that fits in a byte.
            Return CByte(BillableCostTypeRecord(EquipmentServiceType.Fields.Inventory_Policy.ToString))
        End Get
    End Property

    Friend Shared ReadOnly Property BillableCostInventoryPolicy(drBillableCostType As DataRow) As EquipmentServiceType.InventoryPolicy
        Get
            Return CByte(drBillableCostType(EquipmentServiceType.Fields.Inventory_Policy.ToString))
        End Get
    End Property

    Friend Shared ReadOnly Property BillableCostInventoryPolicy(dsBillableCost As DataSet) As EquipmentServiceType.InventoryPolicy
        Get
            Return BillableCostInventoryPolicy(GetBillableCostTypeRecord(dsBillableCost))
        End Get
    End Property

    Private Function GetBillableCostTypeRecord() As DataRow
        Return GetBillableCostTypeRecord(m_dsBillableCost, BillableCostTypeGUID)
    End Function

    Friend Shared Function GetBillableCostTypeRecord(dsBillableCost As DataSet) As DataRow
        Return GetBillableCostTypeRecord(dsBillableCost, BillableCostTypeGUID(dsBillableCost))
    End Function

    ''' <summary>
    ''' The row is found with DataTable.Select on the EquipmentServiceType table, using a filter
    ''' built by ADOMod.SQLExpr that compares its GUID column with the key.
    ''' </summary>
    Private Shared Function GetBillableCostTypeRecord(dsBillableCost As DataSet, myBillableCostTypeGUID As Guid) As DataRow
        Dim dt = dsBillableCost.Tables("EquipmentServiceType")
        Dim a = dt.Select(Unique.Utilities.ADOMod.SQLExpr(EquipmentServiceType.Fields.GUID.ToString(), myBillableCostTypeGUID.ToString(), True, "=", False, "", True))
        ' Exactly one match is expected; Debug.Assert only checks this in debug builds, and if
        ' nothing matches, a(0) throws.
        Debug.Assert(a.Count = 1)
        Return a(0)
    End Function

#End Region


End Class
