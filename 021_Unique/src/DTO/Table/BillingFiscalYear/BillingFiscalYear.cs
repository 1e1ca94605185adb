/*
 * Maps the BillingFiscalYear table, keyed by GUID, to DTOBasic with a name, start and end dates
 * and an optional DefaultAccountGUID. SchemaDef and SchemaName provide the column names, bare or
 * qualified with "BillingFiscalYear.". Compare.IsMatch checks two rows across all five columns,
 * and Query.GetHelper returns an InstanceTableQuery built over DTOBasic and SchemaName. No code
 * here checks that the start date precedes the end date.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
#pragma warning disable 0169

namespace Unique.DTO.Table.BillingFiscalYear
{
    public class SchemaDef
    {
        public const String TableOrViewName = "BillingFiscalYear";
        public const String FdGUID = "GUID";
        public const String FdFiscalYearName = "Fiscal_Year_Name";
        public const String FdFiscalYearStartDate = "Fiscal_Year_Start_Date";
        public const String FdFiscalYearEndDate = "Fiscal_Year_End_Date";
        public const String FdDefaultAccountGUID = "DefaultAccountGUID";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
   
        public String FnGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdGUID;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnFiscalYearName(bool includeTableName=false)
        {
            var res = SchemaDef.FdFiscalYearName;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnFiscalYearStartDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdFiscalYearStartDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnFiscalYearEndDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdFiscalYearEndDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        /// <summary>
        /// Yields "DefaultAccountGUID" or "BillingFiscalYear.DefaultAccountGUID". Unlike this
        /// table's other multi-word names it has no underscores, so it cannot be derived from the
        /// property name by one rule.
        /// </summary>
        public String FnDefaultAccountGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdDefaultAccountGUID;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
    }

#region DTO Class

    [Serializable ()]
    [TableOrViewAttribute ("BillingFiscalYear")]
    [TableName("BillingFiscalYear")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
        [Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
        public String FiscalYearName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Start_Date")]
        [Unique.Lib.NPoco.Column("Fiscal_Year_Start_Date")]
        public DateTime FiscalYearStartDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_End_Date")]
        [Unique.Lib.NPoco.Column("Fiscal_Year_End_Date")]
        public DateTime FiscalYearEndDate { get; set; }
        /// <summary>
        /// Guid? is the only nullable column here, so null marks a missing value. The GUID key is a
        /// plain Guid and reads as Guid.Empty when unset.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DefaultAccountGUID")]
        [Unique.Lib.NPoco.Column("DefaultAccountGUID")]
        public Guid?  DefaultAccountGUID { get; set; }
#region helper method

        /// <summary>
        /// Shallow copy: the name string is shared but cannot change in place, and the nullable
        /// Guid is a value type, so changes to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
#endregion
        
    }

#endregion

    
    public class Compare
    {
        /// <summary>
        /// Returns false at the first mismatch. DefaultAccountGUID uses the lifted Guid? operator:
        /// two nulls are equal, and null differs from any Guid, Guid.Empty included. FiscalYearName
        /// compares ordinally and case-sensitively, and a null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            
            if(first.GUID != second.GUID)
                return false;
            if(first.FiscalYearName != second.FiscalYearName)
                return false;
            if(first.FiscalYearStartDate != second.FiscalYearStartDate)
                return false;
            if(first.FiscalYearEndDate != second.FiscalYearEndDate)
                return false;
            if(first.DefaultAccountGUID != second.DefaultAccountGUID)
                return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        // BillingFiscalYear instance helper
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
