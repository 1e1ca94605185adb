/*
 * Maps the TerminalRowBlockPin table. Each row records a row number, a block number, and a start
 * and end pin number under a frame, plus a Reserved flag and notes. SchemaDef holds the names as
 * constants, SchemaName returns them bare or prefixed with the table name, and DTOBasic is the row
 * type, mapped by NPoco and reflection attributes with GUID as its key. Compare tests two rows for
 * equal content, and Query binds the row and name types to the generic query helpers.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.TerminalRowBlockPin
{
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    public class SchemaDef
    {
        public const string TableOrViewName = "TerminalRowBlockPin";

        public const string FdGUID = "GUID";
        public const string FdFrameGUID = "FrameGUID";
        public const string FdRowNumber = "Row_Number";
        public const string FdBlockNumber = "Block_Number";
        public const string FdStartPinNumber = "Start_Pin_Number";
        public const string FdEndPinNumber = "End_Pin_Number";
        public const string FdReserved = "Reserved";
        public const string FdNotes = "Notes";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "TerminalRowBlockPin";
        }
        // Def for Column
        public string FnGUID(bool includeTableName = false)
        {
            string out_field = "GUID";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnFrameGUID(bool includeTableName = false)
        {
            string out_field = "FrameGUID";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnRowNumber(bool includeTableName = false)
        {
            string out_field = "Row_Number";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnBlockNumber(bool includeTableName = false)
        {
            string out_field = "Block_Number";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnStartPinNumber(bool includeTableName = false)
        {
            // FnStartPinNumber(true) returns "TerminalRowBlockPin.Start_Pin_Number", and with the
            // default false it returns "Start_Pin_Number".
            string out_field = "Start_Pin_Number";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnEndPinNumber(bool includeTableName = false)
        {
            string out_field = "End_Pin_Number";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnReserved(bool includeTableName = false)
        {
            string out_field = "Reserved";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnNotes(bool includeTableName = false)
        {
            string out_field = "Notes";
            if (includeTableName) { out_field = "TerminalRowBlockPin" + "." + out_field; };
            return out_field;
        }

    }

    /// <summary>
    /// ExplicitColumns limits NPoco's mapping to the properties that carry a Column attribute, and
    /// PrimaryKey names GUID as the single key column.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute("TerminalRowBlockPin")]
    [TableName("TerminalRowBlockPin")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic
        : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// FrameGUID is a non-nullable Guid, so every row holds a frame value, which is Guid.Empty
        /// on a new instance until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FrameGUID")]
        [Unique.Lib.NPoco.Column("FrameGUID")]
        public System.Guid FrameGUID { get; set; }

        /// <summary>
        /// The row, block and pin numbers are Int16, so each holds values from -32768 to 32767.
        /// None of them is nullable, so an unset number reads as 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Row_Number")]
        [Unique.Lib.NPoco.Column("Row_Number")]
        public System.Int16 RowNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Block_Number")]
        [Unique.Lib.NPoco.Column("Block_Number")]
        public System.Int16 BlockNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Start_Pin_Number")]
        [Unique.Lib.NPoco.Column("Start_Pin_Number")]
        public System.Int16 StartPinNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("End_Pin_Number")]
        [Unique.Lib.NPoco.Column("End_Pin_Number")]
        public System.Int16 EndPinNumber { get; set; }

        /// <summary>
        /// Reserved is a non-nullable bool and is false on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Reserved")]
        [Unique.Lib.NPoco.Column("Reserved")]
        public bool Reserved { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Notes")]
        [Unique.Lib.NPoco.Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// Clone an instance.
        /// </summary>
        public DTOBasic Copy()
        {
            // This is a shallow copy, but Guid, Int16, bool and string values leave the copy
            // sharing no mutable state with the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    
    public class Compare
    {
        /// <summary>
        /// Checks the eight columns in declaration order and stops at the first difference. The
        /// Int16 fields are promoted to int before they are compared. Notes is compared by ordinal
        /// value, so null and an empty string differ. Passing null for either row throws on the
        /// first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.FrameGUID != second.FrameGUID)
                return false;

            if (first.RowNumber != second.RowNumber)
                return false;

            if (first.BlockNumber != second.BlockNumber)
                return false;

            if (first.StartPinNumber != second.StartPinNumber)
                return false;

            if (first.EndPinNumber != second.EndPinNumber)
                return false;

            if (first.Reserved != second.Reserved)
                return false;

            if (first.Notes != second.Notes)
                return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new helper instance, and no helper is cached.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
