/*
 * Holds the EquipmentServiceMain table name and its column names as string constants, with each Fd
 * field naming one column.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.EquipmentServiceMain
{
	#region Schema
	/// <summary>
	/// Has only const members, so it needs no instance. The values are copied into callers at
	/// compile time, so a changed name reaches another assembly only after that assembly is
	/// rebuilt.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This is the bare table name, with no schema prefix and no quoting.
		/// </summary>
		public const string TableOrViewName = "EquipmentServiceMain";
		
		public const string FdGUID = "GUID";
		public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";
		public const string FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";
		public const string FdOneTimeCost = "One_Time_Cost";
		public const string FdRecurringCost = "Recurring_Cost";
		public const string FdZeroCostBillingPolicy = "Zero_Cost_Billing_Policy";
		public const string FdVendorImportChargeBillingPolicy = "Vendor_Import_Charge_Billing_Policy";
		public const string FdSystemChargeBillingPolicy = "System_Charge_Billing_Policy";
		public const string FdPartNumber = "Part_Number";
		public const string FdPartName = "Part_Name";
		public const string FdDescription = "Description";
		public const string FdVendorGUID = "VendorGUID";
		public const string FdVendorEquipmentName = "Vendor_Equipment_Name";
		public const string FdServiceProviderGUID = "ServiceProviderGUID";
		public const string FdManufacturerGUID = "ManufacturerGUID";
		public const string FdAbbreviation = "Abbreviation";
		public const string FdMediumSafetyStockLevel = "Medium_Safety_Stock_Level";
		public const string FdLowSafetyStockLevel = "Low_Safety_Stock_Level";
		public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
		public const string FdReportCategoryGUID = "ReportCategoryGUID";
		public const string FdCategory = "Category";
		public const string FdNotes = "Notes";
		/// <summary>
		/// The ES_Misc columns are numbered 1 to 5, and the constant names drop the underscores
		/// from the column names.
		/// </summary>
		public const string FdESMisc1 = "ES_Misc_1";
		public const string FdESMisc2 = "ES_Misc_2";
		public const string FdESMisc3 = "ES_Misc_3";
		public const string FdESMisc4 = "ES_Misc_4";
		public const string FdESMisc5 = "ES_Misc_5";
	}
	#endregion
}
