/*
 * Maps the SubscriberJobDescription table, which stores one JobDescription string per row against
 * a SubscriberGUID. SchemaDef and SchemaName supply the names, and DTOBasic holds a row.
 * Compare.IsMatch checks all three fields, and Query.GetHelper returns a query helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SubscriberJobDescription
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SubscriberJobDescription";
        public const string FdGUID = "GUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// Being const, it can be used in the Column attributes below.
        /// </summary>
        public const string FdJobDescription = "JobDescription";
    }
    
    public class SchemaName
    {
        public string TableOrViewName() { return "SubscriberJobDescription"; }
        public string FnGUID(bool includeTableName = false) { var name = "GUID"; if (includeTableName) { name = "SubscriberJobDescription." + name; } return name; }
        public string FnSubscriberGUID(bool includeTableName = false) { var name = "SubscriberGUID"; if (includeTableName) { name = "SubscriberJobDescription." + name; } return name; }
        /// <summary>
        /// FnJobDescription(true) returns "SubscriberJobDescription.JobDescription"; the default
        /// returns only "JobDescription".
        /// </summary>
        public string FnJobDescription(bool includeTableName = false) { var name = "JobDescription"; if (includeTableName) { name = "SubscriberJobDescription." + name; } return name; }       
    }

    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SubscriberJobDescription")]
    [TableName("SubscriberJobDescription")]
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
        
        /// <summary>
        /// Null until it is set; nothing here limits its length or content.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJobDescription)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdJobDescription)]
        public string JobDescription
        {
            get;
            set;
        }

        
        /// <summary>
        /// A shallow copy; the description string is shared but cannot be changed in place.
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
            // An ordinal comparison: descriptions that differ only in case or trailing spaces do
            // not match, and null never equals "".
            if (first.JobDescription != second.JobDescription) return false;
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Returns a fresh helper on each call.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
