namespace Unique.DTO.Table.Switch
{
	/// <summary>
	/// Int-backed, and Do_Not_Cache (0) is what an unset value reads as.
	/// </summary>
	public enum CacheBehavior
	{
		Do_Not_Cache						= 0,
		Load_from_Cache_No_Live_Data_No_Edit= 1,
		Load_from_Cache_Edit_Live_Data		= 2,
		Load_from_Live_First				= 3,
	}

	/// <summary>
	/// These codes match UCESystemSettings.BillingInterval (0, 1, 2), which is int-backed, so a
	/// numeric cast maps between them.
	/// </summary>
	public enum CallBillingInterval : byte
	{
		One_Second_Billing		= 0,
		Six_Second_Billing		= 1,
		Per_Minute_Billing		= 2
	}


	public enum StandardSetPreference : byte
	{
		Automatic_by_Switch_Type	= 0,
		Use_Standard_Sets			= 1,
		Use_Classic_UI				= 2,
		Both_Classic_and_Standard_Sets	= 3,
		Use_Classic_with_Standard_Directory = 4
	}

	public enum SwitchManufacturer : byte
	{
		Nokia_Siemens_Networks			= 0,
		Nortel							= 1,
		Avaya							= 2,
		Lucent							= 3,
		Cisco							= 4,
		Other							= 5,
		Tadiran_Telecom					= 6,
		CALTETIX								= 7,
	}

	/// <summary>
	/// Unknown is 0 and codes run to 13 without gaps.
	/// </summary>
	public enum SwitchType : byte
	{
		Unknown							= 0,
		EWSD							= 1,
		HiPath							= 2,
		CS2100							= 3,
		CS1000_M1						= 4,
		Avaya							= 5,
		Lucent_5ESS						= 6,
		Hardware						= 7,
		SL100							= 8,
		Unified_Communications_Manager	= 9,
		Tadiran							= 10,
		AS5300							= 11,
		CALTETIX_3C							= 12,
        CALTETIX_UM8700                      = 13,
		// Named by 016 Schema.Switch (media gateway drop-down) and Schema.SetMain (feature key map);
		// the first commit shows no stored value for them: the next free values.
		MGC								= 14,
		Sonus_AS5400					= 15,
		Feature							= 16,
		GTD5EAX							= 17,
		Octel							= 18,
		// Named by 018 SwitchSync / SwitchSyncDAO; no stored value shown anywhere: the next free values.
		DMS100							= 19,
		MarconiBackbone					= 20,
		S8100							= 21,
		S8700							= 22,
		AVAYA_9600_SERIES				= 23,
		avaya_cm_3Digit					= 24,
		avaya_cm_4Digit					= 25,
		caltetix_univerge_sv9100		= 26,
		// Named by 018 Switch (the scriptable switch types), SwitchReports and TdmToVoipProjectItems;
		// no stored value shown anywhere: the next free values.
		AGS								= 27,
		CO								= 28,
		TX								= 29,
		SoftSwitch						= 30,
		CS2000							= 31,
		CiscoVG248						= 32,
		// Named by 019 StandardSetViewModel (feature captions by switch type) and 001 Frm_SwitchMain;
		// no stored value shown anywhere: the next free values.
		Cisco_CTI						= 33,
		Cisco_EndUser					= 34,
		Mitel							= 35,
		// Named by 018 switch sync (ConfiguredSetDataSyncCommon, DirectoryLine, SwitchSync); no stored value shown anywhere: the next free values.
		C2000							= 36,
		CS1000_MPB						= 37,
		CS2100_CEBus					= 38,
		IP_SAX							= 39,
		SDMS_5E_AutoCut_x70				= 40,
		// Named by 001 set management (ConfiguredSet*, FrmConfSetDetailsNew); no stored value shown anywhere: the next free values.
		ASM								= 41,
		CAMA							= 42,
		DACSCO							= 43,
		Digital							= 44,
		IntecomMatrix					= 45,
		NEAXClass5						= 46,
		NECNEAXClass5					= 47,
		SX20							= 48,
		// Named by 001 FrmJuniorScriptPrompts (feature text of the set's features); the next free value.
		LawSignal						= 49,
		// Named by 001 frm_WorkOrderDetail.2 (default switch type of a new order's ribbon); the next free value.
		Vista350						= 50,
		// Named by 001 ButtonPropertiesDisplayNew (the add-actions a switch type allows); the next free values.
		StarComH = 51,
		iPecs = 52,
		reachMe = 53,
		iClass = 54,
		Ambasador = 55,
		CiscoIpPhone = 56,
		Cisco8800 = 57,
		// Named by 001 Frm_SwitchSyncProjectMain (the switch type whose sync project shows script arguments); the next free value.
		NexGen = 58,
		// Named by 001 FrmCallPickupGroupDetail (the switch type whose pickup groups are removed by script) and
		// FrmSwitchFKM.Features (the switch types whose feature key maps are read-only or editable); the next free values.
		DTIT_01 = 59,
		DMS1000 = 60,
		AXE = 61,
		E10 = 62,
		GeneralSwitch = 63,
		// Named by 018 DirectoryNumberLookup (an embedded VoIP switch, listed like a soft switch); the next free value.
		Embedded = 64
	}
}
