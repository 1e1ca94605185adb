namespace Unique.DTO.Table.BilledAssignment
{
	/// <summary>
	/// Codes 0 to 31 run without gaps. Undefined takes 255, the byte maximum, so sequential
	/// additions never reach it.
	/// </summary>
	public enum ItemType : byte
	{
		Old_DirectoryLine = 0,
		Circuit = 1,
		Circuit_Segment = 2,
		Old_Telephone = 3,
		Old_SetButton = 4,
		Old_Device = 5,
		Organization = 6,
		Subscriber = 7,
		Billing_Account = 8,
		Order_or_Trouble = 9,
		Old_Cell_Phone = 10,
		General_Task = 11,
		Number = 12,
		Public_Organization = 13,
		Land_Radio = 14,
		Customer_Code = 15,
		Hardware = 16,
		Network_Device = 17,
		Standard_Set_Device = 18,
		Bulk_Import_Project = 19,
		SetMain = 20,
		Project = 21,
		CallNumber = 22,
		CallCharge = 23,
		Inactive_User = 24,
		Inactive_Item = 25,
		Task = 26,
		FiscalYearBudgetVersion = 27,
		MilitaryPay = 28,
		PreparationReserves = 29,
		WorkOrderChildRoot = 30,
		PhoneSystem_Trunk = 31,
		Undefined = 255, // Under condition that it was deleted, but needs a base value
	}
}
