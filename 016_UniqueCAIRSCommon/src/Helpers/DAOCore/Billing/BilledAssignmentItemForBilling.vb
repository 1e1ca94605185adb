' Carries one assigned equipment or service item into billing; the interface exposes its dates,
' quantity, costs, billed assignment and import file, while identity, type and policy properties
' are reachable only through this class.
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Billing
	''' <summary>
	''' Row produced by LoadEquipmentServiceAssignedItemByBilledAssignment. Costs and policies are
	''' already resolved from adjustments or type defaults. Quantity defaults to 1, and DeleteDate
	''' is Nothing when unset.
	''' </summary>
	Public Class BilledAssignmentItemForBilling
		Implements IEquipmentServiceAssignedItemForBilling

		Public Property Guid As Guid
		Public Property InstallDate As DateTime Implements IEquipmentServiceAssignedItemForBilling.InstallDate
		''' <summary>
		''' Nullable, so an item with no delete date is told apart from one deleted on a real date.
		''' </summary>
		Public Property DeleteDate As Date? Implements IEquipmentServiceAssignedItemForBilling.DeleteDate

		Public Property Quantity As Decimal Implements IEquipmentServiceAssignedItemForBilling.Quantity
		''' <summary>
		''' Outside the interface, so code holding only the interface cannot read this or the
		''' service type.
		''' </summary>
		Public Property BillableCostTypeGuid As Guid
		Public Property TypeOfServiceGuid As Guid
		Public Property OneTimeCost As Decimal Implements IEquipmentServiceAssignedItemForBilling.OneTimeCost
		Public Property RecurringCost As Decimal Implements IEquipmentServiceAssignedItemForBilling.RecurringCost
		Public Property BilledAssignmentGuid As Guid Implements IEquipmentServiceAssignedItemForBilling.BilledAssignmentGuid
		Public Property ZeroCostBillingPolicy As EquipmentServiceType.ZeroCostBillingPolicy
		Public Property ImportedChargeBillingPolicy As EquipmentServiceType.ImportedChargeBillingPolicy
		''' <summary>
		''' Uses the imported-charge enum type, so it takes the same values as the property above.
		''' </summary>
		Public Property SystemChargeBillingPolicy As EquipmentServiceType.ImportedChargeBillingPolicy
		Public Property VendorMediaImportPrjFileGUID As Guid Implements IEquipmentServiceAssignedItemForBilling.VendorMediaImportPrjFileGUID
	End Class
End Namespace
