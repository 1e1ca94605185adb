using System;
using Unique.Utilities;

namespace Unique.DTO
{
    namespace Table
    {
        namespace BillingPeriodAggregateDetails
        {
            /// <summary>
            /// Table and column names as compile-time constants, inlined into every caller, so
            /// changing one means rebuilding those callers. Each value is repeated as a literal in
            /// the matching SchemaName method, and both must change together.
            /// </summary>
            public class SchemaDef
            {
                /// <summary>
                /// The table name keeps its underscore while the namespace drops it. SQL must use
                /// this spelling.
                /// </summary>
                public const string TableOrViewName = "BillingPeriodAggregate_Details";
                public const string FdGUID = "GUID";
                public const string FdBillingRunGUID = "BillingRunGUID";
                /// <summary>
                /// Customer_Code holds the code text and CustomerCodeGUID the record reference.
                /// They are separate columns and can be queried independently.
                /// </summary>
                public const string FdCustomerCode = "Customer_Code";
                public const string FdItemNumberorName = "Item_Number_or_Name";
                public const string FdInvoiceNumber = "Invoice_Number";
                public const string FdInvoiceDate = "Invoice_Date";
                public const string FdItemType = "Item_Type";
                public const string FdCallType = "Call_Type";
                public const string FdVendorName = "Vendor_Name";
                public const string FdOrganizationName = "Organization_Name";
                public const string FdTariff = "Tariff";
                public const string FdTotalAmount = "Total_Amount";
                public const string FdHasDetail = "Has_Detail";
                public const string FdVendorGUID = "VendorGUID";
                public const string FdOrganizationGUID = "OrganizationGUID";
                public const string FdCustomerCodeGUID = "CustomerCodeGUID";
                public const string FdSite = "Site";
                public const string FdFundedProgram = "Funded_Program";
                public const string FdAccountNumber = "Account_Number";
                public const string FdExchangeRateType = "Exchange_Rate_Type";
                public const string FdBillingCurrency = "Billing_Currency";
                /// <summary>
                /// Spelled with lowercase "of" and underscores, while FdTypeOfServiceGUID uses "Of"
                /// and none. Copy each spelling exactly, because under a case-sensitive collation
                /// the database treats the variants as different names.
                /// </summary>
                public const string FdTypeofServiceID = "Type_of_Service_ID";
                public const string FdBillingActionType = "Billing_Action_Type";
                public const string FdCostType = "Cost_Type";
                /// <summary>
                /// ChargeType has no underscore, unlike Cost_Type and Billing_Action_Type beside
                /// it.
                /// </summary>
                public const string FdChargeType = "ChargeType";
                public const string FdIsMissionFunded = "Is_Mission_Funded";
                public const string FdForeignCurrencyTotalAmount = "Foreign_Currency_Total_Amount";
                public const string FdExchangeRate = "Exchange_Rate";
                /// <summary>
                /// From here on the reference columns run their words together without underscores,
                /// while the value columns they relate to, such as Site and Funded_Program, use
                /// underscores.
                /// </summary>
                public const string FdSiteGUID = "SiteGUID";
                public const string FdBillingFundedProgramGUID = "BillingFundedProgramGUID";
                public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
                public const string FdBillingAccountGUID = "BillingAccountGUID";
                public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
                public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
                public const string FdExchangeRateTypeGUID = "ExchangeRateTypeGUID";
                public const string FdCurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
                public const string FdCurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
            }

            // More commonly-used table/view definitions. If you need more custom ones, you must define an alternate FlName.
            public class SchemaName
            {
                /// <summary>
                /// Returns the Table or View Name
                /// </summary>
                public string TableOrViewName()
                {
                    // Same text as SchemaDef.TableOrViewName and as the prefix in every local
                    // function below. Renaming the table means changing all of them.
                    return "BillingPeriodAggregate_Details";
                }

