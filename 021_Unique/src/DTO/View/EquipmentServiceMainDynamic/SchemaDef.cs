using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;

namespace Unique.DTO.View.EquipmentServiceMainDynamic
{
	/// <summary>
	/// These are const strings compiled into callers, so changing one needs those callers rebuilt.
	/// Each value must match the view column exactly.
	/// </summary>
	public class SchemaDef
	{
		public const string TableOrViewName = "EquipmentServiceMainDynamic";	// Table or view name
		public const string FdGUID = "GUID";// GUID         uniqueidentifier
		/// <summary>
		/// The column has a lower-case "or", as in "Equipment_or_Service_Name". The constant name
		/// drops the underscores, but the string must keep them.
		/// </summary>
		public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";// Equipment_or_Service_Name nvarchar
		public const string FdEquipmentServiceTypeGUID = "EquipmentServiceTypeGUID";// EquipmentServiceTypeGUID uniqueidentifier
		public const string FdOneTimeCost = "One_Time_Cost";// One_Time_Cost decimal
		public const string FdRecurringCost = "Recurring_Cost";// Recurring_Cost decimal
		/// <summary>
		/// The three billing policy columns are tinyint, so each holds 0 to 255.
		/// </summary>
		public const string FdZeroCostBillingPolicy = "Zero_Cost_Billing_Policy";// Zero_Cost_Billing_Policy tinyint
		public const string FdVendorImportChargeBillingPolicy = "Vendor_Import_Charge_Billing_Policy";// Vendor_Import_Charge_Billing_Policy tinyint
		public const string FdSystemChargeBillingPolicy = "System_Charge_Billing_Policy";// System_Charge_Billing_Policy tinyint
		public const string FdPartNumber = "Part_Number";// Part_Number    nvarchar
		public const string FdPartName = "Part_Name";// Part_Name      nvarchar
		public const string FdDescription = "Description";// Description   nvarchar
		public const string FdVendorGUID = "VendorGUID";// VendorGUID     uniqueidentifier
		public const string FdVendorEquipmentName = "Vendor_Equipment_Name";// Vendor_Equipment_Name nvarchar
		public const string FdServiceProviderGUID = "ServiceProviderGUID";// ServiceProviderGUID uniqueidentifier
		public const string FdManufacturerGUID = "ManufacturerGUID";// ManufacturerGUID uniqueidentifier
		public const string FdMediumSafetyStockLevel = "Medium_Safety_Stock_Level";// Medium_Safety_Stock_Level decimal
		public const string FdLowSafetyStockLevel = "Low_Safety_Stock_Level";// Low_Safety_Stock_Level decimal
		public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";// TypeOfServiceGUID uniqueidentifier
		public const string FdReportCategoryGUID = "ReportCategoryGUID";// ReportCategoryGUID uniqueidentifier
		public const string FdCategory = "Category";// Category       tinyint
		public const string FdNotes = "Notes";// Notes          nvarchar
		/// <summary>
		/// ES_Misc_1 to ES_Misc_5 keep their underscores in the strings even though the constant
		/// names drop them.
		/// </summary>
		public const string FdESMisc1 = "ES_Misc_1";// ES_Misc_1      nvarchar
		public const string FdESMisc2 = "ES_Misc_2";// ES_Misc_2      nvarchar
		public const string FdESMisc3 = "ES_Misc_3";// ES_Misc_3      nvarchar
		public const string FdESMisc4 = "ES_Misc_4";// ES_Misc_4      nvarchar
		public const string FdESMisc5 = "ES_Misc_5";// ES_Misc_5      nvarchar
	}

}
