/*
 * Describes the FundedProgramResolvedTransferSummary view in three forms. SchemaDef holds the
 * column names as constants, SchemaName returns the same names from methods with an optional view
 * prefix, and DTOBasic is the row object whose Column attributes bind each property to a column.
 * Query closes CommonQuery over DTOBasic. Each column string is written separately in every form,
 * so a rename must touch all of them.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FundedProgramResolvedTransferSummary
{
    public class SchemaDef
    {
        public const               string TableOrViewName                              = "FundedProgramResolvedTransferSummary"                   ;
        public const               string FdGUID                                       = "GUID"                                                   ;
        public const               string FdResolutionDate                             = "Resolution_Date"                                        ;
        public const               string FdTotalAccountResolvedCost                   = "Total_Account_Resolved_Cost"                            ;
        public const               string FdTotalAccountForeignCurrencyResolvedCost    = "Total_Account_Foreign_Currency_Resolved_Cost"           ;
    }
    public class SchemaName
    {
        /// <summary>
        /// Returns its own literal rather than reading SchemaDef.TableOrViewName, so both must be
        /// edited if the view is renamed.
        /// </summary>
        public string TableOrViewName()
        {
            return "FundedProgramResolvedTransferSummary";
        }
        /// <summary>
        /// FnGUID() gives GUID and FnGUID(true) gives FundedProgramResolvedTransferSummary.GUID.
        /// The prefixed form keeps the column unambiguous when another source in the same query has
        /// a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string result = "GUID";
            if (includeTableName)
            {
                result = "FundedProgramResolvedTransferSummary.GUID";
            }
            return result;
        }
        public string FnResolutionDate(bool includeTableName = false)
        {
            string result = "Resolution_Date";
            if (includeTableName)
            {
                result = "FundedProgramResolvedTransferSummary.Resolution_Date";
            }
            return result;
        }
        public string FnTotalAccountResolvedCost(bool includeTableName = false)
        {
            string result = "Total_Account_Resolved_Cost";
            if (includeTableName)
            {
                result = "FundedProgramResolvedTransferSummary.Total_Account_Resolved_Cost";
            }
            return result;
        }
        public string FnTotalAccountForeignCurrencyResolvedCost(bool includeTableName = false)
        {
            string result = "Total_Account_Foreign_Currency_Resolved_Cost";
            if (includeTableName)
            {
                result = "FundedProgramResolvedTransferSummary.Total_Account_Foreign_Currency_Resolved_Cost";
            }
            return result;
        }
    }


    /// <summary>
    /// ExplicitColumns, as in NPoco, maps only properties marked with a Column attribute, so a new
    /// property is read from the view only once it carries one.
    /// </summary>
    [Serializable]
    [TableOrView("FundedProgramResolvedTransferSummary")]
    [TableName("FundedProgramResolvedTransferSummary"), ExplicitColumns] 
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
         public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Resolution_Date")]
        [Unique.Lib.NPoco.Column("Resolution_Date")]
         public DateTime ResolutionDate { get; set; }

        /// <summary>
        /// Both totals are nullable, so a NULL in the view can be held as null rather than zero.
        /// GUID and ResolutionDate are non-nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_Account_Resolved_Cost")]
        [Unique.Lib.NPoco.Column("Total_Account_Resolved_Cost")]
         public decimal? TotalAccountResolvedCost { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Account_Foreign_Currency_Resolved_Cost")]
        [Unique.Lib.NPoco.Column("Total_Account_Foreign_Currency_Resolved_Cost")]
         public decimal? TotalAccountForeignCurrencyResolvedCost { get; set; }
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or nullable
        /// value type, so the copy shares no state with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }


    public class Query : CommonQuery<DTOBasic>
    {
    }
}
