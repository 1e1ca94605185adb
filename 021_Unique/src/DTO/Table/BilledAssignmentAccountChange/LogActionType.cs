using System;

namespace Unique.DTO.Table.BilledAssignmentAccountChange
{
	/// <summary>
	/// Billing is 0, so an unset action reads as a billing process.
	/// </summary>
	[Serializable]
	public enum LogActionType : byte
	{
		Billing = 0, // A billing process
		CallUpdate = 1, // Call record was updated
	}
}
