/*
 * Holds the database names for the BillingPeriodAggregate table. SchemaDef keeps them as string
 * constants. SchemaName wraps each one in a method that returns the bare column name or, on
 * request, the name prefixed with the table. The constants feed the attributes on DTOBasic, and
 * SchemaName is the type argument that Query.GetHelper passes to InstanceTableQuery. Every column
 * method follows one pattern, so adding a column means adding a constant here, a method below and
 * an attributed property on DTOBasic.
 */
using System;

namespace Unique.DTO.Table.BillingPeriodAggregate {
    /// <summary>
    /// These are const because attribute arguments must be compile-time constants. The values are
    /// also copied into any assembly that uses them, so a changed name takes effect there only
    /// after that assembly is recompiled.
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// Serves both as the table name in the DTOBasic attributes and as the prefix that the Fn
        /// methods add.
        /// </summary>
        public const string TableOrViewName = "BillingPeriodAggregate";
        public const string FdGUID = "GUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdSite = "Site";
        /// <summary>
        /// Many database column names put underscores between words where the property names do
        /// not, so the property name alone does not give the column: FundedProgram maps to
        /// Funded_Program.
        /// </summary>
        public const string FdFundedProgram = "Funded_Program";
        public const string FdAccountNumber = "Account_Number";
        public const string FdCustomerCode = "Customer_Code";
        public const string FdVendorName = "Vendor_Name";
        public const string FdInvoiceNumber = "Invoice_Number";
        public const string FdExchangeRateType = "Exchange_Rate_Type";
        public const string FdBillingCurrency = "Billing_Currency";
        public const string FdOrganizationName = "Organization_Name";
        /// <summary>
        /// The column keeps a lowercase "of", matching the property TypeofServiceID, while the GUID
        /// column below is spelled TypeOfServiceGUID; each constant must be used with its own
        /// spelling.
        /// </summary>
        public const string FdTypeofServiceID = "Type_of_Service_ID";
        public const string FdCallType = "Call_Type";
        public const string FdBillingActionType = "Billing_Action_Type";
        public const string FdCostType = "Cost_Type";
        /// <summary>
        /// Unlike Cost_Type and Call_Type, this column name has no underscore.
        /// </summary>
        public const string FdChargeType = "ChargeType";
        public const string FdIsMissionFunded = "Is_Mission_Funded";
        public const string FdTotalAmount = "Total_Amount";
        public const string FdForeignCurrencyTotalAmount = "Foreign_Currency_Total_Amount";
        public const string FdExchangeRate = "Exchange_Rate";
        /// <summary>
        /// From here through SubscriberGUID, each column name is the same as its property name.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBillingFundedProgramGUID = "BillingFundedProgramGUID";
        public const string FdFundedAccountAssocGUID = "FundedAccountAssocGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdVendorGUID = "VendorGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
        public const string FdExchangeRateTypeGUID = "ExchangeRateTypeGUID";
        public const string FdCurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
        public const string FdCurrencyExchangeRateDetailGUID = "CurrencyExchangeRateDetailGUID";
        public const string FdValidated = "Validated";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// Validated_Date has an underscore, while its flag column Validated does not.
        /// </summary>
        public const string FdValidatedDate = "Validated_Date";
    }
    /// <summary>
    /// Holds no state, so any instance returns the same names.
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// Returns the constant unchanged; it is the same value the class-level attributes on
        /// DTOBasic use.
        /// </summary>
        public String TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// Returns the bare column name by default. With includeTableName true it prepends the
        /// table name and a dot, so FnGUID(true) gives "BillingPeriodAggregate.GUID". The name is
        /// not quoted or bracketed, so it is used exactly as written.
        /// </summary>
        public String FnGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdGUID;
            // Qualifying with the table name keeps the column unambiguous when another table in
            // the same query has a column of that name, such as GUID.
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnBillingRunGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdBillingRunGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// FnSite(true) gives "BillingPeriodAggregate.Site"; this text column's name needs no
        /// underscore.
        /// </summary>
        public String FnSite(bool includeTableName = false) {
            string fd = SchemaDef.FdSite;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// FnFundedProgram() gives "Funded_Program" and FnFundedProgram(true) gives
        /// "BillingPeriodAggregate.Funded_Program". The database spelling is returned, not the
        /// property name.
        /// </summary>
        public String FnFundedProgram(bool includeTableName = false) {
            string fd = SchemaDef.FdFundedProgram;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnAccountNumber(bool includeTableName = false) {
            string fd = SchemaDef.FdAccountNumber;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnCustomerCode(bool includeTableName = false) {
            string fd = SchemaDef.FdCustomerCode;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnVendorName(bool includeTableName = false) {
            string fd = SchemaDef.FdVendorName;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnInvoiceNumber(bool includeTableName = false) {
            string fd = SchemaDef.FdInvoiceNumber;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnExchangeRateType(bool includeTableName = false) {
            string fd = SchemaDef.FdExchangeRateType;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnBillingCurrency(bool includeTableName = false) {
            string fd = SchemaDef.FdBillingCurrency;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnOrganizationName(bool includeTableName = false) {
            string fd = SchemaDef.FdOrganizationName;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// Returns "Type_of_Service_ID", which differs from FnTypeOfServiceGUID's
        /// "TypeOfServiceGUID" in more than the suffix.
        /// </summary>
        public String FnTypeofServiceID(bool includeTableName = false) {
            string fd = SchemaDef.FdTypeofServiceID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnCallType(bool includeTableName = false) {
            string fd = SchemaDef.FdCallType;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnBillingActionType(bool includeTableName = false) {
            string fd = SchemaDef.FdBillingActionType;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnCostType(bool includeTableName = false) {
            string fd = SchemaDef.FdCostType;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// Returns "ChargeType", without the underscore that FnCostType's "Cost_Type" has.
        /// </summary>
        public String FnChargeType(bool includeTableName = false) {
            string fd = SchemaDef.FdChargeType;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnIsMissionFunded(bool includeTableName = false) {
            string fd = SchemaDef.FdIsMissionFunded;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnTotalAmount(bool includeTableName = false) {
            string fd = SchemaDef.FdTotalAmount;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// When includeTableName is true, each call builds a new concatenated string. Without it,
        /// the constant itself is returned.
        /// </summary>
        public String FnForeignCurrencyTotalAmount(bool includeTableName = false) {
            string fd = SchemaDef.FdForeignCurrencyTotalAmount;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnExchangeRate(bool includeTableName = false) {
            string fd = SchemaDef.FdExchangeRate;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnSiteGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdSiteGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// Here the column and property names agree, so FnBillingFundedProgramGUID(true) gives
        /// "BillingPeriodAggregate.BillingFundedProgramGUID".
        /// </summary>
        public String FnBillingFundedProgramGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdBillingFundedProgramGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnFundedAccountAssocGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdFundedAccountAssocGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnBillingAccountGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdBillingAccountGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnVendorGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdVendorGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnOrganizationGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdOrganizationGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnTypeOfServiceGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdTypeOfServiceGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnCustomerCodeGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdCustomerCodeGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnVendorInvoiceGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdVendorInvoiceGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnExchangeRateTypeGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdExchangeRateTypeGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnCurrencyExchangeRateMainGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdCurrencyExchangeRateMainGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnCurrencyExchangeRateDetailGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdCurrencyExchangeRateDetailGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// FnValidated returns "Validated" and FnValidatedDate below returns "Validated_Date", so
        /// the pair cannot be built from one shared stem.
        /// </summary>
        public String FnValidated(bool includeTableName = false) {
            string fd = SchemaDef.FdValidated;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        public String FnSubscriberGUID(bool includeTableName = false) {
            string fd = SchemaDef.FdSubscriberGUID;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
        /// <summary>
        /// This is the last name in SchemaDef; a new column's method would follow the same
        /// three-line pattern.
        /// </summary>
        public String FnValidatedDate(bool includeTableName = false) {
            string fd = SchemaDef.FdValidatedDate;
            if (includeTableName) fd = SchemaDef.TableOrViewName + "." + fd;
            return fd;
        }
    }
}
