/*
 * Describes the per-project facilities settings of a bulk import: SchemaDef holds the table and
 * seventeen column names, SchemaName returns them with an optional table prefix, and DTOBasic
 * carries one row mapped through both attribute sets from those constants. Eight settings are
 * plain byte codes, stored alongside nullable defaults (building and connection type GUIDs, a
 * start and end path number), a terminal name and two separator strings. Compare.IsMatch compares
 * all seventeen properties, Copy makes a shallow duplicate, and Query.GetHelper returns a new
 * InstanceTableQuery over DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportProjectFacilitiesSettings
{
    /// <summary>
    /// Column names mix styles: the three GUID reference columns are written without underscores
    /// ("BulkImportProjectGUID", "DefaultBuildingTypeGUID", "DefaultConnectionTypeGUID") while the
    /// rest use underscores, and each string must match the database column exactly, so none can be
    /// normalised to one style.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BulkImportProjectFacilitiesSettings";
        public const string FdGUID = "GUID";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdConnectivityImportOption = "Connectivity_Import_Option";
        public const string FdCrossDirection = "Cross_Direction";
        public const string FdMissingTerminalPathAssocAction = "Missing_Terminal_Path_Assoc_Action";
        public const string FdAssignedConnectionPathAction = "Assigned_Connection_Path_Action";
        public const string FdMissingBuildingAction = "Missing_Building_Action";
        public const string FdDefaultBuildingTypeGUID = "DefaultBuildingTypeGUID";
        public const string FdMissingTerminalAction = "Missing_Terminal_Action";
        public const string FdDefaultTerminalName = "Default_Terminal_Name";
        public const string FdMissingConnectionGroupAction = "Missing_Connection_Group_Action";
        public const string FdDefaultConnectionTypeGUID = "DefaultConnectionTypeGUID";
        public const string FdDefaultStartPathNumber = "Default_Start_Path_Number";
        public const string FdDefaultEndPathNumber = "Default_End_Path_Number";
        public const string FdMissingConnectionPathAction = "Missing_Connection_Path_Action";
        public const string FdGroupSeparator = "Group_Separator";
        public const string FdPathSeparator = "Path_Separator";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// includeTableName prefixes the table, so FnDefaultTerminalName(true) returns
        /// "BulkImportProjectFacilitiesSettings.Default_Terminal_Name" and FnDefaultTerminalName()
        /// returns "Default_Terminal_Name".
        /// </summary>
        public string FnGUID(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdGUID; }
        public string FnBulkImportProjectGUID(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdBulkImportProjectGUID; }
        public string FnConnectivityImportOption(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdConnectivityImportOption; }
        public string FnCrossDirection(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdCrossDirection; }
        public string FnMissingTerminalPathAssocAction(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdMissingTerminalPathAssocAction; }
        public string FnAssignedConnectionPathAction(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdAssignedConnectionPathAction; }
        public string FnMissingBuildingAction(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdMissingBuildingAction; }
        public string FnDefaultBuildingTypeGUID(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdDefaultBuildingTypeGUID; }
        public string FnMissingTerminalAction(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdMissingTerminalAction; }
        public string FnDefaultTerminalName(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdDefaultTerminalName; }
        public string FnMissingConnectionGroupAction(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdMissingConnectionGroupAction; }
        public string FnDefaultConnectionTypeGUID(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdDefaultConnectionTypeGUID; }
        public string FnDefaultStartPathNumber(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdDefaultStartPathNumber; }
        public string FnDefaultEndPathNumber(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdDefaultEndPathNumber; }
        public string FnMissingConnectionPathAction(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdMissingConnectionPathAction; }
        public string FnGroupSeparator(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdGroupSeparator; }
        public string FnPathSeparator(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdPathSeparator; }
    }

    /// <summary>
    /// ExplicitColumns restricts NPoco to properties marked with NPoco.Column; NPoco's key is named
    /// GUID at class level, and the project's PrimaryKey attribute marks the same property below,
    /// so both layers agree on the key.
    /// </summary>
    [NPoco.ExplicitColumns]
    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        
        /// <summary>
        /// Non-nullable Guid, so an instance built in code holds Guid.Empty here until it is set.
        /// </summary>
        [Column(SchemaDef.FdBulkImportProjectGUID)]
        [NPoco.Column(SchemaDef.FdBulkImportProjectGUID)]
        public Guid BulkImportProjectGUID { get; set; }
        
        /// <summary>
        /// This and the other seven byte settings carry no enum or range check in this class, so
        /// any value from 0 to 255 round-trips unchanged and is compared numerically in IsMatch.
        /// </summary>
        [Column(SchemaDef.FdConnectivityImportOption)]
        [NPoco.Column(SchemaDef.FdConnectivityImportOption)]
        public byte ConnectivityImportOption { get; set; }
        
        [Column(SchemaDef.FdCrossDirection)]
        [NPoco.Column(SchemaDef.FdCrossDirection)]
        public byte CrossDirection { get; set; }
        
        [Column(SchemaDef.FdMissingTerminalPathAssocAction)]
        [NPoco.Column(SchemaDef.FdMissingTerminalPathAssocAction)]
        public byte MissingTerminalPathAssocAction { get; set; }
        
        [Column(SchemaDef.FdAssignedConnectionPathAction)]
        [NPoco.Column(SchemaDef.FdAssignedConnectionPathAction)]
        public byte AssignedConnectionPathAction { get; set; }
        
        [Column(SchemaDef.FdMissingBuildingAction)]
        [NPoco.Column(SchemaDef.FdMissingBuildingAction)]
        public byte MissingBuildingAction { get; set; }
        
        /// <summary>
        /// Nullable, so null stays distinct from Guid.Empty; in IsMatch two nulls match and null
        /// never matches a value.
        /// </summary>
        [Column(SchemaDef.FdDefaultBuildingTypeGUID)]
        [NPoco.Column(SchemaDef.FdDefaultBuildingTypeGUID)]
        public Guid? DefaultBuildingTypeGUID { get; set; }
        
        [Column(SchemaDef.FdMissingTerminalAction)]
        [NPoco.Column(SchemaDef.FdMissingTerminalAction)]
        public byte MissingTerminalAction { get; set; }
        
        /// <summary>
        /// May be null; IsMatch treats null and an empty string as different and compares
        /// case-sensitively.
        /// </summary>
        [Column(SchemaDef.FdDefaultTerminalName)]
        [NPoco.Column(SchemaDef.FdDefaultTerminalName)]
        public string DefaultTerminalName { get; set; }
        
        [Column(SchemaDef.FdMissingConnectionGroupAction)]
        [NPoco.Column(SchemaDef.FdMissingConnectionGroupAction)]
        public byte MissingConnectionGroupAction { get; set; }
        
        [Column(SchemaDef.FdDefaultConnectionTypeGUID)]
        [NPoco.Column(SchemaDef.FdDefaultConnectionTypeGUID)]
        public Guid? DefaultConnectionTypeGUID { get; set; }
        
        /// <summary>
        /// Start and end path numbers are independent nullable ints; the class holds no relation
        /// between them, so either may be null and any pair, including a start above the end, is
        /// stored as given.
        /// </summary>
        [Column(SchemaDef.FdDefaultStartPathNumber)]
        [NPoco.Column(SchemaDef.FdDefaultStartPathNumber)]
        public int? DefaultStartPathNumber { get; set; }
        
        [Column(SchemaDef.FdDefaultEndPathNumber)]
        [NPoco.Column(SchemaDef.FdDefaultEndPathNumber)]
        public int? DefaultEndPathNumber { get; set; }
        
        [Column(SchemaDef.FdMissingConnectionPathAction)]
        [NPoco.Column(SchemaDef.FdMissingConnectionPathAction)]
        public byte MissingConnectionPathAction { get; set; }
        
        /// <summary>
        /// The separator strings carry no length or content limit in this class; null, empty and
        /// multi-character values are all kept as they are.
        /// </summary>
        [Column(SchemaDef.FdGroupSeparator)]
        [NPoco.Column(SchemaDef.FdGroupSeparator)]
        public string GroupSeparator { get; set; }
        
        [Column(SchemaDef.FdPathSeparator)]
        [NPoco.Column(SchemaDef.FdPathSeparator)]
        public string PathSeparator { get; set; }
        

        /// <summary>
        /// Shallow copy suffices because all fields are value types, nullable value types or
        /// immutable strings, so the copy and the original never share mutable state.
        /// </summary>
        public DTOBasic Copy()
        {
	        return (DTOBasic)MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Checks properties in column order and returns false at the first difference; a null
        /// argument throws NullReferenceException on the first property read.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) return false;
            if (first.ConnectivityImportOption != second.ConnectivityImportOption) return false;
            if (first.CrossDirection != second.CrossDirection) return false;
            if (first.MissingTerminalPathAssocAction != second.MissingTerminalPathAssocAction) return false;
            if (first.AssignedConnectionPathAction != second.AssignedConnectionPathAction) return false;
            if (first.MissingBuildingAction != second.MissingBuildingAction) return false;
            // Lifted equality on Guid? and int? makes null == null true, so two rows that both
            // lack a default still match here and for the path numbers below.
            if (first.DefaultBuildingTypeGUID != second.DefaultBuildingTypeGUID) return false;
            if (first.MissingTerminalAction != second.MissingTerminalAction) return false;
            if (first.DefaultTerminalName != second.DefaultTerminalName) return false;
            if (first.MissingConnectionGroupAction != second.MissingConnectionGroupAction) return false;
            if (first.DefaultConnectionTypeGUID != second.DefaultConnectionTypeGUID) return false;
            if (first.DefaultStartPathNumber != second.DefaultStartPathNumber) return false;
            if (first.DefaultEndPathNumber != second.DefaultEndPathNumber) return false;
            if (first.MissingConnectionPathAction != second.MissingConnectionPathAction) return false;
            if (first.GroupSeparator != second.GroupSeparator) return false;
            if (first.PathSeparator != second.PathSeparator) return false;
            return true;
        }
    }

    public class Query: CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new helper instance on every call.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
