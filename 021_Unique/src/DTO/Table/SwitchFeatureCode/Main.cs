namespace Unique.DTO.Table.SwitchFeatureCode
{
	public enum DisplayNamePreference : byte
	{
		Default						= 0,
		Manufacturer_Name_then_CAIRS_Name = 1,
		Manufacturer_Name_Only		= 2,
		CAIRS_Name_then_Manufacturer_Name = 3,
		CAIRS_Name_Only				= 4,
	}

	/// <summary>
	/// Key (4) has no counterpart in SetType.CategoryType, where 4 is ISDNMultiLine.
	/// </summary>
	public enum FeatureCategory : byte
	{
		Analog						= 0,
		Digital						= 1,
		ISDN						= 2,
		IP							= 3,
		Key							= 4,
		User_Feature				= 5,
		// Named by 018 DataLoader SetLoader (feature category of a set type category); no stored value shown anywhere: the next free values.
		SetButtonUse				= 6,
		SetLRU						= 7,
		SetBFTNUse					= 8,
		SetHWOptions				= 9,
		None						= 10,
		// Named by 018 SetDevice (feature category of a set type category); the next free values.
		Physician					= 11,
		Pharmacist					= 12,
		Other						= 13,
		// Named by 001 ConfiguredSet (features of a hybrid analog button, of a called appearance or
		// directory console, and of a TDC button); the next free values.
		HybridAnalog				= 14,
		Call						= 15,
		TDC							= 16,
		// Named by 001 FrmSwitchFKM.Features (a new feature key map feature, not tied to the switch's category); the next free value.
		Either						= 17,
		// Named by 018 ConfiguredSetsManagement (the features of a set's buttons without a number); the next free value.
		SetButton_Feature			= 18,
	}
}
