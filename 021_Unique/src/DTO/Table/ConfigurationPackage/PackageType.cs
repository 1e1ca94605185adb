/*
 * Kind of item a configuration package covers; None is 5, so an unset value reads as Set_Device.
 */
namespace Unique.DTO.Table.ConfigurationPackage
{
	public enum PackageType : byte
	{
		Set_Device = 0,
		Circuit = 1,
		Authorization_Code = 2,
		Cell_Phone = 3,
		General_Task = 4,
		None = 5,
	}
}
