/*
 * Names the ConfiguredBaseSet table and its twelve columns, as an ordered array and as matching
 * named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfiguredBaseSet
	{
		public const string TableName = "ConfiguredBaseSet";

		/// <summary>
		/// GUID is Fields[0] and SwitchGUID is Fields[1]. Site appears without a SiteGUID column in
		/// this list.
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Site", "Port_Name", "Directory_Number", "Primary_Number", "Floor", "Room", "Jack", "Connectivity_Misc_1", "Connectivity_Misc_2", "Connectivity_Misc_3" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Site = "Site";
			public const string Port_Name = "Port_Name";
			public const string Directory_Number = "Directory_Number";
			public const string Primary_Number = "Primary_Number";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string Jack = "Jack";
			/// <summary>
			/// Connectivity_Misc_1 to Connectivity_Misc_3 are the last three entries, Fields[9] to
			/// Fields[11].
			/// </summary>
			public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
			public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
			public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
		}
	}
}
