/*
 * Holds the name of the BillingPeriodImportedCharges table and of each of its columns as string
 * constants. Code that builds queries or reads result rows can then refer to a column through a
 * field here instead of a literal. The class computes nothing; it only maps each constant to the
 * exact column text, underscores included. SchemaName returns the same names, one per method, but
 * keeps its own literals instead of reading these constants, so a renamed column has to be changed
 * in both classes for them to agree.
 */
using System.Data.SqlClient;
using System.Xml.Serialization;

namespace Unique.DTO.Table.BillingPeriodImportedCharges
{
    /// <summary>
    /// The class has only constants and no members to create, so callers use it through the class
    /// name. Because each value is a public const, it is copied into every calling assembly at
    /// compile time, and a changed value reaches those callers only after they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This is the table name without schema or brackets. SchemaName prefixes its qualified
        /// column names with this same text followed by a dot.
        /// </summary>
        public const string TableOrViewName = "BillingPeriodImportedCharges";
		 
        /// <summary>
        /// Values follow the table's spelling, not the constant names. Key and link columns such as
        /// this one and BillingRunGUID have no underscores, while descriptive columns have them, so
        /// FdItemNumberorName holds Item_Number_or_Name.
        /// </summary>
        public const string FdGUID = "GUID";    
        public const string FdBillingRunGUID = "BillingRunGUID";    
        public const string FdItemNumberorName = "Item_Number_or_Name";    
        public const string FdItemType = "Item_Type";    
        public const string FdCommercialNumber = "Commercial_Number";    
        public const string FdCallType = "Call_Type";    
        public const string FdCost = "Cost";    
        public const string FdForeignCurrencyCost = "Foreign_Currency_Cost";    
        public const string FdTariff = "Tariff";    
        public const string FdChargeDateandTime = "Charge_Date_and_Time";    
        /// <summary>
        /// ChargeType is a non-key column spelled without underscores, unlike Charge_Date_and_Time
        /// just above it.
        /// </summary>
        public const string FdChargeType = "ChargeType";    
        public const string FdSite = "Site";    
        public const string FdAccountNumber = "Account_Number";    
        public const string FdCustomerCode = "Customer_Code";    
        public const string FdFundedProgram = "Funded_Program";    
        public const string FdOrganizationName = "Organization_Name";    
        public const string FdOrganizationPath = "Organization_Path";    
        public const string FdSubscriberName = "Subscriber_Name";    
        public const string FdVendorName = "Vendor_Name";    
        public const string FdInvoiceNumber = "Invoice_Number";    
        public const string FdInvoiceDate = "Invoice_Date";    
        public const string FdCustomerNumber = "Customer_Number";    
        public const string FdExchangeRateType = "Exchange_Rate_Type";    
        public const string FdBillingCurrency = "Billing_Currency";    
        public const string FdExchangeRate = "Exchange_Rate";    
        public const string FdOrderNumber = "Order_Number";    
        public const string FdEquipmentName = "Equipment_Name";    
        public const string FdVendorEquipmentName = "Vendor_Equipment_Name";    
        public const string FdQuantity = "Quantity";    
        public const string FdIsMissionFunded = "Is_Mission_Funded";    
        /// <summary>
        /// Type_of_Service_ID and TypeOfServiceGUID, two lines down, are separate columns with
        /// different spelling and case.
        /// </summary>
        public const string FdTypeofServiceID = "Type_of_Service_ID";    
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";    
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";    
        public const string FdVendorGUID = "VendorGUID";    
        public const string FdOriginalCallChargeGUID = "OriginalCallChargeGUID";    
        public const string FdBillingAccountGUID = "BillingAccountGUID";    
        public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";    
        public const string FdOrganizationGUID = "OrganizationGUID";    
        public const string FdSiteGUID = "SiteGUID";    
        public const string FdSubscriberGUID = "SubscriberGUID";    
        public const string FdVendorImportFileGUID = "VendorImportFileGUID";    
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";    
        public const string FdRebilledBillingRunGUID = "RebilledBillingRunGUID";    
        public const string FdBillingFundedProgramGUID = "BillingFundedProgramGUID";    
        public const string FdCurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";    
        public const string FdExchangeRateTypeGUID = "ExchangeRateTypeGUID";    
        public const string FdCurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";    
        public const string FdBillingActionType = "BillingActionType";    
        /// <summary>
        /// The ten miscellaneous vendor columns differ only in their trailing number, from 1 to 10.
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
        public const string FdTransactionNumber = "Transaction_Number";    
		 
    }//Class
} //Namespace
