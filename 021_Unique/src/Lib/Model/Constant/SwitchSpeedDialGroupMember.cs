/*
 * Holds the SwitchSpeedDialGroupMember table name and its five column names, as an ordered array
 * and as one constant per column. SwitchSpeedDialGroupGUID is the column it shares with the
 * speed-dial group view and data-sync lists.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSpeedDialGroupMember
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSpeedDialGroupMember";

		public static readonly string[] Fields = {"GUID", "SwitchSpeedDialGroupGUID", "Position", "Number", "Name"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchSpeedDialGroupGUID = "SwitchSpeedDialGroupGUID";
			public const string Position = "Position";
			public const string Number = "Number";
			public const string Name = "Name";
		}

		#endregion
	}
}
