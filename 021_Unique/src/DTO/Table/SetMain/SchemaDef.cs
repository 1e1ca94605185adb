/*
 * Holds the SetMain table name and its column names as string constants, one Fd-prefixed constant
 * per column. Because they are const, they can stand where C# requires a constant, such as
 * attribute arguments or case labels. Each value is the column name exactly as stored, so
 * FdIPAddress is "IP_Address" and FdTCOGuid keeps its "Guid" casing. The values equal the
 * unqualified strings returned by the matching Fn methods of SchemaName, so renaming a column
 * means changing both classes.
 */
namespace Unique.DTO.Table.SetMain {

public class SchemaDef
{
	/// <summary>
	/// Const values are copied into every assembly that reads them, so a change reaches that
	/// assembly only after it is rebuilt.
	/// </summary>
	public const string TableOrViewName = "SetMain";
	public const string FdGUID = "GUID";
	public const string FdSiteGUID = "SiteGUID";
	public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
	public const string FdSwitchGUID = "SwitchGUID";
	public const string FdOrganizationGUID = "OrganizationGUID";
	public const string FdSubscriberGUID = "SubscriberGUID";
	public const string FdTCOGuid = "TCOGuid";
	public const string FdSetTemplateGUID = "SetTemplateGUID";
	public const string FdSetTypeGUID = "SetTypeGUID";
	public const string FdPortGUID = "PortGUID";
	public const string FdPortDescription = "PortDescription";
	public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
	public const string FdPendingScripts = "PendingScripts";
	public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
	public const string FdIPAddress = "IP_Address";
	public const string FdMACAddress = "MAC_Address";
	/// <summary>
	/// Set_Misc_1 through Set_Misc_20 are twenty numbered columns; their constant names only drop
	/// the underscores.
	/// </summary>
	public const string FdSetMisc1 = "Set_Misc_1";
	public const string FdSetMisc2 = "Set_Misc_2";
	public const string FdSetMisc3 = "Set_Misc_3";
	public const string FdSetMisc4 = "Set_Misc_4";
	public const string FdSetMisc5 = "Set_Misc_5";
	public const string FdSetMisc6 = "Set_Misc_6";
	public const string FdSetMisc7 = "Set_Misc_7";
	public const string FdSetMisc8 = "Set_Misc_8";
	public const string FdSetMisc9 = "Set_Misc_9";
	public const string FdSetMisc10 = "Set_Misc_10";
	public const string FdSetMisc11 = "Set_Misc_11";
	public const string FdSetMisc12 = "Set_Misc_12";
	public const string FdSetMisc13 = "Set_Misc_13";
	public const string FdSetMisc14 = "Set_Misc_14";
	public const string FdSetMisc15 = "Set_Misc_15";
	public const string FdSetMisc16 = "Set_Misc_16";
	public const string FdSetMisc17 = "Set_Misc_17";
	public const string FdSetMisc18 = "Set_Misc_18";
	public const string FdSetMisc19 = "Set_Misc_19";
	public const string FdSetMisc20 = "Set_Misc_20";
	public const string FdSetNameInSwitch = "Set_Name_In_Switch";
	public const string FdHybridDigital = "Hybrid_Digital";
	public const string FdPrimaryNumberButton = "Primary_Number_Button";
	public const string FdCoveragePath1 = "Coverage_Path_1";
	public const string FdCoveragePath2 = "Coverage_Path_2";
	public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
}
}
