namespace Unique.DTO.Table.LatePaymentActions
{
	/// <summary>
	/// Only codes 0 and 2 are noted as emailing the customer; the others state no email. Codes run
	/// 0 to 6 and are stored, so renumbering changes saved actions.
	/// </summary>
	public enum Action : byte
	{
		/// <summary>The Late Payment Message Editor does not support this action since no paperwork is generated - The check is used to allow L Balance to send and email to notify the customer.</summary>
		Send_Reminder_Notice = 0,

		/// <summary>No Email Notification</summary>
		Set_As_Overdue = 1,

		/// <summary>The Late Payment Message Editor does not support this action.. The check is used to allow L Balance to send and email to notify the customer.</summary>
		Send_Overdue_Notice = 2,

		/// <summary>No Email Notification</summary>
		Generate_Work_Order = 3,

		/// <summary>No Email Notification</summary>
		Set_In_Paycheckage = 4,

		/// <summary>No Email Notification</summary>
		Set_As_Current = 5,

		/// <summary>Allows the status to go from Open -> No Subscriber instead of Open -> Closed -> No Subscriber</summary>
		Set_As_No_Subscriber = 6
	}
}
