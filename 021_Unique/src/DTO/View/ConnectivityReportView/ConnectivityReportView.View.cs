/*
 * Describes the ConnectivityReportView database view in three parallel forms. SchemaDef gives each
 * column name as a constant, SchemaName returns the same names from methods that can qualify them
 * with the view name, and DTOBasic is the row object whose Column attributes tie each property to
 * a column. Query binds the shared CommonQuery base to DTOBasic, so reads of the view yield
 * DTOBasic rows. Each form repeats its own string literals, so adding or renaming a column means
 * editing SchemaDef, SchemaName and both attributes on the property together; nothing shown checks
 * that they agree.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.View.ConnectivityReportView
{
    /// <summary>
    /// Fd constants hold the exact column names. Because they are const, their values are copied
    /// into any calling assembly at build time, so a change only reaches callers once those callers
    /// are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The same view name is written again in SchemaName.TableOrViewName, in each qualified
        /// name SchemaName builds, and in the TableOrView and TableName attributes on DTOBasic.
        /// </summary>
        public const String TableOrViewName = "ConnectivityReportView";
        public const String FdGUID = "GUID";
        public const String FdBuildingGUID = "BuildingGUID";
        public const String FdConnectionGUID = "ConnectionGUID";
        /// <summary>
        /// Constant names drop the underscores that the real column keeps: FdCircuitName holds
        /// "Circuit_Name", and only the string value has to match the view.
        /// </summary>
        public const String FdCircuitName = "Circuit_Name";
        public const String FdSegmentNumber = "Segment_Number";
        public const String FdDirectoryNumber = "Directory_Number";
        public const String FdPortName = "Port_Name";
        public const String FdSetGUID = "SetGUID";
        public const String FdCircuitGUID = "CircuitGUID";
        /// <summary>
        /// Terminal_Position maps to a non-nullable Int16 in DTOBasic, while Path_Position below
        /// maps to a nullable one.
        /// </summary>
        public const String FdTerminalPosition = "Terminal_Position";
        public const String FdSite = "Site";
        public const String FdBuilding = "Building";
        public const String FdTerminal = "Terminal";
        public const String FdConnection = "Connection";
        public const String FdDedicatedPlant = "DedicatedPlant";
        public const String FdPath = "Path";
        public const String FdPathPosition = "Path_Position";
        public const String FdFloor = "Floor";
        public const String FdRoom = "Room";
        public const String FdJack = "Jack";
        public const String FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const String FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const String FdConnectivityMisc3 = "Connectivity_Misc_3";
        /// <summary>
        /// The Previous_ and Next_ groups each repeat Site, Building, Terminal, Connection and
        /// Path, the same five names that appear unprefixed above.
        /// </summary>
        public const String FdPreviousSite = "Previous_Site";
        public const String FdPreviousBuilding = "Previous_Building";
        public const String FdPreviousTerminal = "Previous_Terminal";
        public const String FdPreviousConnection = "Previous_Connection";
        public const String FdPreviousPath = "Previous_Path";
        public const String FdNextSite = "Next_Site";
        public const String FdNextBuilding = "Next_Building";
        public const String FdNextTerminal = "Next_Terminal";
        public const String FdNextConnection = "Next_Connection";
        public const String FdNextPath = "Next_Path";
    }
    /// <summary>
    /// Keeps no fields, so every instance returns the same strings. Each Fn method returns its
    /// column name; with includeTableName true it prefixes the view name and a dot, the form a
    /// query needs where two sources share a column name.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but as a method result rather than a
        /// compile-time constant, so callers need no rebuild when only this body changes.
        /// </summary>
        public String TableOrViewName()
        {
            return "ConnectivityReportView";
        }
        /// <summary>
        /// FnGUID() returns "GUID" and FnGUID(true) returns "ConnectivityReportView.GUID"; the name
        /// is neither quoted nor bracketed.
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                // The view name and the column are joined by a single dot with no spaces, and a
                // new string is built on each call.
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Every method below follows the same two-case pattern. Its literal must equal the
        /// matching SchemaDef Fd constant and the Column attributes on DTOBasic, because none of
        /// them reads the others.
        /// </summary>
        public String FnBuildingGUID(Boolean includeTableName = false)
        {
            var fieldName = "BuildingGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnConnectionGUID(Boolean includeTableName = false)
        {
            var fieldName = "ConnectionGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Circuit_Name" with the underscore, though the method name has none;
        /// FnCircuitName(true) gives "ConnectivityReportView.Circuit_Name".
        /// </summary>
        public String FnCircuitName(Boolean includeTableName = false)
        {
            var fieldName = "Circuit_Name";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnSegmentNumber(Boolean includeTableName = false)
        {
            var fieldName = "Segment_Number";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnDirectoryNumber(Boolean includeTableName = false)
        {
            var fieldName = "Directory_Number";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPortName(Boolean includeTableName = false)
        {
            var fieldName = "Port_Name";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnSetGUID(Boolean includeTableName = false)
        {
            var fieldName = "SetGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnCircuitGUID(Boolean includeTableName = false)
        {
            var fieldName = "CircuitGUID";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// This method and the Path_Position one further down differ only in the literal; the
        /// difference in nullability lives in DTOBasic alone.
        /// </summary>
        public String FnTerminalPosition(Boolean includeTableName = false)
        {
            var fieldName = "Terminal_Position";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnSite(Boolean includeTableName = false)
        {
            var fieldName = "Site";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnBuilding(Boolean includeTableName = false)
        {
            var fieldName = "Building";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnTerminal(Boolean includeTableName = false)
        {
            var fieldName = "Terminal";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnConnection(Boolean includeTableName = false)
        {
            var fieldName = "Connection";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// DedicatedPlant is written as one word in the view, so here the literal and the method
        /// name match exactly.
        /// </summary>
        public String FnDedicatedPlant(Boolean includeTableName = false)
        {
            var fieldName = "DedicatedPlant";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPath(Boolean includeTableName = false)
        {
            var fieldName = "Path";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPathPosition(Boolean includeTableName = false)
        {
            var fieldName = "Path_Position";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnFloor(Boolean includeTableName = false)
        {
            var fieldName = "Floor";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnRoom(Boolean includeTableName = false)
        {
            var fieldName = "Room";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnJack(Boolean includeTableName = false)
        {
            var fieldName = "Jack";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The three Connectivity_Misc methods differ only by the trailing digit, which stays in
        /// the literal: FnConnectivityMisc1() returns "Connectivity_Misc_1".
        /// </summary>
        public String FnConnectivityMisc1(Boolean includeTableName = false)
        {
            var fieldName = "Connectivity_Misc_1";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnConnectivityMisc2(Boolean includeTableName = false)
        {
            var fieldName = "Connectivity_Misc_2";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnConnectivityMisc3(Boolean includeTableName = false)
        {
            var fieldName = "Connectivity_Misc_3";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Previous_ columns keep their prefix and underscore in the literal: FnPreviousSite(true)
        /// returns "ConnectivityReportView.Previous_Site".
        /// </summary>
        public String FnPreviousSite(Boolean includeTableName = false)
        {
            var fieldName = "Previous_Site";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPreviousBuilding(Boolean includeTableName = false)
        {
            var fieldName = "Previous_Building";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPreviousTerminal(Boolean includeTableName = false)
        {
            var fieldName = "Previous_Terminal";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPreviousConnection(Boolean includeTableName = false)
        {
            var fieldName = "Previous_Connection";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnPreviousPath(Boolean includeTableName = false)
        {
            var fieldName = "Previous_Path";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The Next_ methods mirror the Previous_ ones name for name, five of each.
        /// </summary>
        public String FnNextSite(Boolean includeTableName = false)
        {
            var fieldName = "Next_Site";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnNextBuilding(Boolean includeTableName = false)
        {
            var fieldName = "Next_Building";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnNextTerminal(Boolean includeTableName = false)
        {
            var fieldName = "Next_Terminal";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        public String FnNextConnection(Boolean includeTableName = false)
        {
            var fieldName = "Next_Connection";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// The last column as listed here. A new column needs a method added in this same pattern,
        /// alongside its SchemaDef constant and its DTOBasic property.
        /// </summary>
        public String FnNextPath(Boolean includeTableName = false)
        {
            var fieldName = "Next_Path";
            if (includeTableName)
            {
                fieldName = "ConnectivityReportView" + "." + fieldName;
            }
            return fieldName;
        }
    }
    /// <summary>
    /// One row of the view. TableOrView and TableName both name the view, and ExplicitColumns makes
    /// the mapper take only properties that carry a Unique.Lib.NPoco Column attribute, so a
    /// property added without one is left out of reads. Because the class is Serializable, all its
    /// fields must be serializable; this holds, since every property is a value type or a string.
    /// </summary>
    [Serializable]
    [TableOrView("ConnectivityReportView")]
    [TableName("ConnectivityReportView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Model
        /// <summary>
        /// Each property carries two Column attributes, one per library, with the same string. Both
        /// must change together, or the two mappings would point at different columns.
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// BuildingGUID is a non-nullable Guid, so it always has a value and holds the type's
        /// default until set; ConnectionGUID, next, is nullable and can be null.
        /// </summary>
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        public Guid BuildingGUID { get; set; }
        [Unique.Lib.NPoco.Column("ConnectionGUID")]
        [Unique.Utilities.DTO.Reflection.Column("ConnectionGUID")]
        public Guid? ConnectionGUID { get; set; }
        /// <summary>
        /// Strings need no ? to be null; an unset CircuitName is null, not empty.
        /// </summary>
        [Unique.Lib.NPoco.Column("Circuit_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Circuit_Name")]
        public String CircuitName { get; set; }
        /// <summary>
        /// Int16? holds -32768 to 32767 or null; a value outside that range cannot be stored in it.
        /// </summary>
        [Unique.Lib.NPoco.Column("Segment_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Segment_Number")]
        public Int16? SegmentNumber { get; set; }
        [Unique.Lib.NPoco.Column("Directory_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        public String DirectoryNumber { get; set; }
        [Unique.Lib.NPoco.Column("Port_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Port_Name")]
        public String PortName { get; set; }
        [Unique.Lib.NPoco.Column("SetGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SetGUID")]
        public Guid? SetGUID { get; set; }
        [Unique.Lib.NPoco.Column("CircuitGUID")]
        [Unique.Utilities.DTO.Reflection.Column("CircuitGUID")]
        public Guid? CircuitGUID { get; set; }
        /// <summary>
        /// Unlike PathPosition, this is a non-nullable Int16, so it never holds null and reads 0
        /// until set.
        /// </summary>
        [Unique.Lib.NPoco.Column("Terminal_Position")]
        [Unique.Utilities.DTO.Reflection.Column("Terminal_Position")]
        public Int16 TerminalPosition { get; set; }
        [Unique.Lib.NPoco.Column("Site")]
        [Unique.Utilities.DTO.Reflection.Column("Site")]
        public String Site { get; set; }
        [Unique.Lib.NPoco.Column("Building")]
        [Unique.Utilities.DTO.Reflection.Column("Building")]
        public String Building { get; set; }
        [Unique.Lib.NPoco.Column("Terminal")]
        [Unique.Utilities.DTO.Reflection.Column("Terminal")]
        public String Terminal { get; set; }
        [Unique.Lib.NPoco.Column("Connection")]
        [Unique.Utilities.DTO.Reflection.Column("Connection")]
        public String Connection { get; set; }
        /// <summary>
        /// Byte allows 0 to 255 and is non-nullable, so it defaults to 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("DedicatedPlant")]
        [Unique.Utilities.DTO.Reflection.Column("DedicatedPlant")]
        public Byte DedicatedPlant { get; set; }
        /// <summary>
        /// Path is a nullable Int32 number, while Site, Building, Terminal and Connection above are
        /// strings; PreviousPath and NextPath repeat that split.
        /// </summary>
        [Unique.Lib.NPoco.Column("Path")]
        [Unique.Utilities.DTO.Reflection.Column("Path")]
        public Int32? Path { get; set; }
        [Unique.Lib.NPoco.Column("Path_Position")]
        [Unique.Utilities.DTO.Reflection.Column("Path_Position")]
        public Int16? PathPosition { get; set; }
        [Unique.Lib.NPoco.Column("Floor")]
        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        public String Floor { get; set; }
        [Unique.Lib.NPoco.Column("Room")]
        [Unique.Utilities.DTO.Reflection.Column("Room")]
        public String Room { get; set; }
        [Unique.Lib.NPoco.Column("Jack")]
        [Unique.Utilities.DTO.Reflection.Column("Jack")]
        public String Jack { get; set; }
        /// <summary>
        /// Three plain string columns, mapped the same way and differing only in the trailing
        /// digit.
        /// </summary>
        [Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1")]
        public String ConnectivityMisc1 { get; set; }
        [Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2")]
        public String ConnectivityMisc2 { get; set; }
        [Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
        [Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3")]
        public String ConnectivityMisc3 { get; set; }
        /// <summary>
        /// The Previous_ properties lose the underscore in the property name but keep it in both
        /// attribute strings, which are what the mapping reads.
        /// </summary>
        [Unique.Lib.NPoco.Column("Previous_Site")]
        [Unique.Utilities.DTO.Reflection.Column("Previous_Site")]
        public String PreviousSite { get; set; }
        [Unique.Lib.NPoco.Column("Previous_Building")]
        [Unique.Utilities.DTO.Reflection.Column("Previous_Building")]
        public String PreviousBuilding { get; set; }
        [Unique.Lib.NPoco.Column("Previous_Terminal")]
        [Unique.Utilities.DTO.Reflection.Column("Previous_Terminal")]
        public String PreviousTerminal { get; set; }
        [Unique.Lib.NPoco.Column("Previous_Connection")]
        [Unique.Utilities.DTO.Reflection.Column("Previous_Connection")]
        public String PreviousConnection { get; set; }
        [Unique.Lib.NPoco.Column("Previous_Path")]
        [Unique.Utilities.DTO.Reflection.Column("Previous_Path")]
        public Int32? PreviousPath { get; set; }
        /// <summary>
        /// The Next_ properties mirror the Previous_ set in names and types, with NextPath as the
        /// only number.
        /// </summary>
        [Unique.Lib.NPoco.Column("Next_Site")]
        [Unique.Utilities.DTO.Reflection.Column("Next_Site")]
        public String NextSite { get; set; }
        [Unique.Lib.NPoco.Column("Next_Building")]
        [Unique.Utilities.DTO.Reflection.Column("Next_Building")]
        public String NextBuilding { get; set; }
        [Unique.Lib.NPoco.Column("Next_Terminal")]
        [Unique.Utilities.DTO.Reflection.Column("Next_Terminal")]
        public String NextTerminal { get; set; }
        [Unique.Lib.NPoco.Column("Next_Connection")]
        [Unique.Utilities.DTO.Reflection.Column("Next_Connection")]
        public String NextConnection { get; set; }
        [Unique.Lib.NPoco.Column("Next_Path")]
        [Unique.Utilities.DTO.Reflection.Column("Next_Path")]
        public Int32? NextPath { get; set; }
        #endregion Model
        #region Copy
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type, a nullable
        /// value type or an immutable string, so the copy shares nothing that can change, and
        /// editing it leaves the source row as it was. A mutable reference property added later
        /// would be shared between both.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast is needed because MemberwiseClone returns object; it cannot fail, as the
            // clone has the same runtime type as this instance.
            return (DTOBasic)MemberwiseClone();
        }
        #endregion // Copy
    }
    /// <summary>
    /// Declares no members: it only fixes CommonQuery's type argument to this namespace's DTOBasic,
    /// so each view namespace has its own Query type under the same class name.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
}
