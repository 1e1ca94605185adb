/*
 * Names the SwitchSyncNSetDeviceList table and its thirty-one columns, which join directory line,
 * number plan, site, switch, set, line class code and feature columns into one row shape. Fields
 * holds the names in table order. The nested Field class gives one constant per column, each equal
 * to its name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncNSetDeviceList
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncNSetDeviceList";

		/// <summary>
		/// Thirty-one names, matching the thirty-one Field constants one for one; keep both lists
		/// in step when a column changes.
		/// </summary>
		public static readonly string[] Fields = {"DirectoryLineGUID", "NumberPlanListingGUID", "SiteGUID", "SwitchGUID", "Port_Name", "Directory_Number", "PrimaryDirectoryLineListingGUID", "SetGUID", "SetTypeGUID", "SetTemplateGUID", "Set_Name_In_Switch", "Set_Category", "Button_Number", "Call_Appearance_Number", "LineClassCodeGUID", "LCC_Access", "LCC_Restriction", "DataLineClassCodeGUID", "Data_LCC_Access", "Data_LCC_Restriction", "Feature_Name", "Manufacturer_Feature_Name", "Switch_Feature_Text", "Category", "FKMName", "CallPickUp_GroupName", "Intercom_GroupName", "Intercom_Address", "CXGRP", "RAX", "Ring_Type"};

		public static class Field
		{
			/// <summary>
			/// There is no GUID column of its own; DirectoryLineGUID comes first.
			/// </summary>
			public const string DirectoryLineGUID = "DirectoryLineGUID";
			public const string NumberPlanListingGUID = "NumberPlanListingGUID";
			public const string SiteGUID = "SiteGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Port_Name = "Port_Name";
			public const string Directory_Number = "Directory_Number";
			public const string PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
			public const string SetGUID = "SetGUID";
			public const string SetTypeGUID = "SetTypeGUID";
			public const string SetTemplateGUID = "SetTemplateGUID";
			public const string Set_Name_In_Switch = "Set_Name_In_Switch";
			public const string Set_Category = "Set_Category";
			public const string Button_Number = "Button_Number";
			public const string Call_Appearance_Number = "Call_Appearance_Number";
			/// <summary>
			/// Voice and data line class code columns come as two parallel triples: a GUID followed
			/// by access and restriction columns, with the data triple prefixed Data.
			/// </summary>
			public const string LineClassCodeGUID = "LineClassCodeGUID";
			public const string LCC_Access = "LCC_Access";
			public const string LCC_Restriction = "LCC_Restriction";
			public const string DataLineClassCodeGUID = "DataLineClassCodeGUID";
			public const string Data_LCC_Access = "Data_LCC_Access";
			public const string Data_LCC_Restriction = "Data_LCC_Restriction";
			public const string Feature_Name = "Feature_Name";
			public const string Manufacturer_Feature_Name = "Manufacturer_Feature_Name";
			public const string Switch_Feature_Text = "Switch_Feature_Text";
			public const string Category = "Category";
			public const string FKMName = "FKMName";
			public const string CallPickUp_GroupName = "CallPickUp_GroupName";
			public const string Intercom_GroupName = "Intercom_GroupName";
			public const string Intercom_Address = "Intercom_Address";
			public const string CXGRP = "CXGRP";
			public const string RAX = "RAX";
			/// <summary>
			/// Spelled Ring_Type here, while SwitchSyncNSetMain uses RingType, so the two tables
			/// cannot share this constant.
			/// </summary>
			public const string Ring_Type = "Ring_Type";
		}

		#endregion
	}
}
