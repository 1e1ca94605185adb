namespace Unique.DTO.Table.AutoNumberSchema
{
	/// <summary>
	/// Enumeration variable
	/// All the available components available for the auto number system
	/// </summary>
	public enum Component
	{
		/// <summary>
		/// Values are implicit, from Work_Order 0 to Equipment_Service_ID 13. Add new members only
		/// at the end.
		/// </summary>
		Work_Order,
		Trouble_Ticket,
		Official_Account,
		UnOfficial_Account,
		Auth_Code,
		Payment_Deposit_Number,
		Portal_Work_Order,
		Portal_Trouble_Ticket,
		DefaultMask,
		Toll_Ticket_Control_Number,
		VIP_Toll_Ticket_Control_Number,
		Toll_Ticket_IDNumber,
		General_Task,
		Equipment_Service_ID,
		/// <summary>
		/// Appended (14 to 16) for the auto numbers the default settings create: report templates,
		/// CLFI equipment names and equipment names.
		/// </summary>
		eReportTemplate,
		clfiEquipmentName,
		Equipment_Name
	}
}
