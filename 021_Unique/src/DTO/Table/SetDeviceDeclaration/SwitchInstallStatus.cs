/*
 * Byte-sized install status: 0 is Installed, 1 is pending add and 2 is pending delete.
 */
namespace Unique.DTO.Table.SetDeviceDeclaration
{
	public enum SwitchInstallStatus : byte
	{
		Installed				= 0,
		Pending_Add				= 1,
		Pending_Delete			= 2,
	}
}
