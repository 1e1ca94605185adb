/*
 * Gives the column names of the SwitchSyncSetDeviceButtonList view in two forms. SchemaDef holds
 * them as compile-time constants, which can be used as attribute arguments. SchemaName returns
 * them from instance methods that can also put the view name in front for a qualified reference.
 * Each class spells every name as its own literal, so a renamed column has to be changed in both.
 */
namespace Unique.DTO.View.SwitchSyncSetDeviceButtonList
{
	/// <summary>
	/// Constants are copied into calling assemblies when those are compiled, so a changed value
	/// here reaches only code that is rebuilt.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "SwitchSyncSetDeviceButtonList";
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";
		public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
		public const string FdPrimaryDirectoryLineListing = "PrimaryDirectoryLineListing";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdSetGUID = "SetGUID";
		public const string FdCallAppearanceNumber = "Call_Appearance_Number";
		public const string FdButtonNumber = "Button_Number";
		public const string FdCallPickUpGroupName = "CallPickUp_GroupName";
		public const string FdRingType = "Ring_Type";
	}
	public class SchemaName
	{
		public string TableOrViewName() => "SwitchSyncSetDeviceButtonList";
		public string FnDirectoryLineGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}DirectoryLineGUID";
		public string FnNumberPlanListingGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}NumberPlanListingGUID";
		/// <summary>
		/// This view names the column PrimaryDirectoryLineListing, with no GUID suffix, unlike the
		/// PrimaryDirectoryLineListingGUID column of SwitchSyncSetDeviceList.
		/// </summary>
		public string FnPrimaryDirectoryLineListing(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}PrimaryDirectoryLineListing";
		public string FnDirectoryNumber(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}Directory_Number";
		public string FnSetGUID(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}SetGUID";
		public string FnCallAppearanceNumber(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}Call_Appearance_Number";
		/// <summary>
		/// With includeTableName true the result is "SwitchSyncSetDeviceButtonList.Button_Number";
		/// with the default false it is just "Button_Number".
		/// </summary>
		public string FnButtonNumber(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}Button_Number";
		public string FnCallPickUpGroupName(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}CallPickUp_GroupName";
		public string FnRingType(bool includeTableName = false) => $"{(includeTableName ? "SwitchSyncSetDeviceButtonList." : "")}Ring_Type";
	}
}
