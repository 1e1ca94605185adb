/*
 * Maps rows of the BillingPeriodFB60ByFunded view. Each row ties a billing run, vendor and account
 * number to funding fields (funds center, fund, functional area, funded program), currency
 * settings and pending-charge and balance amounts. SchemaDef and SchemaName expose the same
 * seventeen column names, as constants and as optionally view-qualified strings. DTOBasic maps
 * each column through both Column attribute sets. The view name literal is repeated in SchemaDef,
 * SchemaName's TableOrViewName, every Fn prefix and the two class attributes, so renaming means
 * changing all of them. Query adds nothing to CommonQuery<DTOBasic>.
 */
using System;
using Unique.CoreBase;
using Unique.Meta;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingPeriodFB60ByFunded
{
    //*****************************************
    public class SchemaDef
    { 
        public const string TableOrViewName = "BillingPeriodFB60ByFunded";
        /// <summary>
        /// There is no plain GUID column, and DTOBasic implements only IDTOBase, not GUIDField;
        /// BillingRunGUID is the first Guid column.
        /// </summary>
        public const string FdBillingRunGUID = "BillingRunGUID";
        public const string FdVendorName = "Vendor_Name";
        public const string FdAccountNumber = "Account_Number";
        public const string FdFundsCenter = "Funds_Center";
        public const string FdFund = "Fund";
        public const string FdFunctionalArea = "Functional_Area";
        public const string FdFundedProgram = "Funded_Program";
        public const string FdAdditionalFundInformation = "Additional_Fund_Information";
        public const string FdFundedProgramGUID = "FundedProgramGUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdExchangeRateType = "Exchange_Rate_Type";
        public const string FdBillingCurrency = "Billing_Currency";
        /// <summary>
        /// The five amount columns from here down map to decimal? properties on DTOBasic, so a null
        /// in the row is kept as null rather than zero.
        /// </summary>
        public const string FdPendingAccountCharges = "Pending_Account_Charges";
        public const string FdPendingAccountForeignCurrencyCharges = "Pending_Account_Foreign_Currency_Charges";
        public const string FdAvailableAllotment = "Available_Allotment";
        public const string FdPendingFundedProgramCharges = "Pending_Funded_Program_Charges";
        public const string FdRemainingBalance = "Remaining_Balance";
    }

    //  Schema Asset
    //********************************************
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal as SchemaDef.TableOrViewName. SchemaName gives no way to alias
        /// the view, so qualified names always use the full view name.
        /// </summary>
        public string TableOrViewName()
        {
            return "BillingPeriodFB60ByFunded";
        }

        /// <summary>
        /// FnBillingRunGUID(true) gives "BillingPeriodFB60ByFunded.BillingRunGUID", and with the
        /// default false it gives "BillingRunGUID".
        /// </summary>
        public string FnBillingRunGUID(  bool includeTableName = false )
        {
            string fn = "BillingRunGUID";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnVendorName(  bool includeTableName = false )
        {
            string fn = "Vendor_Name";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnAccountNumber(  bool includeTableName = false )
        {
            string fn = "Account_Number";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnFundsCenter(  bool includeTableName = false )
        {
            string fn = "Funds_Center";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        /// <summary>
        /// The Fund column name has no underscore, so the result is "Fund" or
        /// "BillingPeriodFB60ByFunded.Fund".
        /// </summary>
        public string FnFund(  bool includeTableName = false )
        {
            string fn = "Fund";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnFunctionalArea(  bool includeTableName = false )
        {
            string fn = "Functional_Area";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnFundedProgram(  bool includeTableName = false )
        {
            string fn = "Funded_Program";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnAdditionalFundInformation(  bool includeTableName = false )
        {
            string fn = "Additional_Fund_Information";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnFundedProgramGUID(  bool includeTableName = false )
        {
            string fn = "FundedProgramGUID";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnBillingAccountGUID(  bool includeTableName = false )
        {
            string fn = "BillingAccountGUID";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnExchangeRateType(  bool includeTableName = false )
        {
            string fn = "Exchange_Rate_Type";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnBillingCurrency(  bool includeTableName = false )
        {
            string fn = "Billing_Currency";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        /// <summary>
        /// Charges from this column and the foreign-currency charges from the next are separate
        /// columns, and this class does no conversion between them.
        /// </summary>
        public string FnPendingAccountCharges(  bool includeTableName = false )
        {
            string fn = "Pending_Account_Charges";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnPendingAccountForeignCurrencyCharges(  bool includeTableName = false )
        {
            string fn = "Pending_Account_Foreign_Currency_Charges";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnAvailableAllotment(  bool includeTableName = false )
        {
            string fn = "Available_Allotment";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnPendingFundedProgramCharges(  bool includeTableName = false )
        {
            string fn = "Pending_Funded_Program_Charges";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        public string FnRemainingBalance(  bool includeTableName = false )
        {
            string fn = "Remaining_Balance";
            return ( includeTableName ) ? "BillingPeriodFB60ByFunded." + fn : fn;
        }
        
    } // End of class SchemaName
    //*****************************************

    //  DTO Asset 
    //****************************************
    
    [Serializable]
    [TableOrView( "BillingPeriodFB60ByFunded" )]
    [TableName( "BillingPeriodFB60ByFunded" )]
    [ExplicitColumns]
    public class DTOBasic :  IDTOBase
    {
        /// <summary>
        /// BillingRunGUID is a non-nullable Guid, so a DTOBasic built in code holds Guid.Empty here
        /// until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        [Unique.Lib.NPoco.Column("BillingRunGUID")]    
        public Guid  BillingRunGUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Name")]
        public string  VendorName           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string  AccountNumber           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Funds_Center")]
        [Unique.Lib.NPoco.Column("Funds_Center")]
        public string  FundsCenter           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Fund")]
        [Unique.Lib.NPoco.Column("Fund")]
        public string  Fund           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Functional_Area")]
        [Unique.Lib.NPoco.Column("Functional_Area")]
        public string  FunctionalArea           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
        [Unique.Lib.NPoco.Column("Funded_Program")]
        public string  FundedProgram           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Additional_Fund_Information")]
        [Unique.Lib.NPoco.Column("Additional_Fund_Information")]
        public string  AdditionalFundInformation           {get;set;} 
        /// <summary>
        /// FundedProgramGUID and BillingAccountGUID are non-nullable in this view, unlike the
        /// nullable link Guids in other billing period views.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("FundedProgramGUID")]
        [Unique.Lib.NPoco.Column("FundedProgramGUID")]
        public Guid  FundedProgramGUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid  BillingAccountGUID             {get;set;} 
        /// <summary>
        /// ExchangeRateType and BillingCurrency are free strings; no enumeration or validation is
        /// applied here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Type")]
        [Unique.Lib.NPoco.Column("Exchange_Rate_Type")]
        public string  ExchangeRateType           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
        [Unique.Lib.NPoco.Column("Billing_Currency")]
        public string  BillingCurrency           {get;set;} 
        /// <summary>
        /// decimal? keeps a missing amount apart from zero. C# lifted arithmetic spreads null: with
        /// PendingAccountCharges null, 5m + PendingAccountCharges is null, not 5. Use
        /// GetValueOrDefault() when totalling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Pending_Account_Charges")]
        [Unique.Lib.NPoco.Column("Pending_Account_Charges")]
        public decimal?  PendingAccountCharges           {get;set;} 
        /// <summary>
        /// This amount is held next to PendingAccountCharges, and the DTO applies no exchange rate
        /// to relate the two.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Pending_Account_Foreign_Currency_Charges")]
        [Unique.Lib.NPoco.Column("Pending_Account_Foreign_Currency_Charges")]
        public decimal?  PendingAccountForeignCurrencyCharges           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Available_Allotment")]
        [Unique.Lib.NPoco.Column("Available_Allotment")]
        public decimal?  AvailableAllotment           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Pending_Funded_Program_Charges")]
        [Unique.Lib.NPoco.Column("Pending_Funded_Program_Charges")]
        public decimal?  PendingFundedProgramCharges           {get;set;} 
        /// <summary>
        /// RemainingBalance is whatever the view returned. Changing AvailableAllotment or the
        /// pending charges on this object does not recompute it.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Remaining_Balance")]
        [Unique.Lib.NPoco.Column("Remaining_Balance")]
        public decimal?  RemainingBalance           {get;set;} 

        /// <summary>
        /// Shallow copy: Guids and nullable decimals are copied by value and strings are shared, so
        /// the clone's properties can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy()
        { 
             return (DTOBasic)this.MemberwiseClone(); 
        }
    } // End of class DTOBasic

    //  Query Asset
    //********************************************
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    } // End of class Query
    //********************************************

} // End of namespace BillingPeriodFB60ByFunded
