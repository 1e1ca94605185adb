/*
 * Maps the ImportLogDetail table, which links a record Guid to its main log entry and gives it an
 * order number. Unlike the other tables here, its key column is RecordGUID, so DTOBasic does not
 * implement GUIDField. The schema classes, Compare and Query follow the same pattern as the
 * sibling tables.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ImportLogDetail
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ImportLogDetail";
        public const string FdRecordGUID = "RecordGUID";
        public const string FdImportLogMainGUID = "ImportLogMainGUID";
        public const string FdRecordOrder = "RecordOrder";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ImportLogDetail";
        }
        public string FnRecordGUID(bool includeTableName = false)
        {
            string fdName = "RecordGUID";
            if (includeTableName)
            {
                fdName = "ImportLogDetail." + fdName;
            }
            return fdName;
        }
        public string FnImportLogMainGUID(bool includeTableName = false)
        {
            string fdName = "ImportLogMainGUID";
            if (includeTableName)
            {
                fdName = "ImportLogDetail." + fdName;
            }
            return fdName;
        }
        public string FnRecordOrder(bool includeTableName = false)
        {
            string fdName = "RecordOrder";
            if (includeTableName)
            {
                fdName = "ImportLogDetail." + fdName;
            }
            return fdName;
        }
    }
    /// <summary>
    /// The NPoco PrimaryKey names RecordGUID, and the reflection PrimaryKey marker sits on the same
    /// property. Both must move together if the key changes.
    /// </summary>
    [Serializable]
    [TableOrView("ImportLogDetail")]
    [TableName("ImportLogDetail")]
    [Unique.Lib.NPoco.PrimaryKey("RecordGUID")]
    [ExplicitColumns]
    public class DTOBasic : CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("RecordGUID")]
        [Unique.Lib.NPoco.Column("RecordGUID")]
        public System.Guid RecordGUID { get; set; }

        /// <summary>
        /// ImportLogMainGUID holds the key of a main log row. It is a non-nullable Guid, so a
        /// missing value becomes Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ImportLogMainGUID")]
        [Unique.Lib.NPoco.Column("ImportLogMainGUID")]
        public System.Guid ImportLogMainGUID { get; set; }

        /// <summary>
        /// RecordOrder is a plain int with no range check. The default for a new object is 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("RecordOrder")]
        [Unique.Lib.NPoco.Column("RecordOrder")]
        public int RecordOrder { get; set; }

        /// <summary>
        /// All three fields are value types, so the shallow MemberwiseClone copy is fully
        /// independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }



    public class Compare
    {
        /// <summary>
        /// Compares the key first, then the parent Guid, then the order, and returns false at the
        /// first difference. Rows equal in all three return true. A null argument throws.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.RecordGUID != second.RecordGUID)
                return false;
            if (first.ImportLogMainGUID != second.ImportLogMainGUID)
                return false;
            if (first.RecordOrder != second.RecordOrder)
                return false;
            return true;
        }
    }



    public class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new helper bound to DTOBasic and SchemaName on each call.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
