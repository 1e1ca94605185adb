/*
 * Names the BillingPeriodNumberAggregate table and its eighteen columns as constants that the
 * DTOBasic attributes read. Most column names split words with underscores, such as
 * FdItemNumberorName holding "Item_Number_or_Name". GUID-valued columns such as "BillingRunGUID"
 * and "VendorGUID" keep joined names.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillingPeriodNumberAggregate
{
	/// <summary>
	/// The schema definition of the basic data transfer object.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// As const values these are copied into every assembly that references them, so a change
		/// here takes effect there only after those assemblies are rebuilt.
		/// </summary>
		public const string TableOrViewName = "BillingPeriodNumberAggregate";
		public const string FdGUID = "GUID";
		public const string FdBillingRunGUID = "BillingRunGUID";
		public const string FdCustomerCode = "Customer_Code";
		public const string FdItemNumberorName = "Item_Number_or_Name";
		public const string FdInvoiceNumber = "Invoice_Number";
		public const string FdInvoiceDate = "Invoice_Date";
		public const string FdItemType = "Item_Type";
		public const string FdCallType = "Call_Type";
		public const string FdVendorName = "Vendor_Name";
		public const string FdOrganizationName = "Organization_Name";
		public const string FdDeviceType = "Device_Type";
		public const string FdPurchaseTrackingNumber = "Purchase_Tracking_Number";
		public const string FdTariff = "Tariff";
		public const string FdTotalAmount = "Total_Amount";
		public const string FdHasDetail = "Has_Detail";
		public const string FdVendorGUID = "VendorGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
	}
}