                /// <summary>
                /// Specification
                /// 
                /// CSV Export Test Unique Guid
                /// </summary>
                public string FnGUID(bool includeTableName = false)
                {
                    // With includeTableName true this gives "BillingPeriodAggregate_Details.GUID";
                    // with the default false it gives "GUID". No quoting is added.
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // GUID is also a column of BillingPeriodEmail and
                    // BillingPeriodImportedTransfer. In a join with either of them the bare name
                    // is ambiguous, so pass true.
                    return ConditionalTableName("GUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// BillingRunGUID Unique Guid
                /// </summary>
                public string FnBillingRunGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // BillingRunGUID also appears in BillingPeriodImportedTransfer, so qualify it
                    // when both tables share a query.
                    return ConditionalTableName("BillingRunGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Customer Code value
                /// </summary>
                public string FnCustomerCode(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // Qualified form is "BillingPeriodAggregate_Details.Customer_Code".
                    return ConditionalTableName("Customer_Code");
                }

                /// <summary>
                /// Specification
                /// 
                /// This is the revenue line item type or business function for either fixed or variable charges like Circuit, Service, Usage, Device, Member, Calling Card, Conference, Service Center, Credit, Voucher
                /// </summary>
                public string FnItemNumberorName(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // Item_Number_or_Name has the same name in BillingPeriodImportedTransfer, so
                    // qualify it in joins between the two.
                    return ConditionalTableName("Item_Number_or_Name");
                }

                /// <summary>
                /// Specification
                /// 
                /// Invoice number for the entire invoice
                /// </summary>
                public string FnInvoiceNumber(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Invoice_Number");
                }

                /// <summary>
                /// Specification
                /// 
                /// Invoice Date is the date of the entire invoice
                /// </summary>
                public string FnInvoiceDate(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Invoice_Date");
                }

                /// <summary>
                /// Specification
                /// 
                /// Item_Type is one of the following values:
                /// 
                /// Fixed;
                /// 
                /// Usage;
                /// 
                /// Credit
                /// </summary>
                public string FnItemType(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Item_Type");
                }

                /// <summary>
                /// Specification
                /// 
                /// Value
                /// </summary>
                public string FnCallType(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // Call_Type is shared by name with BillingPeriodImportedTransfer, so qualify
                    // it when both tables are present.
                    return ConditionalTableName("Call_Type");
                }

                /// <summary>
                /// Specification
                /// 
                /// Vendor Name is the name of the Vendor
                /// </summary>
                public string FnVendorName(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Vendor_Name");
                }

                /// <summary>
                /// Specification
                /// 
                /// Organization_Name provided in the bill
                /// </summary>
                public string FnOrganizationName(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Organization_Name");
                }

                /// <summary>
                /// Specification
                /// 
                /// Tariff if applicable to the item in the bill
                /// </summary>
                public string FnTariff(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Tariff");
                }

                /// <summary>
                /// Specification
                /// 
                /// Total Amount for item within Customer Code and Account Number
                /// </summary>
                public string FnTotalAmount(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // The amount column here is Total_Amount, while BillingPeriodImportedTransfer
                    // calls its amount Cost. The names do not line up across the two tables.
                    return ConditionalTableName("Total_Amount");
                }

                /// <summary>
                /// Specification
                /// 
                /// Has_Detail.
                /// 
                /// 0 = No Detail Exists
                /// 
                /// 1 = Detail Exists
                /// </summary>
                public string FnHasDetail(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Has_Detail");
                }

                /// <summary>
                /// Specification
                /// 
                /// VendorGUID Unique Guid
                /// </summary>
                public string FnVendorGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("VendorGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Organization_GUID.
                /// 
                /// OrganizationGUID Identifier for Organization associated to invoice in this row.
                /// </summary>
                public string FnOrganizationGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("OrganizationGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// CustomerCodeGUID
                /// 
                /// Internal reference identifier for the Customer Code within all private datasets
                /// 
                /// This is the API's link between a Vendor's Customer Code/Client Code value and a Customer Code record.
                /// </summary>
                public string FnCustomerCodeGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // CustomerCodeGUID also exists in BillingPeriodEmail. A query joining the two
                    // needs the qualified form.
                    return ConditionalTableName("CustomerCodeGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Site ← Site Name value
                /// 
                /// SiteGUID ← relationship to Site where the user's Site name and the file's Site name are a match
                /// </summary>
                public string FnSite(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Site");
                }

                /// <summary>
                /// Specification
                /// 
                /// Funded_Program ← BillingFundedProgramGUID relationship between provided Funded_Program and the stored Funded_Program where the user's Funded_Program name and the file's Funded_Program name are a match
                /// </summary>
                public string FnFundedProgram(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Funded_Program");
                }

                /// <summary>
                /// Specification
                /// 
                /// Account_Number ← FundedAccountAssocGUID relationship between provided Account_Number and the stored Account_Number where the user's Account_Number name and the file's Account_Number name are a match
                /// </summary>
                public string FnAccountNumber(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Account_Number");
                }

                /// <summary>
                /// Specification
                /// 
                /// @Deprecated.
                /// 
                /// Whichever Billing Period object is in a locked state exposes the appropriate Exchange Rate Type record for all lines of that Billing Period
                /// </summary>
                public string FnExchangeRateType(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Exchange_Rate_Type");
                }

                /// <summary>
                /// Specification
                /// 
                /// @Deprecated.
                /// 
                /// Whichever Billing Period object is in a locked state exposes the appropriate Billing Currency record for all lines of that Billing Period
                /// </summary>
                public string FnBillingCurrency(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Billing_Currency");
                }

                /// <summary>
                /// Specification
                /// 
                /// Type_of_Service_ID ← Type_of_Service_Name value
                /// 
                /// TypeofServiceGUID ← relationship between Type_of_Service_ID and the stored Type of Service where the user's Type_of_Service_Name name and the file's Type_of_Service_Name name are a match
                /// </summary>
                public string FnTypeofServiceID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // Returns "Type_of_Service_ID" with lowercase "of"; the matching reference
                    // column further down is spelled differently.
                    return ConditionalTableName("Type_of_Service_ID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Billing_Action_Type ← Not reported
                /// </summary>
                public string FnBillingActionType(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Billing_Action_Type");
                }

                /// <summary>
                /// Specification
                /// 
                /// Cost_Type ← Not reported
                /// </summary>
                public string FnCostType(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Cost_Type");
                }

                /// <summary>
                /// The column name has no underscore, so this returns "ChargeType", or
                /// "BillingPeriodAggregate_Details.ChargeType" when qualified.
                /// </summary>
                public string FnChargeType(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("ChargeType");
                }

                /// <summary>
                /// Specification
                /// 
                /// Is_Mission_Funded
                /// 
                /// This field signifies whether this charge is mission funded or not.
                /// 
                /// 0 = Not mission funded
                /// 
                /// 1 = Mission funded
                /// 
                /// If NULL, then not mission funded
                /// </summary>
                public string FnIsMissionFunded(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Is_Mission_Funded");
                }

                /// <summary>
                /// Specification
                /// 
                /// Foreign Currency Total Amount
                /// </summary>
                public string FnForeignCurrencyTotalAmount(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // The imported-transfer table names its counterpart Foreign_Currency_Cost, so
                    // the two cannot be joined or copied by name.
                    return ConditionalTableName("Foreign_Currency_Total_Amount");
                }

                /// <summary>
                /// Specification
                /// 
                /// Exchange Rate
                /// </summary>
                public string FnExchangeRate(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("Exchange_Rate");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnSiteGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("SiteGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnBillingFundedProgramGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("BillingFundedProgramGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnFundedAccountAssocGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("FundedAccountAssocGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnBillingAccountGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("BillingAccountGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnTypeOfServiceGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    // Returns "TypeOfServiceGUID" with capital "Of", unlike "Type_of_Service_ID".
                    // Under a case-sensitive collation the spelling must match exactly.
                    return ConditionalTableName("TypeOfServiceGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnVendorInvoiceGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("VendorInvoiceGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnExchangeRateTypeGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("ExchangeRateTypeGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnCurrencyExchangeRateMainGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("CurrencyExchangeRateMainGUID");
                }

                /// <summary>
                /// Specification
                /// 
                /// Internal identifier
                /// </summary>
                public string FnCurrencyExchangeRateDetailGUID(bool includeTableName = false)
                {
                    string ConditionalTableName(string columnName) => includeTableName ? $"BillingPeriodAggregate_Details.{columnName}" : columnName;

                    return ConditionalTableName("CurrencyExchangeRateDetailGUID");
                }
            }
        }
    }
}
