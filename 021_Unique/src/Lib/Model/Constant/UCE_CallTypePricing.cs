/*
 * Holds the UCE_CallTypePricing table name and eleven column names, with Fields listing them in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class UCE_CallTypePricing
	{
		public const string TableName = "UCE_CallTypePricing";
		/// <summary>
		/// CallPricingGroupGUID and DialCodesGroupGUID repeat the exact values declared in
		/// UCE_CallDialRateZoneAssoc. They are separate constants, so renaming one does not carry
		/// over to the other class.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.CallTypeGUID, Field.CallPricingGroupGUID, Field.First_Period, Field.First_Cost, Field.Other_Period, Field.Other_Cost, Field.Grace_Time, Field.Adjustment, Field.DialCodesGroupGUID, Field.Use_Zone_Billing };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string CallTypeGUID = "CallTypeGUID";
			public const string CallPricingGroupGUID = "CallPricingGroupGUID";
			public const string First_Period = "First_Period";
			public const string First_Cost = "First_Cost";
			public const string Other_Period = "Other_Period";
			public const string Other_Cost = "Other_Cost";
			public const string Grace_Time = "Grace_Time";
			public const string Adjustment = "Adjustment";
			public const string DialCodesGroupGUID = "DialCodesGroupGUID";
			public const string Use_Zone_Billing = "Use_Zone_Billing";
		}
	}
}
