namespace Unique.Lib.Model.Constant

{
	public static class CALTETIXZone
	{
		public const string TableName = "CALTETIXZone";

		/// <summary>
		/// Eight names in Field order. The zone columns share the CALTETIX_Zone_ prefix, and
		/// CALTETIX_Zone_MCast_Address and CALTETIX_Zone_MCast_Port are stored as separate columns.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"SwitchGUID",
			"CALTETIX_Zone_Name",
			"CALTETIX_Zone_Enable_Music_On_Hold",
			"CALTETIX_Zone_MCast_Address",
			"CALTETIX_Zone_MCast_Port",
			"CALTETIX_Zone_Music_On_Hold_File",
			"CALTETIX_Zone_System_Default"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string CALTETIX_Zone_Name = "CALTETIX_Zone_Name";
			public const string CALTETIX_Zone_Enable_Music_On_Hold = "CALTETIX_Zone_Enable_Music_On_Hold";
			public const string CALTETIX_Zone_MCast_Address = "CALTETIX_Zone_MCast_Address";
			public const string CALTETIX_Zone_MCast_Port = "CALTETIX_Zone_MCast_Port";
			public const string CALTETIX_Zone_Music_On_Hold_File = "CALTETIX_Zone_Music_On_Hold_File";
			public const string CALTETIX_Zone_System_Default = "CALTETIX_Zone_System_Default";
		}
	}
}
