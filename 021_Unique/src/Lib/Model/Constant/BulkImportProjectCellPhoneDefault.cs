/*
 * Holds the name and the 38 columns of the per-project cell phone defaults table, with Fields in
 * declaration order. Apart from GUID and BulkImportProjectGUID, only SiteGUID, OrganizationGUID
 * and SubscriberGUID share a name with columns of the phone and hardware staging tables. Vendor is
 * a plain column here, not the VendorGUID column of the hardware tables.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportProjectCellPhoneDefault
	{
		/// <summary>
		/// The table name equals the class name.
		/// </summary>
		public const string TableName = "BulkImportProjectCellPhoneDefault";

		/// <summary>
		/// Lists all 38 names in the same order as Field. That order is 18 named columns, then
		/// Cell_Misc_1 to Cell_Misc_15, then Cell_Date_1 to Cell_Date_5.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.BulkImportProjectGUID,
			Field.SiteGUID,
			Field.CellPhoneTypeGUID,
			Field.Sim_Number,
			Field.PIN_Number,
			Field.Vendor,
			Field.Service_Provider,
			Field.Publishing_Option,
			Field.OrganizationGUID,
			Field.SubscriberGUID,
			Field.End_User,
			Field.Job_Title,
			Field.Order_Number,
			Field.Purchase_Order_Number,
			Field.Cell_Phone_Install_Date,
			Field.Purchase_Tracking_Number,
			Field.Tariff,
			Field.Cell_Misc_1,
			Field.Cell_Misc_2,
			Field.Cell_Misc_3,
			Field.Cell_Misc_4,
			Field.Cell_Misc_5,
			Field.Cell_Misc_6,
			Field.Cell_Misc_7,
			Field.Cell_Misc_8,
			Field.Cell_Misc_9,
			Field.Cell_Misc_10,
			Field.Cell_Misc_11,
			Field.Cell_Misc_12,
			Field.Cell_Misc_13,
			Field.Cell_Misc_14,
			Field.Cell_Misc_15,
			Field.Cell_Date_1,
			Field.Cell_Date_2,
			Field.Cell_Date_3,
			Field.Cell_Date_4,
			Field.Cell_Date_5,
		};

		/// <summary>
		/// Each value is the same text as its identifier. Being const, the values are built into
		/// callers at compile time.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String SiteGUID = "SiteGUID";
			public const String CellPhoneTypeGUID = "CellPhoneTypeGUID";
			public const String Sim_Number = "Sim_Number";
			public const String PIN_Number = "PIN_Number";
			public const String Vendor = "Vendor";
			public const String Service_Provider = "Service_Provider";
			public const String Publishing_Option = "Publishing_Option";
			public const String OrganizationGUID = "OrganizationGUID";
			public const String SubscriberGUID = "SubscriberGUID";
			public const String End_User = "End_User";
			public const String Job_Title = "Job_Title";
			public const String Order_Number = "Order_Number";
			public const String Purchase_Order_Number = "Purchase_Order_Number";
			public const String Cell_Phone_Install_Date = "Cell_Phone_Install_Date";
			public const String Purchase_Tracking_Number = "Purchase_Tracking_Number";
			public const String Tariff = "Tariff";
			/// <summary>
			/// Cell_Misc_n is at index n + 17 in Fields, so Cell_Misc_1 is at 18 and Cell_Misc_15
			/// is at 32.
			/// </summary>
			public const String Cell_Misc_1 = "Cell_Misc_1";
			public const String Cell_Misc_2 = "Cell_Misc_2";
			public const String Cell_Misc_3 = "Cell_Misc_3";
			public const String Cell_Misc_4 = "Cell_Misc_4";
			public const String Cell_Misc_5 = "Cell_Misc_5";
			public const String Cell_Misc_6 = "Cell_Misc_6";
			public const String Cell_Misc_7 = "Cell_Misc_7";
			public const String Cell_Misc_8 = "Cell_Misc_8";
			public const String Cell_Misc_9 = "Cell_Misc_9";
			public const String Cell_Misc_10 = "Cell_Misc_10";
			public const String Cell_Misc_11 = "Cell_Misc_11";
			public const String Cell_Misc_12 = "Cell_Misc_12";
			public const String Cell_Misc_13 = "Cell_Misc_13";
			public const String Cell_Misc_14 = "Cell_Misc_14";
			public const String Cell_Misc_15 = "Cell_Misc_15";
			/// <summary>
			/// Cell_Date_n is at index n + 32, so Cell_Date_5 is the last entry, at 37.
			/// </summary>
			public const String Cell_Date_1 = "Cell_Date_1";
			public const String Cell_Date_2 = "Cell_Date_2";
			public const String Cell_Date_3 = "Cell_Date_3";
			public const String Cell_Date_4 = "Cell_Date_4";
			public const String Cell_Date_5 = "Cell_Date_5";
		}
	}
}
