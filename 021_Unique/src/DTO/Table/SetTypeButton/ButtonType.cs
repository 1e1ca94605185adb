namespace Unique.DTO.Table.SetTypeButton
{
	/// <summary>
	/// Codes 0 to 27 run without gaps and fit the byte backing.
	/// </summary>
	public enum ButtonType : byte
	{
		Standard					= 0,
		Softkey						= 1,
		PreviousStandardButtonGroup	= 2,
		NextStandardButtonGroup		= 3,
		PreviousSoftkeyButtonGroup	= 4,
		NextSoftkeyButtonGroup		= 5,
		ButtonLabel					= 6,
		Feature						= 7,
		PreviousFeatureButtonGroup	= 8,
		NextFeatureButtonGroup		= 9,
		Expansion					= 10,
		PreviousExpansionButtonGroup= 11,
		NextExpansionButtonGroup	= 12,
		DisplayButton				= 13,
		PreviousDisplayButton		= 14,
		NextDisplayButton			= 15,
		/// <summary>
		/// Codes 16 to 26 carry the Cisco prefix, and ListButton follows at 27.
		/// </summary>
		CiscoUnassignedLine			= 16,
		CiscoUnassignedIntercom		= 17,
		CiscoSpeedDial				= 18,
		CiscoSpeedDialBlf			= 19,
		CiscoUnassignedCallParkBlf	= 20,
		CiscoSubscribedService		= 21,
		CiscoCtiDevice				= 22,
		CiscoUnassignedSpeedDial	= 23,
		CiscoIntercom				= 24,
		CiscoUnassignedSpeedDialBlf	= 25,
		CiscoCallParkBlf			= 26,
		ListButton					= 27,
		// Named by 018 SwitchSync (a button that carries a directory line; any other button).
		Line						= 28,
		Other						= 29,
		// Named by 018 ComparisonBase (a button with no assignment); the next free value.
		Empty						= 30,
		// Named by 001 FrmConfSetDetailsNew (scripts written under the confirmation step).
		Confirmation				= 32,
		// Named by 001 ctlButton (the colour of a panel button by its kind); the next free values.
		AirTable = 33,
		BlankCloseButton = 34,
		MediaControlButton = 35,
		BlankExtendButton = 36,
		CloseButton = 37,
		ExtendButton = 38,
		RouterButton = 39,
		RouterLeverCloseButton = 40,
		RouterLeverExtendButton = 41,
		SwitchMachineButton = 42,
		SwitchMachineLeverCloseButton = 43,
		SwitchMachineLeverExtendedButton = 44,
	}
}
