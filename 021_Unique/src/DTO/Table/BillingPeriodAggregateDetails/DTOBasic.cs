/*
 * Maps one row of the BillingPeriodAggregate_Details table to DTOBasic with GUID as its key. Table
 * and column names are written as string literals in the attributes rather than read from
 * constants, so each column name appears twice per property and both copies must be edited
 * together. Nullable types (DateTime?, byte?, decimal?, Guid?) mark columns that can be empty,
 * while the plain value types always hold a value. Copy clones a row.
 */
using System;
using Unique.CoreBase.DTO;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingPeriodAggregateDetails
{
    /// <summary>
    /// Date Time Created: 4/21/2023
    /// Error Checking Level: None
    /// OS Platform: Windows
    /// Language: dotNet C-Sharp
    /// DB Platform: SQL Server
    /// DB Platform Version 2008 R2 or higher
    /// </summary>
    [DTOReflection.TableOrView("BillingPeriodAggregate_Details")]
    [Serializable()]
    [TableName("BillingPeriodAggregate_Details")]
    [PrimaryKey( "GUID" )]
    [ExplicitColumns]
    public class DTOBasic :
        IDTOBase,
        GUIDField
    {
        #region Data

        /// <summary>
        /// The literal "GUID" appears in both the class-level PrimaryKey attribute and both
        /// property attributes, so renaming the key means changing all of them.
        /// </summary>
        [DTOReflection.PrimaryKey, DTOReflection.Column("GUID")]
        [Column("GUID")]
        public Guid GUID { get; set; }

        [DTOReflection.Column( "BillingRunGUID" )]
        [Column( "BillingRunGUID" )]
        public Guid BillingRunGUID { get; set; }

        [DTOReflection.Column( "Customer_Code" )]
        [Column( "Customer_Code" )]
        public String CustomerCode { get; set; }

        /// <summary>
        /// Column names do not follow one pattern: "Item_Number_or_Name" becomes ItemNumberorName,
        /// and "ChargeType" further down has no underscore. Copy the exact database spelling rather
        /// than deriving it from the property name.
        /// </summary>
        [DTOReflection.Column( "Item_Number_or_Name" )]
        [Column( "Item_Number_or_Name" )]
        public String ItemNumberorName { get; set; }

        [DTOReflection.Column( "Invoice_Number" )]
        [Column( "Invoice_Number" )]
        public String InvoiceNumber { get; set; }

        [DTOReflection.Column( "Invoice_Date" )]
        [Column( "Invoice_Date" )]
        public DateTime? InvoiceDate { get; set; }

        /// <summary>
        /// ItemType is a nullable byte, unlike BillingActionType, CostType and ChargeType below,
        /// which are plain bytes and read 0 until assigned.
        /// </summary>
        [DTOReflection.Column( "Item_Type" )]
        [Column( "Item_Type" )]
        public byte? ItemType { get; set; }

        [DTOReflection.Column( "Call_Type" )]
        [Column( "Call_Type" )]
        public String CallType { get; set; }

        [DTOReflection.Column( "Vendor_Name" )]
        [Column( "Vendor_Name" )]
        public String VendorName { get; set; }

        [DTOReflection.Column( "Organization_Name" )]
        [Column( "Organization_Name" )]
        public String OrganizationName { get; set; }

        [DTOReflection.Column( "Tariff" )]
        [Column( "Tariff" )]
        public String Tariff { get; set; }

        /// <summary>
        /// TotalAmount is non-nullable and reads 0 until set, while the foreign-currency amount
        /// below can be null.
        /// </summary>
        [DTOReflection.Column( "Total_Amount" )]
        [Column( "Total_Amount" )]
        public decimal TotalAmount { get; set; }

        [DTOReflection.Column( "Has_Detail" )]
        [Column( "Has_Detail" )]
        public bool HasDetail { get; set; }

        [DTOReflection.Column( "VendorGUID" )]
        [Column( "VendorGUID" )]
        public Guid? VendorGUID { get; set; }

        [DTOReflection.Column( "OrganizationGUID" )]
        [Column( "OrganizationGUID" )]
        public Guid? OrganizationGUID { get; set; }

        [DTOReflection.Column( "CustomerCodeGUID" )]
        [Column( "CustomerCodeGUID" )]
        public Guid? CustomerCodeGUID { get; set; }

        [DTOReflection.Column( "Site" )]
        [Column( "Site" )]
        public String Site { get; set; }

        [DTOReflection.Column( "Funded_Program" )]
        [Column( "Funded_Program" )]
        public String FundedProgram { get; set; }

        [DTOReflection.Column( "Account_Number" )]
        [Column( "Account_Number" )]
        public String AccountNumber { get; set; }

        [DTOReflection.Column( "Exchange_Rate_Type" )]
        [Column( "Exchange_Rate_Type" )]
        public String ExchangeRateType { get; set; }

        [DTOReflection.Column( "Billing_Currency" )]
        [Column( "Billing_Currency" )]
        public String BillingCurrency { get; set; }

        [DTOReflection.Column( "Type_of_Service_ID" )]
        [Column( "Type_of_Service_ID" )]
        public String TypeofServiceID { get; set; }

        [DTOReflection.Column( "Billing_Action_Type" )]
        [Column( "Billing_Action_Type" )]
        public byte BillingActionType { get; set; }

        [DTOReflection.Column( "Cost_Type" )]
        [Column( "Cost_Type" )]
        public byte CostType { get; set; }

        [DTOReflection.Column( "ChargeType" )]
        [Column( "ChargeType" )]
        public byte ChargeType { get; set; }

        [DTOReflection.Column( "Is_Mission_Funded" )]
        [Column( "Is_Mission_Funded" )]
        public bool IsMissionFunded { get; set; }

        /// <summary>
        /// Nothing in this class computes or checks this amount against TotalAmount and
        /// ExchangeRate; the three values are stored independently.
        /// </summary>
        [DTOReflection.Column( "Foreign_Currency_Total_Amount" )]
        [Column( "Foreign_Currency_Total_Amount" )]
        public decimal? ForeignCurrencyTotalAmount { get; set; }

        [DTOReflection.Column( "Exchange_Rate" )]
        [Column( "Exchange_Rate" )]
        public decimal? ExchangeRate { get; set; }

        [DTOReflection.Column( "SiteGUID" )]
        [Column( "SiteGUID" )]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// The only link GUID that is non-nullable, so it reads Guid.Empty until assigned, while
        /// the other link GUIDs can be null.
        /// </summary>
        [DTOReflection.Column( "BillingFundedProgramGUID" )]
        [Column( "BillingFundedProgramGUID" )]
        public Guid BillingFundedProgramGUID { get; set; }

        [DTOReflection.Column( "FundedAccountAssocGUID" )]
        [Column( "FundedAccountAssocGUID" )]
        public Guid? FundedAccountAssocGUID { get; set; }

        [DTOReflection.Column( "BillingAccountGUID" )]
        [Column( "BillingAccountGUID" )]
        public Guid? BillingAccountGUID { get; set; }

        [DTOReflection.Column( "TypeOfServiceGUID" )]
        [Column( "TypeOfServiceGUID" )]
        public Guid? TypeOfServiceGUID { get; set; }

        [DTOReflection.Column( "VendorInvoiceGUID" )]
        [Column( "VendorInvoiceGUID" )]
        public Guid? VendorInvoiceGUID { get; set; }

        [DTOReflection.Column( "ExchangeRateTypeGUID" )]
        [Column( "ExchangeRateTypeGUID" )]
        public Guid? ExchangeRateTypeGUID { get; set; }

        [DTOReflection.Column( "CurrencyExchangeRateMainGUID" )]
        [Column( "CurrencyExchangeRateMainGUID" )]
        public Guid? CurrencyExchangeRateMainGUID { get; set; }

        [DTOReflection.Column( "CurrencyExchangeRateDetailGUID" )]
        [Column( "CurrencyExchangeRateDetailGUID" )]
        public Guid? CurrencyExchangeRateDetailGUID { get; set; }

        #endregion

        /// <summary>
        /// Every property is a value type, a nullable value type or an immutable string, so the
        /// shallow clone shares nothing mutable with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
