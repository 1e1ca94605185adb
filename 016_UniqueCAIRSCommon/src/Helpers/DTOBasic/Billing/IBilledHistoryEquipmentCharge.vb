Namespace Helpers.DTOBasic.Billing
''' <summary>
''' A billed assignment item with the amounts charged for it in one billing run: the charge and,
''' kept apart, the mission-funded charge.
''' </summary>
Public Interface IBilledHistoryEquipmentCharge
    Inherits IBilledAssignmentItem
    Property Charge As Decimal
    Property MissionFundedCharge As Decimal
End Interface
End Namespace
