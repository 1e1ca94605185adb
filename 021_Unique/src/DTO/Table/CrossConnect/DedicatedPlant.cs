namespace Unique.DTO.Table.CrossConnect
{
	public enum DedicatedPlant : byte
	{
		/// <summary>
		/// Not_Dedicated is 0, so an unset connection reads as not dedicated.
		/// </summary>
		Not_Dedicated = 0,
		Dedicated_With_Port = 1,
		Dedicated_Without_Port = 2,
		/// <summary>
		/// The choices of the "Dedicated Plant Default Value" setting (stored by name): no default,
		/// dedicated, not dedicated. Appended with the next free values.
		/// </summary>
		Unassigned = 3,
		Yes = 4,
		No = 5,
		/// <summary>
		/// Named by 001 FrmConfSetDetailsNew (a set without a port moves from Undedicated to
		/// Dedicated plant); the next free values.
		/// </summary>
		Dedicated = 6,
		Undedicated = 7,
		/// <summary>
		/// Named by 001 FacilitiesConnectivityControl (a camera or diverse plant is detached, not
		/// deleted, when it moves onto an existing service); the next free values.
		/// </summary>
		Camera = 8,
		Diverse = 9,
	}
}
