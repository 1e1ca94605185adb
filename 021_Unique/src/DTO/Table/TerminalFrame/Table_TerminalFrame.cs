/*
 * Maps the TerminalFrame table, whose rows pair a frame name with a terminal. It follows the same
 * pattern: constant names in SchemaDef, optionally table-qualified names from SchemaName, the
 * attribute-mapped DTOBasic row, a field-by-field Compare and a Query helper.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.TerminalFrame
{
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    public class SchemaDef
    {
        public const string TableOrViewName = "TerminalFrame";

        public const string FdGUID = "GUID";
        public const string FdTerminalGUID = "TerminalGUID";
        public const string FdFrameName = "Frame_Name";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TerminalFrame";
        }
        // Def for Column
        public string FnGUID(bool includeTableName = false)
        {
            string out_field = "GUID";
            if (includeTableName) { out_field = "TerminalFrame" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnTerminalGUID(bool includeTableName = false)
        {
            string out_field = "TerminalGUID";
            if (includeTableName) { out_field = "TerminalFrame" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnFrameName(bool includeTableName = false)
        {
            // For example, FnFrameName(true) returns "TerminalFrame.Frame_Name", and FnFrameName()
            // returns "Frame_Name".
            string out_field = "Frame_Name";
            if (includeTableName) { out_field = "TerminalFrame" + "." + out_field; };
            return out_field;
        }

    }

    /// <summary>
    /// The key is composite. NPoco receives the comma-separated pair Frame_Name and TerminalGUID,
    /// and the same two properties carry the reflection PrimaryKeyAttribute. A row is therefore
    /// identified by frame name and terminal together, and GUID is an ordinary column.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute("TerminalFrame")]
    [TableName("TerminalFrame")]
    [PrimaryKey("Frame_Name,TerminalGUID")]
    [ExplicitColumns]
    public class DTOBasic
        : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID")]
        [Unique.Lib.NPoco.Column("TerminalGUID")]
        public System.Guid TerminalGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Frame_Name")]
        [Unique.Lib.NPoco.Column("Frame_Name")]
        public string FrameName { get; set; }

        /// <summary>
        /// Clone an instance.
        /// </summary>
        public DTOBasic Copy()
        {
            // This is a shallow copy, but with only Guid and string properties the copy holds
            // nothing mutable in common with the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    
    public class Compare
    {
        /// <summary>
        /// Compares all three columns, including the non-key GUID, so two rows with the same key
        /// but different GUIDs do not match. FrameName is compared by exact, case-sensitive ordinal
        /// value.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.TerminalGUID != second.TerminalGUID)
                return false;

            if (first.FrameName != second.FrameName)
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
