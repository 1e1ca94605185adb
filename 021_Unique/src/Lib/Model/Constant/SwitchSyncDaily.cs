/*
 * Holds the SwitchSyncDaily table name and its four columns, as an ordered Fields array and as
 * matching Field constants, with RequestMainGUID next to DayOption and NumberOfDays.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SwitchSyncDaily
    {
		#region Declaration Block
		
		public const string TableName = "SwitchSyncDaily";

		public static readonly string[] Fields = {"GUID", "RequestMainGUID", "DayOption", "NumberOfDays"};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string RequestMainGUID = "RequestMainGUID";
			public const string DayOption = "DayOption";
			public const string NumberOfDays = "NumberOfDays";
		}

		#endregion
	}
}
