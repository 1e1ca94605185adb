/*
 * Maps the class to the table SwitchSyncScriptArgs, which is plural unlike the class name, and
 * lists its four columns: GUID, SwitchSyncProjectGUID, Script_Parameter_Name and Default_Value.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncScriptArg
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncScriptArgs";

		public static readonly string[] Fields = {"GUID", "SwitchSyncProjectGUID", "Script_Parameter_Name", "Default_Value"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchSyncProjectGUID = "SwitchSyncProjectGUID";
			public const string Script_Parameter_Name = "Script_Parameter_Name";
			public const string Default_Value = "Default_Value";
		}

		#endregion
	}
}
