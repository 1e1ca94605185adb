/*
 * Holds the name and the 24 columns of the Cisco phone staging table as constants, with Fields
 * giving them in declaration order. Every column here except Cisco_Device_Name has a column of the
 * same name in the CALTETIX3C staging table. Code that handles both tables can therefore share all
 * other column names and branch only on the device-name column.
 */
using System;

namespace Unique.Lib.Model.Constant
{
	public static class BulkImportCiscoPhone
	{
		/// <summary>
		/// Both the table name and the class name are BulkImportCiscoPhone.
		/// </summary>
		public const string TableName = "BulkImportCiscoPhone";

		/// <summary>
		/// Fields has 24 entries. Cisco_Device_Name is at index 6, right after MAC_Address, so
		/// positions from Button_Number onward are one higher than they would be without it.
		/// </summary>
		public static readonly String[] Fields = new String[]
		{
			Field.GUID,
			Field.Import_Status,
			Field.Import_Process_Notes,
			Field.StandardSetTemplateGUID,
			Field.Standard_Directory_Number,
			Field.MAC_Address,
			Field.Cisco_Device_Name,
			Field.Button_Number,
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
			Field.BulkImportProjectGUID,
			Field.BulkImportFileGUID,
			Field.ImportedRecordGUID,
			Field.ConfiguredSetGUID,
			Field.SystemDataChangeGUID,
		};

		/// <summary>
		/// Each value equals its identifier, and the constants are const, so callers compiled
		/// against them keep the old strings until they are rebuilt.
		/// </summary>
		public static class Field
		{
			public const String GUID = "GUID";
			public const String Import_Status = "Import_Status";
			public const String Import_Process_Notes = "Import_Process_Notes";
			public const String StandardSetTemplateGUID = "StandardSetTemplateGUID";
			public const String Standard_Directory_Number = "Standard_Directory_Number";
			public const String MAC_Address = "MAC_Address";
			/// <summary>
			/// This is the only column of this table with no namesake in the CALTETIX3C staging
			/// table.
			/// </summary>
			public const String Cisco_Device_Name = "Cisco_Device_Name";
			public const String Button_Number = "Button_Number";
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
			public const String BulkImportProjectGUID = "BulkImportProjectGUID";
			public const String BulkImportFileGUID = "BulkImportFileGUID";
			public const String ImportedRecordGUID = "ImportedRecordGUID";
			public const String ConfiguredSetGUID = "ConfiguredSetGUID";
			public const String SystemDataChangeGUID = "SystemDataChangeGUID";
		}
	}
}
