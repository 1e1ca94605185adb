/*
 * Maps the TerminalConnection table for the data layer. SchemaDef gives the table and column names
 * as compile-time constants. SchemaName gives the same names through instance methods that can
 * prefix the table name. DTOBasic is the row object, mapped by attributes to both NPoco and the
 * project's own reflection attributes. Compare checks two rows field by field, and Query ties
 * DTOBasic and SchemaName to the generic query helpers. Each name is written as a separate literal
 * in SchemaDef, in SchemaName and in the column attributes, so renaming a column means changing
 * all three.
 */
using System;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.TerminalConnection
{
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    
    public class SchemaDef
    {
        public const string TableOrViewName = "TerminalConnection";

        public const string FdGUID = "GUID";
        public const string FdTerminalGUID = "TerminalGUID";
        public const string FdConnectionGroupGUID = "ConnectionGroupGUID";
        public const string FdSort = "Sort";
        public const string FdDistanceInFeet = "Distance_In_Feet";
        public const string FdWireGauge = "Wire_Gauge";
        public const string FdHomeTermination = "Home_Termination";
        public const string FdTerminalConnectionDescription = "Terminal_Connection_Description";

    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the same table name as SchemaDef.TableOrViewName, but as an instance method
        /// rather than a constant.
        /// </summary>
        public string TableOrViewName()
        {
            return "TerminalConnection";
        }
        // Def for Column
        public string FnGUID(bool includeTableName = false)
        {
            // Each Fn method returns the bare column name by default. With includeTableName set to
            // true it adds the table name and a dot in front, so FnGUID(true) gives
            // "TerminalConnection.GUID", the qualified form a SQL statement needs when joined
            // tables share a column name such as GUID.
            string out_field = "GUID";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnTerminalGUID(bool includeTableName = false)
        {
            string out_field = "TerminalGUID";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnConnectionGroupGUID(bool includeTableName = false)
        {
            string out_field = "ConnectionGroupGUID";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnSort(bool includeTableName = false)
        {
            string out_field = "Sort";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnDistanceInFeet(bool includeTableName = false)
        {
            string out_field = "Distance_In_Feet";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnWireGauge(bool includeTableName = false)
        {
            string out_field = "Wire_Gauge";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnHomeTermination(bool includeTableName = false)
        {
            string out_field = "Home_Termination";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }
        // Def for Column
        public string FnTerminalConnectionDescription(bool includeTableName = false)
        {
            string out_field = "Terminal_Connection_Description";
            if (includeTableName) { out_field = "TerminalConnection" + "." + out_field; };
            return out_field;
        }

    }

    /// <summary>
    /// TableName, PrimaryKey and ExplicitColumns give NPoco the table, its key column GUID, and the
    /// rule that only properties with a Column attribute are mapped, so a property added without
    /// that attribute is neither read nor written.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute("TerminalConnection")]
    [TableName("TerminalConnection")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic
        : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID carries the key marker in both attribute sets, which matches PrimaryKey("GUID") on
        /// the class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TerminalGUID")]
        [Unique.Lib.NPoco.Column("TerminalGUID")]
        public System.Guid TerminalGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ConnectionGroupGUID")]
        [Unique.Lib.NPoco.Column("ConnectionGroupGUID")]
        public System.Guid ConnectionGroupGUID { get; set; }

        /// <summary>
        /// Sort is nullable, so a row with no sort value reads as null rather than 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Sort")]
        [Unique.Lib.NPoco.Column("Sort")]
        public System.Int32? Sort { get; set; }

        /// <summary>
        /// DistanceInFeet is held as a string, not a number, so any arithmetic on it has to parse
        /// the text first.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Distance_In_Feet")]
        [Unique.Lib.NPoco.Column("Distance_In_Feet")]
        public string DistanceInFeet { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Wire_Gauge")]
        [Unique.Lib.NPoco.Column("Wire_Gauge")]
        public string WireGauge { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Home_Termination")]
        [Unique.Lib.NPoco.Column("Home_Termination")]
        public string HomeTermination { get; set; }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Terminal_Connection_Description")]
        [Unique.Lib.NPoco.Column("Terminal_Connection_Description")]
        public string TerminalConnectionDescription { get; set; }

        /// <summary>
        /// Clone an instance.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy. Every property here is a Guid, a nullable int
            // or an immutable string, so the copy shares no mutable state with the original.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    
    
    public class Compare
    {
        /// <summary>
        /// Returns false at the first field that differs and returns true only when all eight
        /// fields match. Strings are compared by ordinal value, so case counts. Two null Sort
        /// values count as equal, but null against 0 does not. Neither argument may be null,
        /// because the first property read would throw a NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.TerminalGUID != second.TerminalGUID)
                return false;

            if (first.ConnectionGroupGUID != second.ConnectionGroupGUID)
                return false;

            if (first.Sort != second.Sort)
                return false;

            if (first.DistanceInFeet != second.DistanceInFeet)
                return false;

            if (first.WireGauge != second.WireGauge)
                return false;

            if (first.HomeTermination != second.HomeTermination)
                return false;

            if (first.TerminalConnectionDescription != second.TerminalConnectionDescription)
                return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, typed by this file's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
