/*
 * Maps the BillingAccountCategory table, whose rows pair a GUID with a Category string. Unlike the
 * other tables here, both attribute sets make Category the key instead of GUID, so a row is
 * identified by its text.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using System.Linq.Expressions;
using Unique.Utilities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingAccountCategory
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingAccountCategory";
        public const string FdGUID = "GUID";
        public const string FdCategory = "Category";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return "BillingAccountCategory"; }
        public string FnGUID(bool includeTableName = false) { string fdName = "GUID"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }
        public string FnCategory(bool includeTableName = false) { string fdName = "Category"; if (includeTableName) { fdName = TableOrViewName() + "." + fdName; } return fdName; }


    }

    [Serializable]
    [TableOrView("BillingAccountCategory")]
    [TableName("BillingAccountCategory")]
    [Unique.Lib.NPoco.PrimaryKey("Category")]
    [ExplicitColumns]

    public class DTOBasic: IDTOBase
   , GUIDField
    {
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// As the primary key, Category identifies the row; GUID is an ordinary mapped column in
        /// this table.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Category")]
        [Unique.Lib.NPoco.Column("Category")]
        public System.String Category { get; set; }

        /// <summary>
        /// Shallow copy; Guid is a value type and the string is immutable, so the copy is
        /// independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }


    }
}
