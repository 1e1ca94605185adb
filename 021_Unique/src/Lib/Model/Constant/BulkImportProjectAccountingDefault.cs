using System;

namespace Unique.Lib.Model.Constant
{
	/// <summary>
	/// Per-project accounting defaults. Apart from GUID and BulkImportProjectGUID, each column
	/// matches by name an accounting column of the Cisco, CALTETIX3C and hardware staging tables.
	/// </summary>
	public static class BulkImportProjectAccountingDefault
	{
		public const string TableName = "BulkImportProjectAccountingDefault";

		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.SiteGUID,
			Field.CustomerCodeGUID,
			Field.OrganizationGUID,
			Field.SubscriberGUID,
			Field.AccountGUID,
			Field.Billing_Start_Date,
			Field.Billing_End_Date,
		};

		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String SiteGUID = "SiteGUID";
			public const String CustomerCodeGUID = "CustomerCodeGUID";
			public const String OrganizationGUID = "OrganizationGUID";
			public const String SubscriberGUID = "SubscriberGUID";
			public const String AccountGUID = "AccountGUID";
			public const String Billing_Start_Date = "Billing_Start_Date";
			public const String Billing_End_Date = "Billing_End_Date";
		}
	}
}
