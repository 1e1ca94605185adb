/*
 * Holds the SwitchSyncRequestAssoc table name and its three columns, linking a
 * SwitchSyncRequestGUID to a SystemDataChangeGUID in the same shape as
 * SwitchSyncHistoryChangeAssoc.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncRequestAssoc
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncRequestAssoc";

		public static readonly string[] Fields = {"GUID", "SwitchSyncRequestGUID", "SystemDataChangeGUID"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchSyncRequestGUID = "SwitchSyncRequestGUID";
			public const string SystemDataChangeGUID = "SystemDataChangeGUID";
		}

		#endregion
	}
}
