/*
 * Holds the NetworkDeviceType table name and its seventeen ordered column names. Fields and the
 * Field consts agree in count and order, from GUID at index 0 to Device_Type_Description at index
 * 16.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NetworkDeviceType
	{
		public const string TableName = "NetworkDeviceType";

		/// <summary>
		/// Trunk, access, mixed and patch ports each get three columns: a Default…PortTypeGUID
		/// followed by Default_Start_… and Default_End_… columns.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"Device_Type_Name",
			"Device_Type_OID",
			"Device_Type_Vendor",
			"DefaultTrunkPortTypeGUID",
			"Default_Start_Trunk_Port",
			"Default_End_Trunk_Port",
			"DefaultAccessPortTypeGUID",
			"Default_Start_Access_Port",
			"Default_End_Access_Port",
			"DefaultMixedPortTypeGUID",
			"Default_Start_Mixed_Port",
			"Default_End_Mixed_Port",
			"DefaultPatchPortTypeGUID",
			"Default_Start_Patch_Port",
			"Default_End_Patch_Port",
			"Device_Type_Description"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Device_Type_Name = "Device_Type_Name";
			public const string Device_Type_OID = "Device_Type_OID";
			public const string Device_Type_Vendor = "Device_Type_Vendor";
			/// <summary>
			/// The type-GUID names have no underscores, but the start and end names do, so the
			/// spelling differs within each trio.
			/// </summary>
			public const string DefaultTrunkPortTypeGUID = "DefaultTrunkPortTypeGUID";
			public const string Default_Start_Trunk_Port = "Default_Start_Trunk_Port";
			public const string Default_End_Trunk_Port = "Default_End_Trunk_Port";
			public const string DefaultAccessPortTypeGUID = "DefaultAccessPortTypeGUID";
			public const string Default_Start_Access_Port = "Default_Start_Access_Port";
			public const string Default_End_Access_Port = "Default_End_Access_Port";
			public const string DefaultMixedPortTypeGUID = "DefaultMixedPortTypeGUID";
			public const string Default_Start_Mixed_Port = "Default_Start_Mixed_Port";
			public const string Default_End_Mixed_Port = "Default_End_Mixed_Port";
			public const string DefaultPatchPortTypeGUID = "DefaultPatchPortTypeGUID";
			public const string Default_Start_Patch_Port = "Default_Start_Patch_Port";
			public const string Default_End_Patch_Port = "Default_End_Patch_Port";
			/// <summary>
			/// The description is the last column, after all twelve port columns.
			/// </summary>
			public const string Device_Type_Description = "Device_Type_Description";
		}
	}
}
