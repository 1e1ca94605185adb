/*
 * Maps the ImportProject table, whose rows hold a project name, a connection string, a query text,
 * an action string and a description, all keyed by a Guid. SchemaDef and SchemaName list the six
 * column names, and DTOBasic carries a row through both attribute sets. Compare matches rows
 * column by column, and Query returns the typed helper. DTOBasic has a property named Query while
 * the namespace also declares a class Query, so inside DTOBasic the name Query means the property.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ImportProject
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ImportProject";
        public const string FdGUID = "GUID";
        public const string FdProjectName = "ProjectName";
        /// <summary>
        /// ConnString and Query are column names, and their values are stored as ordinary strings.
        /// </summary>
        public const string FdConnString = "ConnString";
        public const string FdQuery = "Query";
        public const string FdAction = "Action";
        public const string FdDescription = "Description";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ImportProject";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            if (includeTableName)
            {
                fdName = "ImportProject." + fdName;
            }
            return fdName;
        }
        public string FnProjectName(bool includeTableName = false)
        {
            string fdName = "ProjectName";
            if (includeTableName)
            {
                fdName = "ImportProject." + fdName;
            }
            return fdName;
        }
        public string FnConnString(bool includeTableName = false)
        {
            string fdName = "ConnString";
            if (includeTableName)
            {
                fdName = "ImportProject." + fdName;
            }
            return fdName;
        }
        public string FnQuery(bool includeTableName = false)
        {
            string fdName = "Query";
            if (includeTableName)
            {
                fdName = "ImportProject." + fdName;
            }
            return fdName;
        }
        public string FnAction(bool includeTableName = false)
        {
            string fdName = "Action";
            if (includeTableName)
            {
                fdName = "ImportProject." + fdName;
            }
            return fdName;
        }
        public string FnDescription(bool includeTableName = false)
        {
            string fdName = "Description";
            if (includeTableName)
            {
                fdName = "ImportProject." + fdName;
            }
            return fdName;
        }
    }
    /// <summary>
    /// Every mapped property needs matching NPoco and reflection Column attributes, because
    /// ExplicitColumns leaves unattributed properties out.
    /// </summary>
    [Serializable]
    [TableOrView("ImportProject")]
    [TableName("ImportProject")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ProjectName")]
        [Unique.Lib.NPoco.Column("ProjectName")]
        public string ProjectName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ConnString")]
        [Unique.Lib.NPoco.Column("ConnString")]
        public string ConnString { get; set; }

        /// <summary>
        /// Inside DTOBasic, Query refers to this property. Code here that needs the Query class
        /// must use its full namespace.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Query")]
        [Unique.Lib.NPoco.Column("Query")]
        public string Query { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Action")]
        [Unique.Lib.NPoco.Column("Action")]
        public string Action { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }

        /// <summary>
        /// The clone shares string instances with the source. Strings are immutable, so editing one
        /// object's properties never shows in the other.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }



    public class Compare
    {
        /// <summary>
        /// Checks six columns in order and returns false at the first difference. Strings compare
        /// ordinally and case-sensitively, so a connection string differing only in letter case
        /// does not match. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.ProjectName != second.ProjectName)
                return false;
            if (first.ConnString != second.ConnString)
                return false;
            if (first.Query != second.Query)
                return false;
            if (first.Action != second.Action)
                return false;
            if (first.Description != second.Description)
                return false;
            return true;
        }
    }



    /// <summary>
    /// The static GetHelper builds a new InstanceTableQuery typed with DTOBasic and SchemaName on
    /// each call.
    /// </summary>
    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
