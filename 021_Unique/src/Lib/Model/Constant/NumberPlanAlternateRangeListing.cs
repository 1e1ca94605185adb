/*
 * Holds the NumberPlanAlternateRangeListing table name and its four ordered column names, mirrored
 * in Field.
 */
namespace Unique.Lib.Model.Constant

{
	public static class NumberPlanAlternateRangeListing
	{
		public const string TableName = "NumberPlanAlternateRangeListing";

		/// <summary>
		/// The directory number column comes before the two GUID references.
		/// </summary>
		public static readonly string[] Fields = new string[]
		{
			"GUID",
			"Alternate_Listing_Directory_Number",
			"NumberPlanAlternateRangeGUID",
			"NumberPlanListingGUID"
		};

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Alternate_Listing_Directory_Number = "Alternate_Listing_Directory_Number";
			public const string NumberPlanAlternateRangeGUID = "NumberPlanAlternateRangeGUID";
			public const string NumberPlanListingGUID = "NumberPlanListingGUID";
		}
	}
}
