/*
 * Names the HardwareType table and its two columns, GUID and Hardware_Type, as an ordered array
 * and as constants.
 */
namespace Unique.Lib.Model.Constant {
	public static class HardwareType {
		public const string TableName = "HardwareType";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"Hardware_Type"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string Hardware_Type = "Hardware_Type";
		}
	}
}
