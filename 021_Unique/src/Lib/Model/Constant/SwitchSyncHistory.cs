/*
 * Holds the SwitchSyncHistory table name and its nine columns: per switch, start and end dates, a
 * status value and message, and the Sync_Scope, Sync_Local_Changes and Sync_Switch_Changes
 * columns.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncHistory
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncHistory";

		/// <summary>
		/// The const strings in Field are compiled into each caller, so renaming a column here
		/// means rebuilding the code that uses it.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "SwitchGUID", "Start_Date", "End_Date", "Status_Value", "Status_Message", "Sync_Scope", "Sync_Local_Changes", "Sync_Switch_Changes"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Start_Date = "Start_Date";
			public const string End_Date = "End_Date";
			public const string Status_Value = "Status_Value";
			public const string Status_Message = "Status_Message";
			public const string Sync_Scope = "Sync_Scope";
			public const string Sync_Local_Changes = "Sync_Local_Changes";
			public const string Sync_Switch_Changes = "Sync_Switch_Changes";
		}

		#endregion
	}
}
