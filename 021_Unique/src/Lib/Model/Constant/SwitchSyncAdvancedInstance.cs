/*
 * Holds the SwitchSyncAdvancedInstance table name and its three columns. It has the same
 * Advanced_Sync_Option column as SwitchSyncAdvancedDefault, but carries SwitchSyncLogGUID rather
 * than a project column.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncAdvancedInstance
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncAdvancedInstance";

		public static readonly string[] Fields = {"GUID", "SwitchSyncLogGUID", "Advanced_Sync_Option"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchSyncLogGUID = "SwitchSyncLogGUID";
			public const string Advanced_Sync_Option = "Advanced_Sync_Option";
		}

		#endregion
	}
}
