/*
 * Names the SwitchSync_EWSD_SetDevice table and its twenty-seven columns: one set device row per
 * switch, with port, directory number, set type, button, line class code, group, ring and
 * manufacturer columns, ending with Status and Notes. Fields and Field list the same names in the
 * same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSync_EWSD_SetDevice
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSync_EWSD_SetDevice";

		/// <summary>
		/// Twenty-seven names; keep this array and the Field constants in step.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "DataSame", "Port_Name", "Set_Category", "Directory_Number", "SetTypeGUID", "SetMainGUID", "Set_Name_In_Switch", "Button_Number", "Call_Appearance_Number", "Manufacturer_Feature_Name", "LineClassCodeGUID", "LCCAccessGUID", "LCCRestrictionGUID", "DataLineClassCodeGUID", "DataLCCAccessGUID", "DataLCCRestrictionGUID", "FKMName", "Call_Pickup_Group", "Intercom_Group", "CXGRP", "RAX", "Ring_Type", "Set_Manufacturer", "Status", "Notes"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DataSame = "DataSame";
			public const string Port_Name = "Port_Name";
			public const string Set_Category = "Set_Category";
			public const string Directory_Number = "Directory_Number";
			public const string SetTypeGUID = "SetTypeGUID";
			/// <summary>
			/// SetMainGUID appears in this list where the NSet tables have SetGUID.
			/// </summary>
			public const string SetMainGUID = "SetMainGUID";
			public const string Set_Name_In_Switch = "Set_Name_In_Switch";
			public const string Button_Number = "Button_Number";
			public const string Call_Appearance_Number = "Call_Appearance_Number";
			public const string Manufacturer_Feature_Name = "Manufacturer_Feature_Name";
			public const string LineClassCodeGUID = "LineClassCodeGUID";
			/// <summary>
			/// Access and restriction are stored here as GUID columns, LCCAccessGUID and
			/// LCCRestrictionGUID, where the NSet lists use LCC_Access and LCC_Restriction.
			/// </summary>
			public const string LCCAccessGUID = "LCCAccessGUID";
			public const string LCCRestrictionGUID = "LCCRestrictionGUID";
			public const string DataLineClassCodeGUID = "DataLineClassCodeGUID";
			public const string DataLCCAccessGUID = "DataLCCAccessGUID";
			public const string DataLCCRestrictionGUID = "DataLCCRestrictionGUID";
			public const string FKMName = "FKMName";
			/// <summary>
			/// Call_Pickup_Group and Intercom_Group drop the GroupName suffix used by
			/// SwitchSyncNSetDeviceList.
			/// </summary>
			public const string Call_Pickup_Group = "Call_Pickup_Group";
			public const string Intercom_Group = "Intercom_Group";
			public const string CXGRP = "CXGRP";
			public const string RAX = "RAX";
			public const string Ring_Type = "Ring_Type";
			public const string Set_Manufacturer = "Set_Manufacturer";
			public const string Status = "Status";
			public const string Notes = "Notes";
		}

		#endregion
	}
}
