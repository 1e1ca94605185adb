/*
 * Holds the UCE_CallDialRateZoneAssoc table name and six column names, its own GUID and five GUID
 * columns, listed in declaration order in Fields.
 */
namespace Unique.Lib.Model.Constant
{
	public static class UCE_CallDialRateZoneAssoc
	{
		public const string TableName = "UCE_CallDialRateZoneAssoc";
		public static readonly string[] Fields = new[] { Field.GUID, Field.CallPricingGroupGUID, Field.DialCodesGroupGUID, Field.DialCodeGUID, Field.RateGroupsGUID, Field.ZoneGroupsGUID };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string CallPricingGroupGUID = "CallPricingGroupGUID";
			/// <summary>
			/// DialCodesGroupGUID also appears, with the same value, in UCE_CallTypePricing.
			/// </summary>
			public const string DialCodesGroupGUID = "DialCodesGroupGUID";
			public const string DialCodeGUID = "DialCodeGUID";
			public const string RateGroupsGUID = "RateGroupsGUID";
			public const string ZoneGroupsGUID = "ZoneGroupsGUID";
		}
	}
}
