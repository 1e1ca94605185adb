/*
 * Maps BillingCycleHistoryDetail, a table whose rows pair a BillingCycleHistoryGUID with a
 * BilledHistoryGUID and carry nothing else, to DTOBasic. SchemaName supplies the two column names,
 * bare or table-qualified. Compare.IsMatch checks both keys, and Query.GetHelper returns an
 * InstanceTableQuery over DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
#pragma warning disable 0169

namespace Unique.DTO.Table.BillingCycleHistoryDetail
{
    public class SchemaDef
    {
        public const String TableOrViewName = "BillingCycleHistoryDetail";
        public const String FdBillingCycleHistoryGUID = "BillingCycleHistoryGUID";
        public const String FdBilledHistoryGUID = "BilledHistoryGUID";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
   
        public String FnBillingCycleHistoryGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdBillingCycleHistoryGUID;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnBilledHistoryGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
    }

#region DTO Class

    /// <summary>
    /// The key is composite: both columns are listed in one comma-separated string, in the opposite
    /// order to the property declarations below, and each property also carries the reflection
    /// PrimaryKey marker.
    /// </summary>
    [Serializable ()]
    [TableOrViewAttribute ("BillingCycleHistoryDetail")]
    [TableName("BillingCycleHistoryDetail")]
    [Unique.Lib.NPoco.PrimaryKey("BilledHistoryGUID,BillingCycleHistoryGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Both key fields are non-nullable Guid, so an unset one is Guid.Empty rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("BillingCycleHistoryGUID")]
        [Unique.Lib.NPoco.Column("BillingCycleHistoryGUID")]
        public Guid BillingCycleHistoryGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public Guid BilledHistoryGUID { get; set; }
#region helper method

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
        /// Since both fields form the key, IsMatch here amounts to comparing keys. It returns false
        /// at the first mismatch and throws NullReferenceException on a null argument.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            
            if(first.BillingCycleHistoryGUID != second.BillingCycleHistoryGUID)
                return false;
            if(first.BilledHistoryGUID != second.BilledHistoryGUID)
                return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        // BillingCycleHistoryDetail instance helper
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
