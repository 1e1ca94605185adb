/*
 * Names the SwitchSyncHuntGroupList table and its seven columns, holding a Hunt_Group_Name,
 * Position, Directory_Number and Port_Name per switch.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncHuntGroupList
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncHuntGroupList";

		/// <summary>
		/// SwitchSync_EWSD_HuntGroup shares Hunt_Group_Name, Position, Directory_Number and
		/// Port_Name, but only this list has DirectoryHuntGroupGUID.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "DirectoryHuntGroupGUID", "Hunt_Group_Name", "Position", "Directory_Number", "Port_Name"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string DirectoryHuntGroupGUID = "DirectoryHuntGroupGUID";
			public const string Hunt_Group_Name = "Hunt_Group_Name";
			public const string Position = "Position";
			public const string Directory_Number = "Directory_Number";
			public const string Port_Name = "Port_Name";
		}

		#endregion
	}
}
