/*
 * Maps the ImportLogMain table: a Guid key, an optional import project Guid, a delete-action
 * string, an optional activity date and a description. SchemaDef and SchemaName give the column
 * names, and DTOBasic holds a row. Compare checks every column, with nullable-aware rules for the
 * project and date. Query returns a typed helper.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ImportLogMain
{
    /// <summary>
    /// The constant values must match the Column attributes on DTOBasic and the strings returned by
    /// SchemaName.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ImportLogMain";
        public const string FdGUID = "GUID";
        public const string FdImportProjectGUID = "ImportProjectGUID";
        public const string FdDeleteAction = "DeleteAction";
        public const string FdActivityDate = "ActivityDate";
        public const string FdDescription = "Description";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ImportLogMain";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string fdName = "GUID";
            if (includeTableName)
            {
                fdName = "ImportLogMain." + fdName;
            }
            return fdName;
        }
        public string FnImportProjectGUID(bool includeTableName = false)
        {
            string fdName = "ImportProjectGUID";
            if (includeTableName)
            {
                fdName = "ImportLogMain." + fdName;
            }
            return fdName;
        }
        public string FnDeleteAction(bool includeTableName = false)
        {
            string fdName = "DeleteAction";
            if (includeTableName)
            {
                fdName = "ImportLogMain." + fdName;
            }
            return fdName;
        }
        public string FnActivityDate(bool includeTableName = false)
        {
            string fdName = "ActivityDate";
            if (includeTableName)
            {
                fdName = "ImportLogMain." + fdName;
            }
            return fdName;
        }
        public string FnDescription(bool includeTableName = false)
        {
            string fdName = "Description";
            if (includeTableName)
            {
                fdName = "ImportLogMain." + fdName;
            }
            return fdName;
        }
    }
    /// <summary>
    /// ExplicitColumns limits mapping to properties with Column attributes, and both attribute sets
    /// must agree on each name.
    /// </summary>
    [Serializable]
    [TableOrView("ImportLogMain")]
    [TableName("ImportLogMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Nullable, so a row may have no import project. null is kept as null rather than becoming
        /// Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ImportProjectGUID")]
        [Unique.Lib.NPoco.Column("ImportProjectGUID")]
        public System.Guid? ImportProjectGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("DeleteAction")]
        [Unique.Lib.NPoco.Column("DeleteAction")]
        public string DeleteAction { get; set; }

        /// <summary>
        /// Nullable DateTime, so a row may have no date. Its Kind (local, UTC or unspecified) is
        /// whatever the data layer supplies.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ActivityDate")]
        [Unique.Lib.NPoco.Column("ActivityDate")]
        public System.DateTime? ActivityDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Unique.Lib.NPoco.Column("Description")]
        public string Description { get; set; }

        /// <summary>
        /// The shallow copy duplicates the nullable values and shares the immutable strings, so
        /// setting properties on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }



    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            // The lifted != treats two nulls as equal and null against any value as different. For
            // example, null and Guid.Empty do not match.
            if (first.ImportProjectGUID != second.ImportProjectGUID)
                return false;
            if (first.DeleteAction != second.DeleteAction)
                return false;
            // DateTime equality compares ticks only and ignores Kind. Two values with the same
            // ticks but different Kind match, while the same instant held once as UTC and once as
            // local time usually does not.
            if (first.ActivityDate != second.ActivityDate)
                return false;
            // Ordinal, case-sensitive string comparison. null and "" are different.
            if (first.Description != second.Description)
                return false;
            return true;
        }
    }



    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper typed with DTOBasic and SchemaName on each call.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
