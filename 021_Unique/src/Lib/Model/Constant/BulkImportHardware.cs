/*
 * Holds the name and the 32 columns of the hardware staging table as constants, with Fields in
 * declaration order. It shares the status, SiteGUID and accounting columns and the three
 * BulkImport GUID columns with the phone staging tables. It has no StandardSetTemplateGUID,
 * building, floor, room, jack, ConfiguredSetGUID or SystemDataChangeGUID column.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportHardware
	{
		/// <summary>
		/// The table name equals the class name.
		/// </summary>
		public const string TableName = "BulkImportHardware";

		/// <summary>
		/// Lists all 32 columns in Field order. Keep the two in step when a column is added,
		/// because a name present in Field but absent here is left out of anything built from
		/// Fields.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.Import_Status,
			Field.Import_Process_Notes,
			Field.Hardware_Identifier,
			Field.Hardware_Purchase_Date,
			Field.HardwareTypeGUID,
			Field.VendorGUID,
			Field.SiteGUID,
			Field.OrganizationGUID,
			Field.SubscriberGUID,
			Field.CustomerCodeGUID,
			Field.AccountGUID,
			Field.Billing_Start_Date,
			Field.Billing_End_Date,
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
			Field.BulkImportProjectGUID,
			Field.BulkImportFileGUID,
			Field.ImportedRecordGUID,
		};

		/// <summary>
		/// Each value matches its identifier. Being const, the values are compiled into calling
		/// code.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String Import_Status = "Import_Status";
			public const String Import_Process_Notes = "Import_Process_Notes";
			/// <summary>
			/// Hardware_Identifier has no column of the same name in the hardware default table.
			/// Every Hardware_ column below, together with HardwareTypeGUID, VendorGUID, SiteGUID
			/// and OrganizationGUID, does have one there.
			/// </summary>
			public const String Hardware_Identifier = "Hardware_Identifier";
			public const String Hardware_Purchase_Date = "Hardware_Purchase_Date";
			public const String HardwareTypeGUID = "HardwareTypeGUID";
			public const String VendorGUID = "VendorGUID";
			public const String SiteGUID = "SiteGUID";
			public const String OrganizationGUID = "OrganizationGUID";
			public const String SubscriberGUID = "SubscriberGUID";
			public const String CustomerCodeGUID = "CustomerCodeGUID";
			public const String AccountGUID = "AccountGUID";
			public const String Billing_Start_Date = "Billing_Start_Date";
			public const String Billing_End_Date = "Billing_End_Date";
			public const String Hardware_Manufacturer = "Hardware_Manufacturer";
			public const String Hardware_Model_Number = "Hardware_Model_Number";
			public const String Hardware_Model_Description = "Hardware_Model_Description";
			public const String Hardware_User_Name = "Hardware_User_Name";
			public const String Hardware_User_Phone = "Hardware_User_Phone";
			public const String Hardware_User_Email = "Hardware_User_Email";
			public const String Hardware_Memo = "Hardware_Memo";
			/// <summary>
			/// The three dates and five misc columns are numbered from 1, so Hardware_Date_3 and
			/// Hardware_Misc_5 are the highest.
			/// </summary>
			public const String Hardware_Date_1 = "Hardware_Date_1";
			public const String Hardware_Date_2 = "Hardware_Date_2";
			public const String Hardware_Date_3 = "Hardware_Date_3";
			public const String Hardware_Misc_1 = "Hardware_Misc_1";
			public const String Hardware_Misc_2 = "Hardware_Misc_2";
			public const String Hardware_Misc_3 = "Hardware_Misc_3";
			public const String Hardware_Misc_4 = "Hardware_Misc_4";
			public const String Hardware_Misc_5 = "Hardware_Misc_5";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String BulkImportFileGUID = "BulkImportFileGUID";
			public const String ImportedRecordGUID = "ImportedRecordGUID";
		}
	}
}
