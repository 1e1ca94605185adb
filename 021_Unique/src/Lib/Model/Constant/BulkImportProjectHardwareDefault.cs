/*
 * Holds the name and the 22 columns of the per-project hardware defaults table, with Fields in
 * declaration order. Apart from GUID and BulkImportProjectGUID, every column has a column of the
 * same name in the hardware staging table. The reverse does not hold: that table's
 * Hardware_Identifier, status, subscriber, customer code, account and billing columns have no
 * match here.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProjectHardwareDefault
	{
		/// <summary>
		/// The table name equals the class name.
		/// </summary>
		public const string TableName = "BulkImportProjectHardwareDefault";

		/// <summary>
		/// Lists the 22 names in Field order.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.Hardware_Purchase_Date,
			Field.HardwareTypeGUID,
			Field.VendorGUID,
			Field.OrganizationGUID,
			Field.SiteGUID,
			Field.Hardware_Manufacturer,
			Field.Hardware_Model_Number,
			Field.Hardware_Model_Description,
			Field.Hardware_User_Name,
			Field.Hardware_User_Phone,
			Field.Hardware_User_Email,
			Field.Hardware_Memo,
			Field.Hardware_Date_1,
			Field.Hardware_Date_2,
			Field.Hardware_Date_3,
			Field.Hardware_Misc_1,
			Field.Hardware_Misc_2,
			Field.Hardware_Misc_3,
			Field.Hardware_Misc_4,
			Field.Hardware_Misc_5,
		};

		/// <summary>
		/// Each value is the same text as its identifier, and the constants are const.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String Hardware_Purchase_Date = "Hardware_Purchase_Date";
			public const String HardwareTypeGUID = "HardwareTypeGUID";
			public const String VendorGUID = "VendorGUID";
			/// <summary>
			/// OrganizationGUID comes before SiteGUID here, the reverse of the hardware staging
			/// table. Columns of the two tables match by name, not by position in Fields.
			/// </summary>
			public const String OrganizationGUID = "OrganizationGUID";
			public const String SiteGUID = "SiteGUID";
			public const String Hardware_Manufacturer = "Hardware_Manufacturer";
			public const String Hardware_Model_Number = "Hardware_Model_Number";
			public const String Hardware_Model_Description = "Hardware_Model_Description";
			public const String Hardware_User_Name = "Hardware_User_Name";
			public const String Hardware_User_Phone = "Hardware_User_Phone";
			public const String Hardware_User_Email = "Hardware_User_Email";
			public const String Hardware_Memo = "Hardware_Memo";
			public const String Hardware_Date_1 = "Hardware_Date_1";
			public const String Hardware_Date_2 = "Hardware_Date_2";
			public const String Hardware_Date_3 = "Hardware_Date_3";
			public const String Hardware_Misc_1 = "Hardware_Misc_1";
			public const String Hardware_Misc_2 = "Hardware_Misc_2";
			public const String Hardware_Misc_3 = "Hardware_Misc_3";
			public const String Hardware_Misc_4 = "Hardware_Misc_4";
			public const String Hardware_Misc_5 = "Hardware_Misc_5";
		}
	}
}
