/*
 * Kind of passthrough device, coded as int 0 to 4 with Other last.
 */
namespace Unique.DTO.Table.PassthroughDevice
{
	public enum PTDeviceType : int
	{
		Teleboss = 0,
		Cisco_IOS = 1,
		SFTP_Server = 2,
		OpenGear_ACM = 3,
		Other = 4,
	}
}
