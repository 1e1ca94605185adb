/*
 * Holds the name and columns of one import staging table as string constants, so code that touches
 * the table can use Field members instead of typed literals. Each Field constant's value is
 * exactly its identifier. Fields lists all 31 of them once, in the order they are declared. Most
 * of the column names also occur in the Cisco staging table and in the project default tables, so
 * a value can be moved between these tables by column name.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	/// <summary>
	/// Staging table for CALTETIX3C phone rows. It has every column of the Cisco table except
	/// Cisco_Device_Name, plus Is_Primary and the CALTETIX_ columns.
	/// </summary>
	public static class BulkImportCALTETIX3CPhone
	{
		/// <summary>
		/// Use this string for the table in queries. It matches the class name here, but that is
		/// not true of every table in this namespace.
		/// </summary>
		public const string TableName = "BulkImportCALTETIX3CPhone";

		/// <summary>
		/// Holds the same 31 names as Field, in declaration order. A column added to Field appears
		/// in no code that loops over Fields until it is added here as well.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.Import_Status,
			Field.Import_Process_Notes,
			Field.StandardSetTemplateGUID,
			Field.Standard_Directory_Number,
			Field.MAC_Address,
			Field.Button_Number,
			Field.Is_Primary,
			Field.SiteGUID,
			Field.OrganizationGUID,
			Field.SubscriberGUID,
			Field.CustomerCodeGUID,
			Field.AccountGUID,
			Field.Billing_Start_Date,
			Field.Billing_End_Date,
			Field.BuildingGUID,
			Field.Floor,
			Field.Room,
			Field.Jack,
			Field.CALTETIX_Address_First_Name,
			Field.CALTETIX_Address_Last_Name,
			Field.CALTETIX_User_Domain_Name,
			Field.CALTETIX_Address_Mailbox_Name,
			Field.CALTETIX_Port,
			Field.CALTETIX_Station_Name,
			Field.CALTETIX_Device_Name,
			Field.BulkImportProjectGUID,
			Field.BulkImportFileGUID,
			Field.ImportedRecordGUID,
			Field.ConfiguredSetGUID,
			Field.SystemDataChangeGUID,
		};

		/// <summary>
		/// The constants are const, so their values are copied into any assembly that uses them at
		/// build time. Changing a value therefore means rebuilding those callers.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String Import_Status = "Import_Status";
			public const String Import_Process_Notes = "Import_Process_Notes";
			public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
			public const String Standard_Directory_Number = "Standard_Directory_Number";
			public const String MAC_Address = "MAC_Address";
			public const String Button_Number = "Button_Number";
			/// <summary>
			/// The Cisco staging table has no column with this name.
			/// </summary>
			public const String Is_Primary = "Is_Primary";
			public const String SiteGUID = "SiteGUID";
			public const String OrganizationGUID = "OrganizationGUID";
			public const String SubscriberGUID = "SubscriberGUID";
			public const String CustomerCodeGUID = "CustomerCodeGUID";
			public const String AccountGUID = "AccountGUID";
			public const String Billing_Start_Date = "Billing_Start_Date";
			public const String Billing_End_Date = "Billing_End_Date";
			public const String BuildingGUID = "BuildingGUID";
			public const String Floor = "Floor";
			public const String Room = "Room";
			public const String Jack = "Jack";
			/// <summary>
			/// The seven CALTETIX_ columns come between Jack and the BulkImport GUID columns, both
			/// here and in Fields.
			/// </summary>
			public const String CALTETIX_Address_First_Name = "CALTETIX_Address_First_Name";
			public const String CALTETIX_Address_Last_Name = "CALTETIX_Address_Last_Name";
			public const String CALTETIX_User_Domain_Name = "CALTETIX_User_Domain_Name";
			public const String CALTETIX_Address_Mailbox_Name = "CALTETIX_Address_Mailbox_Name";
			public const String CALTETIX_Port = "CALTETIX_Port";
			public const String CALTETIX_Station_Name = "CALTETIX_Station_Name";
			public const String CALTETIX_Device_Name = "CALTETIX_Device_Name";
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String BulkImportFileGUID = "BulkImportFileGUID";
			public const String ImportedRecordGUID = "ImportedRecordGUID";
			public const String ConfiguredSetGUID = "ConfiguredSetGUID";
			public const String SystemDataChangeGUID = "SystemDataChangeGUID";
		}
	}
}
