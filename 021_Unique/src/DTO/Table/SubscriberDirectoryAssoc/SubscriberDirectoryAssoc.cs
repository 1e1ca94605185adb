/*
 * Maps the SubscriberDirectoryAssoc table, a link with its own GUID key between a
 * SubscriberMainGUID and a DirectoryLineGUID. The classes follow the usual pattern: constants for
 * attributes, SchemaName for built names, DTOBasic for a row, Compare for field-by-field equality
 * and Query for a helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.SubscriberDirectoryAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SubscriberDirectoryAssoc";
        public const string FdGUID = "GUID";
        public const string FdSubscriberMainGUID = "SubscriberMainGUID";
        /// <summary>
        /// Change these values and every attribute on DTOBasic follows, because each one reads its
        /// name from here.
        /// </summary>
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
    }
    
    public class SchemaName
    {
        public string TableOrViewName() { return "SubscriberDirectoryAssoc"; }
        public string FnGUID(bool includeTableName = false) { var name = "GUID"; if (includeTableName) { name = "SubscriberDirectoryAssoc." + name; } return name; }
        /// <summary>
        /// FnSubscriberMainGUID(true) returns "SubscriberDirectoryAssoc.SubscriberMainGUID".
        /// </summary>
        public string FnSubscriberMainGUID(bool includeTableName = false) { var name = "SubscriberMainGUID"; if (includeTableName) { name = "SubscriberDirectoryAssoc." + name; } return name; }
        public string FnDirectoryLineGUID(bool includeTableName = false) { var name = "DirectoryLineGUID"; if (includeTableName) { name = "SubscriberDirectoryAssoc." + name; } return name; }       
    }

    /// <summary>
    /// No version column is declared for this table.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SubscriberDirectoryAssoc")]
    [TableName("SubscriberDirectoryAssoc")]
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
        
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryLineGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryLineGUID)]
        public Guid DirectoryLineGUID
        {
            get;
            set;
        }

        
        /// <summary>
        /// Every field is a Guid, so the shallow copy is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Two rows that link the same subscriber and line under different GUID keys do not match.
        /// Null arguments throw.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SubscriberMainGUID != second.SubscriberMainGUID) return false;
            if (first.DirectoryLineGUID != second.DirectoryLineGUID) return false;
            return true;
        }
    }
    
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // No instance is cached; every call builds a new helper.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
