/*
 * Maps the BillingCustomerCodeSyncRequest table, keyed by CustomerCodeGUID and holding one
 * Request_Date, to the DTOBasic row class. SchemaDef and SchemaName give its column names,
 * Compare.IsMatch tests two rows field by field, and Query.GetHelper builds an InstanceTableQuery
 * that pairs DTOBasic with SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
#pragma warning disable 0169

namespace Unique.DTO.Table.BillingCustomerCodeSyncRequest
{
    public class SchemaDef
    {
        public const String TableOrViewName = "BillingCustomerCodeSyncRequest";
        public const String FdCustomerCodeGUID = "CustomerCodeGUID";
        public const String FdRequestDate = "Request_Date";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
   
        public String FnCustomerCodeGUID(bool includeTableName=false)
        {
            var res = SchemaDef.FdCustomerCodeGUID;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
        
        public String FnRequestDate(bool includeTableName=false)
        {
            var res = SchemaDef.FdRequestDate;
            if (includeTableName) res = TableOrViewName() + "." + res;
            return res;
        }
    }

#region DTO Class

    /// <summary>
    /// The attribute strings repeat the SchemaDef values as literals, so renaming a column means
    /// changing SchemaDef, both Column attributes and the PrimaryKey text together.
    /// </summary>
    [Serializable ()]
    [TableOrViewAttribute ("BillingCustomerCodeSyncRequest")]
    [TableName("BillingCustomerCodeSyncRequest")]
    [Unique.Lib.NPoco.PrimaryKey("CustomerCodeGUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid CustomerCodeGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Request_Date")]
        [Unique.Lib.NPoco.Column("Request_Date")]
        public DateTime RequestDate { get; set; }
#region helper method

        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy; with only a Guid and a DateTime, the copy
            // shares nothing with the source.
            return (DTOBasic)MemberwiseClone();
        }
#endregion
        
    }

#endregion

    
    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field. DateTime equality compares ticks only, so
        /// two values with the same ticks but a different Kind still match. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            
            if(first.CustomerCodeGUID != second.CustomerCodeGUID)
                return false;
            if(first.RequestDate != second.RequestDate)
                return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        // BillingCustomerCodeSyncRequest instance helper
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
