/*
 * Holds the table name and two column names; unlike every other class here, it has no GUID column
 * of its own.
 */
namespace Unique.Lib.Model.Constant
{
	public static class UCE_CallPricingSwitchAssoc
	{
		public const string TableName = "UCE_CallPricingSwitchAssoc";
		public static readonly string[] Fields = new[] { Field.CallPricingGroupGUID, Field.SwitchGUID };
		public static class Field
		{
			public const string CallPricingGroupGUID = "CallPricingGroupGUID";
			public const string SwitchGUID = "SwitchGUID";
		}
	}
}
