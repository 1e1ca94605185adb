/*
 * Holds the SwitchSyncAdvancedDefault table name and its three columns, tying an
 * Advanced_Sync_Option to a SwitchSyncProjectGUID. SwitchSyncAdvancedInstance has the same shape
 * but uses SwitchSyncLogGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncAdvancedDefault
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncAdvancedDefault";

		public static readonly string[] Fields = {"GUID", "SwitchSyncProjectGUID", "Advanced_Sync_Option"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchSyncProjectGUID = "SwitchSyncProjectGUID";
			public const string Advanced_Sync_Option = "Advanced_Sync_Option";
		}

		#endregion
	}
}
