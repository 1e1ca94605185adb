namespace Unique.DTO.Table.WorkOrderActivity
{
	/// <summary>
	/// General is 0, so an unset log source reads as General.
	/// </summary>
	public enum LogSource : byte
	{
		General		= 0,
		Reject		= 1,
		Hold		= 2,
		Cancel		= 3,
		Component	= 4
	}
}
