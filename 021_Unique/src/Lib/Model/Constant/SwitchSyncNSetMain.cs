/*
 * Holds the SwitchSyncNSetMain table name and its twenty-seven columns: directory line, set and
 * line class code columns. These overlap SwitchSyncNSetDeviceList, but this list adds port and
 * set-button keys and drops the feature and group-name columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncNSetMain
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncNSetMain";

		/// <summary>
		/// Port_Name and Set_Category sit near the end of this list rather than among the early
		/// columns as in SwitchSyncNSetDeviceList, so their positions in the two Fields arrays
		/// differ.
		/// </summary>
		public static readonly string[] Fields = {"DirectoryLineGUID", "NumberPlanListingGUID", "SiteGUID", "SwitchGUID", "Directory_Number", "PrimaryDirectoryLineListingGUID", "SetGUID", "SetTypeGUID", "SetTemplateGUID", "Set_Name_In_Switch", "Button_Number", "Call_Appearance_Number", "LineClassCodeGUID", "LCC_Access", "LCC_Restriction", "DataLineClassCodeGUID", "Data_LCC_Access", "Data_LCC_Restriction", "FKMName", "CXGRP", "RAX", "RingType", "PortGUID", "SetButtonGUID", "Port_Name", "Card_Type", "Set_Category"};

		public static class Field
		{
			public const string DirectoryLineGUID = "DirectoryLineGUID";
			public const string NumberPlanListingGUID = "NumberPlanListingGUID";
			public const string SiteGUID = "SiteGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Directory_Number = "Directory_Number";
			public const string PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
			public const string SetGUID = "SetGUID";
			public const string SetTypeGUID = "SetTypeGUID";
			public const string SetTemplateGUID = "SetTemplateGUID";
			public const string Set_Name_In_Switch = "Set_Name_In_Switch";
			public const string Button_Number = "Button_Number";
			public const string Call_Appearance_Number = "Call_Appearance_Number";
			public const string LineClassCodeGUID = "LineClassCodeGUID";
			public const string LCC_Access = "LCC_Access";
			public const string LCC_Restriction = "LCC_Restriction";
			public const string DataLineClassCodeGUID = "DataLineClassCodeGUID";
			public const string Data_LCC_Access = "Data_LCC_Access";
			public const string Data_LCC_Restriction = "Data_LCC_Restriction";
			public const string FKMName = "FKMName";
			public const string CXGRP = "CXGRP";
			public const string RAX = "RAX";
			/// <summary>
			/// Written RingType without an underscore, unlike Ring_Type in the device list tables.
			/// </summary>
			public const string RingType = "RingType";
			/// <summary>
			/// PortGUID and SetButtonGUID appear in no other list in this namespace.
			/// </summary>
			public const string PortGUID = "PortGUID";
			public const string SetButtonGUID = "SetButtonGUID";
			public const string Port_Name = "Port_Name";
			public const string Card_Type = "Card_Type";
			public const string Set_Category = "Set_Category";
		}

		#endregion
	}
}
