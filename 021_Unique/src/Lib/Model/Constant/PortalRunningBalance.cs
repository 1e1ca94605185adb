/*
 * Names the PortalRunningBalance table and its ten columns: a billing account GUID, an effective
 * date, charge and statement-balance columns split into mission-funded and non-mission-funded
 * pairs, then previous balance, payment, adjustment and total statement balance.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalRunningBalance
{
	public const string TableName = "PortalRunningBalance";
	/// <summary>
	/// Fields keeps declaration order, so the Non_Mission_Funded pair sits at indexes 2 and 3 and
	/// the Mission_Funded pair at 4 and 5.
	/// </summary>
	public static readonly string[] Fields =
	{
		Field.BillingAccountGUID,
		Field.Effective_Date,
		Field.Non_Mission_Funded_Charge,
		Field.Non_Mission_Funded_Statement_Balance,
		Field.Mission_Funded_Charge,
        Field.Mission_Funded_Statement_Balance,
        Field.Previous_Balance,
        Field.Payment,
        Field.Adjustment,
        Field.Total_Statement_Balance,

	};

	public static class Field
	{
		public const string BillingAccountGUID = "BillingAccountGUID";
		public const string Effective_Date = "Effective_Date";
		public const string Non_Mission_Funded_Charge = "Non_Mission_Funded_Charge";
		public const string Non_Mission_Funded_Statement_Balance = "Non_Mission_Funded_Statement_Balance";
		public const string Mission_Funded_Charge = "Mission_Funded_Charge";
		public const string Mission_Funded_Statement_Balance = "Mission_Funded_Statement_Balance";
		public const string Previous_Balance = "Previous_Balance";
		public const string Payment = "Payment";
		public const string Adjustment = "Adjustment";
		public const string Total_Statement_Balance = "Total_Statement_Balance";

	}

}
