/*
 * What a configuration package does to a service: new, change, or disconnect.
 */
namespace Unique.DTO.Table.ConfigurationPackage
{
	public enum PackageAction : byte
	{
		New_Service = 0,
		Change_Existing_Service = 1,
		Disconnect_Service = 2,
	}
}
