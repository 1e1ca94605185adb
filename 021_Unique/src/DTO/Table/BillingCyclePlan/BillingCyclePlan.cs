/*
 * Maps the BillingCyclePlan table, keyed by GUID, to DTOBasic with a sequence number, four dates
 * and an account type. SchemaDef holds the column names, and SchemaName returns them bare or
 * prefixed with the table name. Compare.IsMatch tests two rows on all seven columns, and
 * Query.GetHelper supplies an InstanceTableQuery over DTOBasic and SchemaName. Nothing here checks
 * that the dates are in order; FromDate, ToDate, BillingDate and DueDate are stored and compared
 * as given.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
#pragma warning disable 0169

namespace Unique.DTO.Table.BillingCyclePlan
{
    public class SchemaDef
    {
        public const String TableOrViewName = "BillingCyclePlan";
        public const String FdGUID = "GUID";
        public const String FdSequence = "Sequence";
        public const String FdFromDate = "From_Date";
        public const String FdToDate = "To_Date";
        public const String FdBillingDate = "Billing_Date";
        public const String FdDueDate = "Due_Date";
        public const String FdAccountType = "Account_Type";
    }

    /// <summary>
    /// Example: FnFromDate() gives "From_Date" and FnFromDate(true) gives
    /// "BillingCyclePlan.From_Date".
    /// </summary>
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
        
        public String FnSequence(bool includeTableName=false)
        {
            var res = SchemaDef.FdSequence;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnFromDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdFromDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnToDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdToDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnBillingDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdBillingDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnDueDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdDueDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnAccountType(bool includeTableName=false)
        {
            var res = SchemaDef.FdAccountType;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
    }

#region DTO Class

    /// <summary>
    /// The NPoco and reflection attributes name the same table and columns with repeated literals,
    /// so a column rename has to touch SchemaDef and both Column attributes.
    /// </summary>
    [Serializable ()]
    [TableOrViewAttribute ("BillingCyclePlan")]
    [TableName("BillingCyclePlan")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Sequence and AccountType are Byte, so they hold only 0 to 255. Assigning a larger int
        /// needs an explicit cast, and in an unchecked context that cast wraps, so 256 becomes 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Sequence")]
        [Unique.Lib.NPoco.Column("Sequence")]
        public Byte Sequence { get; set; }
        /// <summary>
        /// The four DateTime columns are non-nullable, so an unset one reads as DateTime.MinValue.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("From_Date")]
        [Unique.Lib.NPoco.Column("From_Date")]
        public DateTime FromDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("To_Date")]
        [Unique.Lib.NPoco.Column("To_Date")]
        public DateTime ToDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Billing_Date")]
        [Unique.Lib.NPoco.Column("Billing_Date")]
        public DateTime BillingDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public DateTime DueDate { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public Byte AccountType { get; set; }
#region helper method

        /// <summary>
        /// Shallow copy; every field here is a value type, so the copy is fully independent of the
        /// source.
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
        /// Compares all seven fields in declaration order and returns false at the first
        /// difference. DateTime fields compare by ticks and ignore Kind, so equal ticks marked
        /// Local and Utc count as equal. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            
            if(first.GUID != second.GUID)
                return false;
            if(first.Sequence != second.Sequence)
                return false;
            if(first.FromDate != second.FromDate)
                return false;
            if(first.ToDate != second.ToDate)
                return false;
            if(first.BillingDate != second.BillingDate)
                return false;
            if(first.DueDate != second.DueDate)
                return false;
            if(first.AccountType != second.AccountType)
                return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        // BillingCyclePlan instance helper
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
