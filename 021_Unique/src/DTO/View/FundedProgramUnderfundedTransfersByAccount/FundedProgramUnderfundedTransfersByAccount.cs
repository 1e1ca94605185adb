/*
 * Describes the FundedProgramUnderfundedTransfersByAccount view for the data layer. SchemaDef
 * names the view and its fifteen columns as constants, SchemaName returns the same names from
 * methods with an optional view prefix, and DTOBasic is the row object, with one property per
 * column bound by a pair of Column attributes. Query subclasses CommonQuery with DTOBasic as its
 * type argument and adds nothing, so all querying behaviour comes from that base. A column name is
 * written out separately in the constant, in the method's two literals and in both attributes, and
 * a rename has to change every copy.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FundedProgramUnderfundedTransfersByAccount
{
    /// <summary>
    /// Const values are compiled into callers, so a renamed column reaches other assemblies only
    /// when they are rebuilt. The order of constants matches the order of DTOBasic's properties.
    /// </summary>
    public class SchemaDef
    {
        public const               string TableOrViewName                              = "FundedProgramUnderfundedTransfersByAccount"             ;
        public const               string FdGUID                                       = "GUID"                                                   ;
        public const               string FdAccountNumber                              = "Account_Number"                                         ;
        public const               string FdBillingAccountGUID                         = "BillingAccountGUID"                                     ;
        public const               string FdTotalAccountTransferredCost                = "Total_Account_Transferred_Cost"                         ;
        public const               string FdTotalAccountForeignCurrencyTransferredCost = "Total_Account_Foreign_Currency_Transferred_Cost"        ;
        /// <summary>
        /// Transferred cost exists at two levels, account and funded program, each in a plain and a
        /// foreign-currency form. These four columns are easy to confuse because their names differ
        /// only in the Account or Funded_Program part.
        /// </summary>
        public const               string FdTotalFundedProgramForeignCurrencyTransferredCost = "Total_Funded_Program_Foreign_Currency_Transferred_Cost" ;
        public const               string FdAvailableAllotment                         = "Available_Allotment"                                    ;
        public const               string FdPendingFundedProgramCharges                = "Pending_Funded_Program_Charges"                         ;
        public const               string FdTotalFundedProgramTransferredCost           = "Total_Funded_Program_Transferred_Cost"                  ;
        public const               string FdRemainingBalance                           = "Remaining_Balance"                                      ;
        public const               string FdFundedProgram                              = "Funded_Program"                                         ;
        public const               string FdFundsCenter                                = "Funds_Center"                                           ;
        public const               string FdFund                                       = "Fund"                                                   ;
        public const               string FdFunctionalArea                             = "Functional_Area"                                        ;
        public const               string FdAdditionalFundInformation                  = "Additional_Fund_Information"                            ;
    }
    /// <summary>
    /// The methods are instance methods, so a caller needs an instance. The class holds no fields,
    /// so any instance returns the same strings, and each method carries its own literals instead
    /// of reading SchemaDef.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "FundedProgramUnderfundedTransfersByAccount";
        }
        /// <summary>
        /// FnGUID() gives GUID and FnGUID(true) gives
        /// FundedProgramUnderfundedTransfersByAccount.GUID. The qualified form is needed when this
        /// view is joined to another source that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.GUID";
            }
            return result;
        }
        public string FnAccountNumber(bool includeTableName = false)
        {
            string result = "Account_Number";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Account_Number";
            }
            return result;
        }
        /// <summary>
        /// The column is BillingAccountGUID with no underscores, unlike most names here. It is the
        /// same bare name the other billing-account views use, so in a join only the
        /// includeTableName form tells them apart.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string result = "BillingAccountGUID";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.BillingAccountGUID";
            }
            return result;
        }
        public string FnTotalAccountTransferredCost(bool includeTableName = false)
        {
            string result = "Total_Account_Transferred_Cost";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Total_Account_Transferred_Cost";
            }
            return result;
        }
        public string FnTotalAccountForeignCurrencyTransferredCost(bool includeTableName = false)
        {
            string result = "Total_Account_Foreign_Currency_Transferred_Cost";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Total_Account_Foreign_Currency_Transferred_Cost";
            }
            return result;
        }
        /// <summary>
        /// This is the funded-program-level foreign-currency total.
        /// FnTotalAccountForeignCurrencyTransferredCost is the account-level one, and choosing the
        /// wrong method still yields a valid column name.
        /// </summary>
        public string FnTotalFundedProgramForeignCurrencyTransferredCost(bool includeTableName = false)
        {
            string result = "Total_Funded_Program_Foreign_Currency_Transferred_Cost";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Total_Funded_Program_Foreign_Currency_Transferred_Cost";
            }
            return result;
        }
        public string FnAvailableAllotment(bool includeTableName = false)
        {
            string result = "Available_Allotment";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Available_Allotment";
            }
            return result;
        }
        public string FnPendingFundedProgramCharges(bool includeTableName = false)
        {
            string result = "Pending_Funded_Program_Charges";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Pending_Funded_Program_Charges";
            }
            return result;
        }
        /// <summary>
        /// This is the non-foreign-currency counterpart of
        /// FnTotalFundedProgramForeignCurrencyTransferredCost. It sits after the allotment and
        /// pending-charge methods rather than next to its pair.
        /// </summary>
        public string FnTotalFundedProgramTransferredCost(bool includeTableName = false)
        {
            string result = "Total_Funded_Program_Transferred_Cost";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Total_Funded_Program_Transferred_Cost";
            }
            return result;
        }
        public string FnRemainingBalance(bool includeTableName = false)
        {
            string result = "Remaining_Balance";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Remaining_Balance";
            }
            return result;
        }
        public string FnFundedProgram(bool includeTableName = false)
        {
            string result = "Funded_Program";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Funded_Program";
            }
            return result;
        }
        public string FnFundsCenter(bool includeTableName = false)
        {
            string result = "Funds_Center";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Funds_Center";
            }
            return result;
        }
        /// <summary>
        /// Fund is its own column, distinct from Funds_Center and Funded_Program despite the shared
        /// prefix. FnFund(true) gives FundedProgramUnderfundedTransfersByAccount.Fund.
        /// </summary>
        public string FnFund(bool includeTableName = false)
        {
            string result = "Fund";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Fund";
            }
            return result;
        }
        public string FnFunctionalArea(bool includeTableName = false)
        {
            string result = "Functional_Area";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Functional_Area";
            }
            return result;
        }
        public string FnAdditionalFundInformation(bool includeTableName = false)
        {
            string result = "Additional_Fund_Information";
            if (includeTableName)
            {
                result = "FundedProgramUnderfundedTransfersByAccount.Additional_Fund_Information";
            }
            return result;
        }
    }


    /// <summary>
    /// Serializable lets .NET runtime serializers accept the type. ExplicitColumns, as in NPoco,
    /// maps only properties that carry a Column attribute, so each new property needs one to be
    /// read from the view.
    /// </summary>
    [Serializable]
    [TableOrView("FundedProgramUnderfundedTransfersByAccount")]
    [TableName("FundedProgramUnderfundedTransfersByAccount"), ExplicitColumns] 
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
         public Guid GUID { get; set; }

        /// <summary>
        /// String is a reference type, so a NULL account number can be held as null without a
        /// nullable marker. The Guid and decimal columns need the ? suffix for that.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
         public string AccountNumber { get; set; }

        /// <summary>
        /// Non-nullable, unlike the nullable cost columns, so every row object carries a key value
        /// here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
         public Guid BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Account_Transferred_Cost")]
        [Unique.Lib.NPoco.Column("Total_Account_Transferred_Cost")]
         public decimal? TotalAccountTransferredCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Account_Foreign_Currency_Transferred_Cost")]
        [Unique.Lib.NPoco.Column("Total_Account_Foreign_Currency_Transferred_Cost")]
         public decimal? TotalAccountForeignCurrencyTransferredCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Funded_Program_Foreign_Currency_Transferred_Cost")]
        [Unique.Lib.NPoco.Column("Total_Funded_Program_Foreign_Currency_Transferred_Cost")]
         public decimal? TotalFundedProgramForeignCurrencyTransferredCost { get; set; }

        /// <summary>
        /// AvailableAllotment is the only non-nullable decimal. A new instance starts at 0m, which
        /// looks the same as a real zero, while the nullable totals start at null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Available_Allotment")]
        [Unique.Lib.NPoco.Column("Available_Allotment")]
         public decimal AvailableAllotment { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Pending_Funded_Program_Charges")]
        [Unique.Lib.NPoco.Column("Pending_Funded_Program_Charges")]
         public decimal? PendingFundedProgramCharges { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Funded_Program_Transferred_Cost")]
        [Unique.Lib.NPoco.Column("Total_Funded_Program_Transferred_Cost")]
         public decimal? TotalFundedProgramTransferredCost { get; set; }

        /// <summary>
        /// Being nullable, RemainingBalance combined with other values through C# lifted operators
        /// yields null whenever an operand is null. For example, AvailableAllotment -
        /// RemainingBalance is null when RemainingBalance is null, not equal to AvailableAllotment.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Remaining_Balance")]
        [Unique.Lib.NPoco.Column("Remaining_Balance")]
         public decimal? RemainingBalance { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
        [Unique.Lib.NPoco.Column("Funded_Program")]
         public string FundedProgram { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Funds_Center")]
        [Unique.Lib.NPoco.Column("Funds_Center")]
         public string FundsCenter { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Fund")]
        [Unique.Lib.NPoco.Column("Fund")]
         public string Fund { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Functional_Area")]
        [Unique.Lib.NPoco.Column("Functional_Area")]
         public string FunctionalArea { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Additional_Fund_Information")]
        [Unique.Lib.NPoco.Column("Additional_Fund_Information")]
         public string AdditionalFundInformation { get; set; }
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy. The properties are Guids, decimals, nullable
        /// decimals and strings, and strings cannot be altered in place, so setting a property on
        /// the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    /// <summary>
    /// Adds no members; every query operation comes from CommonQuery with DTOBasic as the row type.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
