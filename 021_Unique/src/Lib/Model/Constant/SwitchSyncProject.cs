/*
 * Names the SwitchSyncProject table and its twelve columns, tying a SwitchGUID and SwitchType to a
 * ScriptGUID, an Action, a Description and several option columns such as AutoUpdate,
 * SingleRecordSync, Comparison_Type and Use_Advanced_Sync_Options.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncProject
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncProject";

		/// <summary>
		/// Other lists in this namespace use both SwitchSyncProjectGUID and SyncProjectGUID as
		/// column names, so the right spelling depends on the table.
		/// </summary>
		public static readonly string[] Fields = {"GUID", "ProjectName", "SwitchGUID", "SwitchType", "ScriptGUID", "Action", "AutoUpdate", "SingleRecordSync", "Description", "Comparison_Type", "End_Of_Line_Characters", "Use_Advanced_Sync_Options"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string ProjectName = "ProjectName";
			public const string SwitchGUID = "SwitchGUID";
			public const string SwitchType = "SwitchType";
			public const string ScriptGUID = "ScriptGUID";
			public const string Action = "Action";
			public const string AutoUpdate = "AutoUpdate";
			public const string SingleRecordSync = "SingleRecordSync";
			public const string Description = "Description";
			public const string Comparison_Type = "Comparison_Type";
			public const string End_Of_Line_Characters = "End_Of_Line_Characters";
			public const string Use_Advanced_Sync_Options = "Use_Advanced_Sync_Options";
		}

		#endregion
	}
}
