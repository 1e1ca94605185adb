/*
 * Maps the SubscriberMainCustomerCodeAssoc table, where each row, keyed by its own GUID, links a
 * SubscriberMainGUID to a CustomerCodeGUID. SchemaDef holds the constant names used by the mapping
 * attributes, and SchemaName returns them at run time with or without the table name. DTOBasic
 * holds a row, Compare.IsMatch compares rows, and Query.GetHelper returns a query helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SubscriberMainCustomerCodeAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SubscriberMainCustomerCodeAssoc";
        public const string FdGUID = "GUID";
        public const string FdSubscriberMainGUID = "SubscriberMainGUID";
        /// <summary>
        /// Both the reflection and the NPoco Column attributes read these values.
        /// </summary>
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
    }
    
    public class SchemaName
    {
        public string TableOrViewName() { return "SubscriberMainCustomerCodeAssoc"; }
        public string FnGUID(bool includeTableName = false) { var name = "GUID"; if (includeTableName) { name = "SubscriberMainCustomerCodeAssoc." + name; } return name; }
        public string FnSubscriberMainGUID(bool includeTableName = false) { var name = "SubscriberMainGUID"; if (includeTableName) { name = "SubscriberMainCustomerCodeAssoc." + name; } return name; }
        /// <summary>
        /// FnCustomerCodeGUID(true) returns "SubscriberMainCustomerCodeAssoc.CustomerCodeGUID".
        /// </summary>
        public string FnCustomerCodeGUID(bool includeTableName = false) { var name = "CustomerCodeGUID"; if (includeTableName) { name = "SubscriberMainCustomerCodeAssoc." + name; } return name; }       
    }

    /// <summary>
    /// There is no version column, so concurrency is not tracked through this row class.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SubscriberMainCustomerCodeAssoc")]
    [TableName("SubscriberMainCustomerCodeAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberMainGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberMainGUID)]
        public Guid SubscriberMainGUID
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCustomerCodeGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCustomerCodeGUID)]
        public Guid CustomerCodeGUID
        {
            get;
            set;
        }

        
        /// <summary>
        /// Only Guids are copied, so the clone is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing Guid. Null arguments throw NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SubscriberMainGUID != second.SubscriberMainGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Every call builds a new helper instance.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
