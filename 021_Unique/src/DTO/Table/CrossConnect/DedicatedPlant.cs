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
	}
}
