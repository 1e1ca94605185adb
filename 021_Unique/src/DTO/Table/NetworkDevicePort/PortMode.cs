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
		// Named by 019 FrmAddPortRange (the port modes a new range can take); no stored value is
		// shown anywhere: the next free values.
		DropNetwork = 5,
		Remote = 6,
		NotUsed = 7,
	}
}
