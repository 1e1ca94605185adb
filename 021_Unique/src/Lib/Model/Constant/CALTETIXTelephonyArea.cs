/*
 * Defines the table name and the nine ordered column names of the CALTETIXTelephonyArea table.
 * Fields and the nested Field consts list the same strings in the same order.
 */
namespace Unique.Lib.Model.Constant

{
	/// <summary>
	/// Names for the CALTETIXTelephonyArea table. Rows carry a SwitchGUID column, and the area columns
	/// share the CALTETIX_Telephony_Area_ prefix, which is part of the stored name.
	/// </summary>
	public static class CALTETIXTelephonyArea
	{
		public const string TableName = "CALTETIXTelephonyArea";

		/// <summary>
		/// Fields[0] is GUID and Fields[1] is SwitchGUID, and the seven prefixed area columns
		/// follow.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"SwitchGUID",
			"CALTETIX_Telephony_Area_Name",
			"CALTETIX_Telephony_Area_Country_Code",
			"CALTETIX_Telephony_Area_Area_Code",
			"CALTETIX_Telephony_Area_Pbx_Number",
			"CALTETIX_Telephony_Area_Default_PSTN_Service",
			"CALTETIX_Telephony_Area_Country_Default",
			"CALTETIX_Telephony_Area_System_Default"
		};

		/// <summary>
		/// Each const's value equals its name.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string CALTETIX_Telephony_Area_Name = "CALTETIX_Telephony_Area_Name";
			public const string CALTETIX_Telephony_Area_Country_Code = "CALTETIX_Telephony_Area_Country_Code";
			/// <summary>
			/// "Area" appears twice because the prefix is followed by Area_Code. Keep the value
			/// exactly as written.
			/// </summary>
			public const string CALTETIX_Telephony_Area_Area_Code = "CALTETIX_Telephony_Area_Area_Code";
			public const string CALTETIX_Telephony_Area_Pbx_Number = "CALTETIX_Telephony_Area_Pbx_Number";
			public const string CALTETIX_Telephony_Area_Default_PSTN_Service = "CALTETIX_Telephony_Area_Default_PSTN_Service";
			public const string CALTETIX_Telephony_Area_Country_Default = "CALTETIX_Telephony_Area_Country_Default";
			public const string CALTETIX_Telephony_Area_System_Default = "CALTETIX_Telephony_Area_System_Default";
		}
	}
}
