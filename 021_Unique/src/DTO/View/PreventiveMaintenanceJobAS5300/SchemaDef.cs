/*
 * Column-name constants for the PreventiveMaintenanceJobAS5300 view, one per DTOBasic property,
 * each repeating that property's Column attribute string.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobAS5300
{
	public class SchemaDef
	{
		/// <summary>
		/// SchemaName uses TableOrViewName as the prefix when includeTableName is true.
		/// </summary>
		public const string TableOrViewName = "PreventiveMaintenanceJobAS5300";

		public const string FdGUID = "GUID";
		public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
		public const string FdSite = "Site";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdSwitchName = "Switch_Name";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdDomain = "Domain";
		public const string FdType = "Type";
		public const string FdUserDirectoryNumber = "User_Directory_Number";
		public const string FdFirstName = "First_Name";
		public const string FdLastName = "Last_Name";
		/// <summary>
		/// Note the capital M in EMail_Address; this constant matches the attribute on DTOBasic
		/// exactly.
		/// </summary>
		public const string FdEMailAddress = "EMail_Address";
		public const string FdAS5300Port = "AS5300_Port";
		public const string FdAS5300CallPickupGroup = "AS5300_Call_Pickup_Group";
		/// <summary>
		/// These misc names have no zero padding, unlike the Acct_Misc_01 style used by the
		/// accounts view.
		/// </summary>
		public const string FdAS5300Misc1 = "AS5300_Misc_1";
		public const string FdAS5300Misc2 = "AS5300_Misc_2";
		public const string FdAS5300Misc3 = "AS5300_Misc_3";
		public const string FdAS5300Misc4 = "AS5300_Misc_4";
		public const string FdAS5300Misc5 = "AS5300_Misc_5";
		public const string FdPublishing = "Publishing";
	}
}
