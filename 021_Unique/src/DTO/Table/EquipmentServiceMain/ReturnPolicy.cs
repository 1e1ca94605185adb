namespace Unique.DTO.Table.EquipmentServiceMain
{
	public enum ReturnPolicy : byte
	{
		/// <summary>
		/// Never is 0, so an unset policy reads as no return.
		/// </summary>
		Never = 0,
		Always = 1,
		/// <summary>
		/// No policy chosen yet (001 EquipmentBindingManager starts a new assigned item with it);
		/// the next free value.
		/// </summary>
		Empty = 2,
		// A type whose items are sets (FrmEquipmentAndServiceDetails.BillableCostTypeIsSetType); next free value.
		Set = 3,
	}
}
