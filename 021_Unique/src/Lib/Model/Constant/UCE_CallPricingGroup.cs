/*
 * Holds the UCE_CallPricingGroup table name and its two column names, GUID and Call_Pricing_Group,
 * both listed in Fields.
 */
namespace Unique.Lib.Model.Constant
{
	public static class UCE_CallPricingGroup
	{
		public const string TableName = "UCE_CallPricingGroup";
		public static readonly string[] Fields = new[] { Field.GUID, Field.Call_Pricing_Group };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Call_Pricing_Group = "Call_Pricing_Group";
		}
	}
}
