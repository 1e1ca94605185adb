/*
 * Maps the TerminalType table, a GUID and a type name per row. It provides constant and method
 * forms of the names, an attribute-mapped row type keyed by the type name, a field comparer and a
 * query helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.TerminalType
{
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    public class SchemaDef
    {
        public const string TableOrViewName = "TerminalType";

        public const string FdGUID = "GUID";
        public const string FdTerminalType = "Terminal_Type";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TerminalType";
        }
        // Def for Column
        public string FnGUID(bool includeTableName = false)
        {
            string out_field = "GUID";
            if (includeTableName) { out_field = "TerminalType" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnTerminalType(bool includeTableName = false)
        {
            // FnTerminalType(true) returns "TerminalType.Terminal_Type".
            string out_field = "Terminal_Type";
            if (includeTableName) { out_field = "TerminalType" + "." + out_field; };
            return out_field;
        }

    }

    /// <summary>
    /// The key is the Terminal_Type string rather than GUID, so NPoco identifies a row by its type
    /// name, and GUID is an ordinary column.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute("TerminalType")]
    [TableName("TerminalType")]
    [PrimaryKey("Terminal_Type")]
    [ExplicitColumns]
    public class DTOBasic
        : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Terminal_Type")]
        [Unique.Lib.NPoco.Column("Terminal_Type")]
        public string TerminalType { get; set; }

        /// <summary>
        /// Clone an instance.
        /// </summary>
        public DTOBasic Copy()
        {
            // This is a shallow copy, and with one Guid and one immutable string the copy is
            // independent of the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    
    public class Compare
    {
        /// <summary>
        /// A row matches only if both GUID and type name are equal. The name is compared by ordinal
        /// value, so "A" and "a" differ.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.TerminalType != second.TerminalType)
                return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
