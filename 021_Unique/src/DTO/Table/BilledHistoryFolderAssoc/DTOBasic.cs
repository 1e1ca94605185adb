/*
 * Describes one row of the BilledHistoryFolderAssoc table in three forms. SchemaDef holds the
 * table and column names as constants, SchemaName returns the same names from instance methods
 * with an optional table prefix, and DTOBasic carries the row values keyed by GUID. Each column
 * name is written as its own literal in all three places and in both attribute sets, so renaming a
 * column means changing every copy together.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;


namespace Unique.DTO.Table.BilledHistoryFolderAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BilledHistoryFolderAssoc";
        public const string FdGUID = "GUID";
        public const string FdBillingAccountGUID = "BillingAccountGUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdFolderName = "Folder_Name";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "BilledHistoryFolderAssoc"; }
        /// <summary>
        /// Passing true puts the table name and a dot in front, so FnFolderName(true) returns
        /// "BilledHistoryFolderAssoc.Folder_Name"; the default false returns the bare column name.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { string fdName = "GUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBillingAccountGUID(bool includeTableName = false) { string fdName = "BillingAccountGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnBilledHistoryGUID(bool includeTableName = false) { string fdName = "BilledHistoryGUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnFolderName(bool includeTableName = false) { string fdName = "Folder_Name"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }


    }

    [Serializable]
    [TableOrView("BilledHistoryFolderAssoc")]
    [TableName("BilledHistoryFolderAssoc")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]

    public class DTOBasic: IDTOBase
   , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Both link columns are nullable Guid?, unlike the GUID key, so either may be null on a
        /// row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID { get; set; }

        /// <summary>
        /// The property name drops the underscore; the attributes carry the real column name,
        /// Folder_Name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Folder_Name")]
        [Unique.Lib.NPoco.Column("Folder_Name")]
        public String FolderName { get; set; }

        /// <summary>
        /// Returns a shallow copy; every property is a value type or an immutable string, so
        /// editing the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


        


       
            
    }
}
