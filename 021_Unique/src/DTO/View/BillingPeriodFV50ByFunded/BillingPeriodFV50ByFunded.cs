/*
 * Maps rows of the BillingPeriodFV50ByFunded view, whose columns match the FB60 view except that
 * there is no Vendor_Name. This file declares no SchemaDef class, so column names are available
 * only through a SchemaName instance or the attribute literals. DTOBasic pairs reflection and
 * NPoco Column attributes on each property. Query inherits everything from CommonQuery<DTOBasic>.
 */
using System;
using Unique.CoreBase;
using Unique.Meta;

using Unique.Utilities.DTO.Reflection;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BillingPeriodFV50ByFunded
{
    //  Schema Asset
    //********************************************
    public class SchemaName
    {
        /// <summary>
        /// This literal also appears in the prefix of every Fn method and in both DTOBasic class
        /// attributes, so all of them must change together.
        /// </summary>
        public string TableOrViewName()
        {
            return "BillingPeriodFV50ByFunded";
        }

        /// <summary>
        /// FnBillingRunGUID(true) returns "BillingPeriodFV50ByFunded.BillingRunGUID" and otherwise
        /// returns "BillingRunGUID". Every Fn method below uses the same two-way pattern.
        /// </summary>
        public string FnBillingRunGUID(  bool includeTableName = false )
        {
            string fn = "BillingRunGUID";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnAccountNumber(  bool includeTableName = false )
        {
            string fn = "Account_Number";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnFundsCenter(  bool includeTableName = false )
        {
            string fn = "Funds_Center";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnFund(  bool includeTableName = false )
        {
            string fn = "Fund";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnFunctionalArea(  bool includeTableName = false )
        {
            string fn = "Functional_Area";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnFundedProgram(  bool includeTableName = false )
        {
            string fn = "Funded_Program";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnAdditionalFundInformation(  bool includeTableName = false )
        {
            string fn = "Additional_Fund_Information";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnFundedProgramGUID(  bool includeTableName = false )
        {
            string fn = "FundedProgramGUID";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnBillingAccountGUID(  bool includeTableName = false )
        {
            string fn = "BillingAccountGUID";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnExchangeRateType(  bool includeTableName = false )
        {
            string fn = "Exchange_Rate_Type";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnBillingCurrency(  bool includeTableName = false )
        {
            string fn = "Billing_Currency";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        /// <summary>
        /// The pending-charge and balance columns from here on map to nullable decimals on
        /// DTOBasic.
        /// </summary>
        public string FnPendingAccountCharges(  bool includeTableName = false )
        {
            string fn = "Pending_Account_Charges";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnPendingAccountForeignCurrencyCharges(  bool includeTableName = false )
        {
            string fn = "Pending_Account_Foreign_Currency_Charges";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnAvailableAllotment(  bool includeTableName = false )
        {
            string fn = "Available_Allotment";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnPendingFundedProgramCharges(  bool includeTableName = false )
        {
            string fn = "Pending_Funded_Program_Charges";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
        public string FnRemainingBalance(  bool includeTableName = false )
        {
            string fn = "Remaining_Balance";
            return ( includeTableName ) ? "BillingPeriodFV50ByFunded." + fn : fn;
        }
    } 
    //*****************************************

    //  DTO Asset 
    //****************************************
    [Serializable]
    [TableOrView( "BillingPeriodFV50ByFunded" )]
    [TableName( "BillingPeriodFV50ByFunded" )]
    [ExplicitColumns]
    public class DTOBasic :  IDTOBase
    {
        /// <summary>
        /// Non-nullable Guid: a DTOBasic built in code holds Guid.Empty here until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingRunGUID")]
        [Unique.Lib.NPoco.Column("BillingRunGUID")]    
        public Guid  BillingRunGUID             {get;set;} 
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
        /// FundedProgramGUID and BillingAccountGUID are non-nullable, so every row object carries
        /// both ids, and Guid.Empty is the value when none has been assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("FundedProgramGUID")]
        [Unique.Lib.NPoco.Column("FundedProgramGUID")]
        public Guid  FundedProgramGUID             {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid  BillingAccountGUID             {get;set;} 
        /// <summary>
        /// The currency settings are strings passed through unchanged.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Type")]
        [Unique.Lib.NPoco.Column("Exchange_Rate_Type")]
        public string  ExchangeRateType           {get;set;} 
        [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
        [Unique.Lib.NPoco.Column("Billing_Currency")]
        public string  BillingCurrency           {get;set;} 
        /// <summary>
        /// A null amount is not zero: null + 10m yields null under C# lifted operators, so totals
        /// need GetValueOrDefault() or an explicit null check.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Pending_Account_Charges")]
        [Unique.Lib.NPoco.Column("Pending_Account_Charges")]
        public decimal?  PendingAccountCharges           {get;set;} 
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
        /// RemainingBalance is read as stored and is not derived from the other amounts on this
        /// object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Remaining_Balance")]
        [Unique.Lib.NPoco.Column("Remaining_Balance")]
        public decimal?  RemainingBalance           {get;set;} 

        /// <summary>
        /// MemberwiseClone copies value-type and nullable fields and shares string references. The
        /// cast is needed because MemberwiseClone returns object.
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

} // End of namespace BillingPeriodFV50ByFunded
