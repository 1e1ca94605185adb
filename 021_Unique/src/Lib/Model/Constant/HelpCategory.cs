/*
 * Names the HelpCategory table and its two columns, GUID and CategoryName, as an ordered array and
 * as constants.
 */
namespace Unique.Lib.Model.Constant {
	public static class HelpCategory {
		public const string TableName = "HelpCategory";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"CategoryName"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string CategoryName = "CategoryName";
		}
	}
}
