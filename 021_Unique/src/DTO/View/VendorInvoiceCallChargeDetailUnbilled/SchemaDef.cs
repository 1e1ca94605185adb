/*
 * Holds the VendorInvoiceCallChargeDetailUnbilled view name and the exact text of its column names
 * as string constants, so queries and mappings can name columns without repeating literals. Each
 * one is a compile-time const, so code in other assemblies gets the text built in and must be
 * rebuilt after any value here changes.
 */
using Unique.Lib.NPoco;


namespace Unique.DTO.View.VendorInvoiceCallChargeDetailUnbilled
{
	public class SchemaDef
	{
		/// <summary>
		/// This is the view that every column constant below belongs to. It must match the database
		/// object exactly, because no quoting or schema prefix is added here.
		/// </summary>
		public const string TableOrViewName = "VendorInvoiceCallChargeDetailUnbilled";
		public const string FdGUID = "GUID";		
		/// <summary>
		/// Most column names put underscores between words, but the GUID key columns such as this
		/// one run the words together. Copy each string as written rather than deriving it from the
		/// constant name.
		/// </summary>
		public const string FdCallChargeGUID = "CallChargeGUID";		
		public const string FdVendorImportFileGUID = "VendorImportFileGUID";		
		public const string FdInvoiceNumber = "Invoice_Number";		
		public const string FdInvoiceDate = "Invoice_Date";		
		public const string FdVendorName = "Vendor_Name";		
		public const string FdCustomerNumber = "Customer_Number";		
		public const string FdItemNumberorName = "Item_Number_or_Name";		
		public const string FdCommercialNumber = "Commercial_Number";		
		public const string FdCallType = "Call_Type";		
		public const string FdTariff = "Tariff";		
		public const string FdChargeDateandTime = "Charge_Date_and_Time";		
		public const string FdCost = "Cost";		
		public const string FdForeignCurrencyCost = "Foreign_Currency_Cost";		
		public const string FdFileName = "File_Name";		
		public const string FdBillingRunCreationDate = "Billing_Run_Creation_Date";		
		public const string FdBillingStartDate = "Billing_Start_Date";		
		public const string FdBillingEndDate = "Billing_End_Date";		
		public const string FdSite = "Site";		
		public const string FdAccountNumber = "Account_Number";		
		public const string FdOrganizationName = "Organization_Name";		
		public const string FdOrganizationPath = "Organization_Path";		
		public const string FdSubscriberName = "Subscriber_Name";		
		public const string FdCustomerCode = "Customer_Code";		
		public const string FdFundedProgram = "Funded_Program";		
		public const string FdIsMissionFunded = "Is_Mission_Funded";		
		public const string FdTypeofServiceID = "Type_of_Service_ID";		
		/// <summary>
		/// Unlike its neighbours, such as Charge_Date_and_Time or Call_Type, this column has no
		/// underscore: it is ChargeType, not Charge_Type.
		/// </summary>
		public const string FdChargeType = "ChargeType";		
		public const string FdEquipmentName = "Equipment_Name";		
		public const string FdVendorEquipmentName = "Vendor_Equipment_Name";		
		public const string FdQuantity = "Quantity";		
		public const string FdBillingRunGUID = "BillingRunGUID";		
		public const string FdFundedProgramGUID = "FundedProgramGUID";		
		public const string FdBillingAccountGUID = "BillingAccountGUID";		
		public const string FdOrganizationGUID = "OrganizationGUID";		
		public const string FdSiteGUID = "SiteGUID";		
		public const string FdSubscriberGUID = "SubscriberGUID";		
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";		
		public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";		
		public const string FdVendorGUID = "VendorGUID";		
		/// <summary>
		/// Ten numbered columns, Vendor_Charge_Miscellaneous_1 through _10, are declared one by
		/// one. A further one needs its own constant added by hand.
		/// </summary>
		public const string FdVendorChargeMiscellaneous1 = "Vendor_Charge_Miscellaneous_1";		
		public const string FdVendorChargeMiscellaneous2 = "Vendor_Charge_Miscellaneous_2";		
		public const string FdVendorChargeMiscellaneous3 = "Vendor_Charge_Miscellaneous_3";		
		public const string FdVendorChargeMiscellaneous4 = "Vendor_Charge_Miscellaneous_4";		
		public const string FdVendorChargeMiscellaneous5 = "Vendor_Charge_Miscellaneous_5";		
		public const string FdVendorChargeMiscellaneous6 = "Vendor_Charge_Miscellaneous_6";		
		public const string FdVendorChargeMiscellaneous7 = "Vendor_Charge_Miscellaneous_7";		
		public const string FdVendorChargeMiscellaneous8 = "Vendor_Charge_Miscellaneous_8";		
		public const string FdVendorChargeMiscellaneous9 = "Vendor_Charge_Miscellaneous_9";		
		public const string FdVendorChargeMiscellaneous10 = "Vendor_Charge_Miscellaneous_10";		
	}
}
