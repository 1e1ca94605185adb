/*
 * Names the SwitchSyncScheduleMain table and its seven columns: a SwitchGUID and a Description
 * around four Sync_ columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncScheduleMain
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncScheduleMain";

		/// <summary>
		/// Sync_Local_Change and Sync_Switch_Change are singular here, while SwitchSyncHistory uses
		/// Sync_Local_Changes and Sync_Switch_Changes.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "Sync_Schedule", "Sync_On_Demand", "Sync_Local_Change", "Sync_Switch_Change", "Description"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Sync_Schedule = "Sync_Schedule";
			public const string Sync_On_Demand = "Sync_On_Demand";
			public const string Sync_Local_Change = "Sync_Local_Change";
			public const string Sync_Switch_Change = "Sync_Switch_Change";
			public const string Description = "Description";
		}

		#endregion
	}
}
