/*
 * Maps the SubscriberColumnDefs table, where each row joins a SubscriberGUID and a
 * DynamicViewsGUID to a JsonColumnDefs string. SchemaDef gives the constant names for the mapping
 * attributes and SchemaName gives names for queries. DTOBasic holds a row, Compare.IsMatch tests
 * rows field by field, and Query.GetHelper returns a query helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SubscriberColumnDefs
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SubscriberColumnDefs";
        public const string FdGUID = "GUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdDynamicViewsGUID = "DynamicViewsGUID";
        /// <summary>
        /// Nothing in this file parses or checks the JSON; it is stored and compared as plain text.
        /// </summary>
        public const string FdJsonColumnDefs = "JsonColumnDefs";
    }
    
    public class SchemaName
    {
        public string TableOrViewName() { return "SubscriberColumnDefs"; }
        public string FnGUID(bool includeTableName = false) { var name = "GUID"; if (includeTableName) { name = "SubscriberColumnDefs." + name; } return name; }
        public string FnSubscriberGUID(bool includeTableName = false) { var name = "SubscriberGUID"; if (includeTableName) { name = "SubscriberColumnDefs." + name; } return name; }
        public string FnDynamicViewsGUID(bool includeTableName = false) { var name = "DynamicViewsGUID"; if (includeTableName) { name = "SubscriberColumnDefs." + name; } return name; }
        /// <summary>
        /// FnJsonColumnDefs(true) returns "SubscriberColumnDefs.JsonColumnDefs".
        /// </summary>
        public string FnJsonColumnDefs(bool includeTableName = false) { var name = "JsonColumnDefs"; if (includeTableName) { name = "SubscriberColumnDefs." + name; } return name; }       
    }

    /// <summary>
    /// Both mappers read the table name and the GUID key from these class attributes, while column
    /// names come from SchemaDef.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SubscriberColumnDefs")]
    [TableName("SubscriberColumnDefs")]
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
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]
        public Guid SubscriberGUID
        {
            get;
            set;
        }
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDynamicViewsGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDynamicViewsGUID)]
        public Guid DynamicViewsGUID
        {
            get;
            set;
        }
        
        /// <summary>
        /// The only reference-type property, so it is null until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJsonColumnDefs)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdJsonColumnDefs)]
        public string JsonColumnDefs
        {
            get;
            set;
        }

        
        /// <summary>
        /// The copy shares the same string instance, which is harmless because strings are
        /// immutable.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.DynamicViewsGUID != second.DynamicViewsGUID) return false;
            // Compares the JSON as raw text, so the same definitions written with different
            // spacing or key order count as different.
            if (first.JsonColumnDefs != second.JsonColumnDefs) return false;
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Each call returns a new InstanceTableQuery.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
