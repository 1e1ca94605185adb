/*
 * Names the per-project accounting settings table and its three columns, with Fields in
 * declaration order.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProjectAccountingSetting
	{
		/// <summary>
		/// The table name ends in Settings but the class name does not, so queries must take the
		/// name from this constant.
		/// </summary>
		public const string TableName = "BulkImportProjectAccountingSettings";

		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.Conflicting_Billing_Action,
		};

		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String Conflicting_Billing_Action = "Conflicting_Billing_Action";
		}
	}
}
