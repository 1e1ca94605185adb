namespace Unique.DTO.Table.NetworkDevicePort
{
	public enum PortMode : byte
	{
		/// <summary>
		/// Unknown is 0, so an unset port reads as unknown mode.
		/// </summary>
		Unknown = 0,
		Trunk = 1,
		Access = 2,
		Mixed = 3,
		Patch = 4,
	}
}
