Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore.Repair.Base
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.Inventory

	''' <summary>
	''' cls - Finds inventory groups and inventory items configured like equipment having the inventory policy of Restrict By Total Quantity
	''' </summary>
	Partial Public Class UpdateInventoryPolicyRelatedQuantityValues
		Implements IDatabaseRepair

#Region " Declarations "
#Region " Properties "
        Private m_daoManager As IDAOManager
        Private ReadOnly Property DAOManager As IDAOManager
            Get
                Return m_daoManager
            End Get
        End Property
#End Region 'Properties
#End Region 'Declarations

#Region " Constructors "
        ''' <summary>
        ''' Lets the caller share its own manager with every command this repair creates.
        ''' </summary>
        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        Public Sub New()
            m_daoManager = DAOFactory.CreateGeneralDAOManager()
        End Sub
#End Region

#Region " Methods "
		''' <summary>
		''' The model state is ignored. Only progress reporting is used.
		''' </summary>
		Public Sub RunRepair(ByVal p_modelState As Unique.Utilities.ModelState, ByVal p_progress As Unique.Utilities.BaseClass.Progress.IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
			Me.RunRepair(p_progress)
		End Sub

		Public Sub RunRepair(ByVal p_progress As IProgressMessage)
      p_progress.UpdateProgressMessage("Updating historical equipment information.")
      p_progress.UpdateProgressMessage("Loading types with inventory policy needing conversion")

      Dim cbGuidList As List(Of Guid)

      ' Convert to Restrict by Total Quantity and change total to a constant value of 1 to mark only one is assigned to an equipment
      ' rather than one for each record in the Assign Item table

      ' Load up Inventory Group and Inventory Item GUIDs from ESV Setup
      Using cmdGetGroupOrItemGuid As New GetBillableCostTypeGUIDListByInventoryPolicy(DAOManager)
        ' These are the inventory group and item GUIDs whose policy is Restrict by Total Quantity.
        ' An empty list means no updates are made.
        cbGuidList = cmdGetGroupOrItemGuid.LoadList(EquipmentServiceType.InventoryPolicy.Restrict_by_Total_Quantity)
      End Using

      ' These four commands are created once, reused for every GUID in the nested loops, and
      ' disposed together at the end.
      Using cmdGetCostGuidByServiceType As New GetBillableCostGUIDListByType(DAOManager),
            cmdGetItemGuidByCostGuid As New GetBillableItemGUIDListByBillCostGuid(DAOManager),
            cmdCheckAssignedItems As New GetAssignedItemDeleteDateListByItemGuid(DAOManager),
            cmdSetTotalAmount As New SetBillableItemQuantity(DAOManager)

        For Each GuidX In cbGuidList
          Dim cbcostGuidList = cmdGetCostGuidByServiceType.LoadList(GuidX)
          For Each costGuid In cbcostGuidList
            ' The progress counter advances once per cost GUID, not once per item. No total is set
            ' here.
            p_progress.CurrentRecord += 1
            p_progress.UpdateStandardMessage("Finding and updating items")

            Dim itemGuidList = cmdGetItemGuidByCostGuid.LoadList(costGuid)
            For Each itemGuid In itemGuidList

              ' An item that is currently assigned gets a total of 0. Any other item gets 1.
              If cmdCheckAssignedItems.IsCurrentlyAssigned(itemGuid) Then
                cmdSetTotalAmount.UpdateTotalQuantity(itemGuid, 0)
              Else
                cmdSetTotalAmount.UpdateTotalQuantity(itemGuid, 1)
              End If

            Next
          Next
        Next
      End Using
    End Sub

#End Region 'Methods

  End Class

End Namespace
