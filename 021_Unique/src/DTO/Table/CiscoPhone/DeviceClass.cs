namespace Unique.DTO.Table.CiscoPhone
{
	/// <summary>
	/// Codes are sparse (0, 1, 2, 10, 254). Do not assume they are consecutive.
	/// </summary>
	public enum DeviceClass : byte
	{
		NOTHING = 0,
		Phone = 1,
		GatewayEndpoint = 2,
		CTI_Route = 10,
		DeviceProfile = 254,
		// Named by 001 FrmCiscoPhoneDetail (a set that defines a phone template, never loaded from the switch); the next free value.
		Cisco_Phone_Template_Definition = 255,
	}
}
