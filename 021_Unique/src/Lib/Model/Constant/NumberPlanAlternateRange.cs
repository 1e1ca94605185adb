/*
 * Holds the NumberPlanAlternateRange table name and its five ordered column names, mirrored in
 * Field.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NumberPlanAlternateRange
	{
		public const string TableName = "NumberPlanAlternateRange";

		/// <summary>
		/// NumberPlanGUID is the second column. The range's name, prefix and suffix digit count
		/// follow.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"NumberPlanGUID",
			"Alternate_Number_Range_Name",
			"Alternate_Number_Prefix",
			"Directory_Number_Suffix_Digit_Count"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string NumberPlanGUID = "NumberPlanGUID";
			public const string Alternate_Number_Range_Name = "Alternate_Number_Range_Name";
			public const string Alternate_Number_Prefix = "Alternate_Number_Prefix";
			public const string Directory_Number_Suffix_Digit_Count = "Directory_Number_Suffix_Digit_Count";
		}
	}
}
