/*
 * How quantities of a service type are tracked, coded as bytes 0 to 2.
 */
namespace Unique.DTO.Table.EquipmentServiceType
{
	public enum InventoryPolicy : byte
	{
		Do_Not_Track_Quantity = 0,
		Restrict_by_Total_Quantity = 1,
		Manage_Total_Quantity = 2,
	}
}
