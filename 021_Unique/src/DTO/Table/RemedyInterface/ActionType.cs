namespace Unique.DTO.Table.RemedyInterface
{
	/// <summary>
	/// Add_New_Trouble_From_Remedy is 0, so an unset action reads as a request to create a ticket,
	/// not as no action. Codes run 0 to 4 with no None member.
	/// </summary>
	public enum ActionType : byte
	{
		/// <summary>
		/// The action type Add New Trouble From Remedy determines that the action retrieved from BMC Remedy is to create a new CAIRS trouble ticket and associated it with its BMC Remedy counterpart.
		/// </summary>
		Add_New_Trouble_From_Remedy = 0,
		/// <summary>
		/// The action type Add New Order From Remedy determines that the action retrieved from BMC Remedy is to create a new CAIRS work order and associated it with its BMC Remedy counterpart.
		/// </summary>
		Add_New_Order_From_Remedy = 1,
		/// <summary>
		/// The action type Update Remedy Ticket Status determines that the action retrieved from For Your Information is that the Unique SafeAccess Trouble Ticket status has changed.
		/// </summary>
		Update_Remedy_Ticket_Status = 2,
		/// <summary>
		/// The action type Update Cairs Ticket Status determines that the action retrieved from BMC Remedy is that the general status of the trouble ticket has changed TO CLOSED or INPROGRESS, the values of which Unique SafeAccess must set accordingly.
		/// </summary>
		Update_Cairs_Ticket_Status = 3,
		/// <summary>
		/// The action type Remedy Action determines that the action retrieved from BMC Remedy is to take some real action on a Unique SafeAccess trouble ticket, which is in an outage state, the value of which Unique SafeAccess must set accordingly.
		/// </summary>
		Remedy_Action = 4,
		/// <summary>
		/// An action sent to Remedy after a CAIRS record is posted.
		/// </summary>
		Post_Remedy_Action = 5
	}
}
