/*
 * Holds the SwitchSyncSetDeviceButtonList table name and its nine columns: directory line, number
 * plan listing, set, button and call appearance columns, plus a pickup group and a ring type.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncSetDeviceButtonList
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncSetDeviceButtonList";

		/// <summary>
		/// There is no GUID column; like the NSet lists, it starts with DirectoryLineGUID.
		/// </summary>
		public static readonly string[] Fields = {"DirectoryLineGUID", "NumberPlanListingGUID", "PrimaryDirectoryLineListing", "Directory_Number", "SetGUID", "Call_Appearance_Number", "Button_Number", "CallPickUp_GroupName", "Ring_Type"};

		public static class Field
		{
			public const string DirectoryLineGUID = "DirectoryLineGUID";
			public const string NumberPlanListingGUID = "NumberPlanListingGUID";
			/// <summary>
			/// PrimaryDirectoryLineListing has no GUID suffix here, unlike
			/// PrimaryDirectoryLineListingGUID in the NSet tables.
			/// </summary>
			public const string PrimaryDirectoryLineListing = "PrimaryDirectoryLineListing";
			public const string Directory_Number = "Directory_Number";
			public const string SetGUID = "SetGUID";
			public const string Call_Appearance_Number = "Call_Appearance_Number";
			public const string Button_Number = "Button_Number";
			public const string CallPickUp_GroupName = "CallPickUp_GroupName";
			public const string Ring_Type = "Ring_Type";
		}

		#endregion
	}
}
