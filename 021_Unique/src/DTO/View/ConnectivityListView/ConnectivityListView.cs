/*
 * Supplies the column and view names of ConnectivityListView as strings, so SQL or mapping code
 * can refer to them without scattering literals. SchemaDef holds them as compile-time constants.
 * SchemaName returns the same names from methods that can add the "ConnectivityListView."
 * qualifier on request. Each method repeats its own literal instead of reading SchemaDef, so
 * renaming a column means editing the constant and the method separately. Renaming the view
 * touches SchemaDef.TableOrViewName, SchemaName.TableOrViewName() and the prefix inside every Fn
 * method.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.ConnectivityListView
{
    /// <summary>
    /// Because these are const, they can appear in attribute arguments, switch cases and other
    /// constant expressions. Each Fd name is the column text with underscores removed, so
    /// FdTerminalPosition holds "Terminal_Position".
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Bare view name with no schema, brackets or trailing dot, matching the text that
        /// SchemaName prepends before its own dot.
        /// </summary>
        public const string TableOrViewName = "ConnectivityListView";
        public const string FdGUID = "GUID";
        public const string FdAssignmentGUID = "AssignmentGUID";
        /// <summary>
        /// First column whose stored name keeps an underscore, so the member name CrossSite must
        /// not be used as the column text; use the constant's value "Cross_Site".
        /// </summary>
        public const string FdCrossSite = "Cross_Site";
        public const string FdBuilding = "Building";
        public const string FdTerminal = "Terminal";
        public const string FdConnection = "Connection";
        public const string FdPath = "Path";
        public const string FdPathUsageGUID = "PathUsageGUID";
        public const string FdTerminalPosition = "Terminal_Position";
        public const string FdPathPosition = "Path_Position";
        public const string FdBindingPost = "Binding_Post";
        public const string FdFrame = "Frame";
        public const string FdRow = "Row";
        public const string FdBlock = "Block";
        public const string FdPin = "Pin";
        /// <summary>
        /// The five In_ columns repeat Binding_Post, Frame, Row, Block and Pin one for one. Each
        /// in-side name is its counterpart with "In_" in front, so FdInRow is "In_Row".
        /// </summary>
        public const string FdInBindingPost = "In_Binding_Post";
        public const string FdInFrame = "In_Frame";
        public const string FdInRow = "In_Row";
        public const string FdInBlock = "In_Block";
        public const string FdInPin = "In_Pin";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdConnectionGUID = "ConnectionGUID";
        /// <summary>
        /// Spelled without an underscore here, while the ConnectivityMainWithPort view spells its
        /// column "Dedicated_Plant", so the two namespaces' constants are not interchangeable.
        /// </summary>
        public const string FdDedicatedPlant = "DedicatedPlant";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        /// <summary>
        /// The three misc column names are identical in ConnectivityMainWithPort. When both views
        /// appear in one statement, only a table qualifier such as the one SchemaName adds tells
        /// them apart.
        /// </summary>
        public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
        public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
        public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
    }

    /// <summary>
    /// Has no fields, so every instance returns the same strings and a fresh new SchemaName() is as
    /// good as a shared one. Callers still need an instance, because the methods are not static.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as the SchemaDef.TableOrViewName constant.
        /// </summary>
        public string TableOrViewName()
        {
            return "ConnectivityListView";
        }

        /// <summary>
        /// Every Fn method follows this shape: return the bare column name by default, or prefix
        /// the view name and a dot when includeTableName is true. FnGUID() gives "GUID", and
        /// FnGUID(true) gives "ConnectivityListView.GUID". No quoting or brackets are added in
        /// either case.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var name = "GUID";
            // Qualification matters once a query joins another source with its own GUID column,
            // where the bare name would be ambiguous to SQL.
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnAssignmentGUID(bool includeTableName = false)
        {
            var name = "AssignmentGUID";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnCrossSite(bool includeTableName = false)
        {
            var name = "Cross_Site";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnBuilding(bool includeTableName = false)
        {
            var name = "Building";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnTerminal(bool includeTableName = false)
        {
            var name = "Terminal";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnConnection(bool includeTableName = false)
        {
            var name = "Connection";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnPath(bool includeTableName = false)
        {
            var name = "Path";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnPathUsageGUID(bool includeTableName = false)
        {
            var name = "PathUsageGUID";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        /// <summary>
        /// The method name drops the underscore but the result keeps it: FnTerminalPosition(true)
        /// yields "ConnectivityListView.Terminal_Position".
        /// </summary>
        public string FnTerminalPosition(bool includeTableName = false)
        {
            var name = "Terminal_Position";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnPathPosition(bool includeTableName = false)
        {
            var name = "Path_Position";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnBindingPost(bool includeTableName = false)
        {
            var name = "Binding_Post";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnFrame(bool includeTableName = false)
        {
            var name = "Frame";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnRow(bool includeTableName = false)
        {
            var name = "Row";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnBlock(bool includeTableName = false)
        {
            var name = "Block";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnPin(bool includeTableName = false)
        {
            var name = "Pin";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        /// <summary>
        /// The In-side methods follow the same rule; FnInPin(true) yields
        /// "ConnectivityListView.In_Pin".
        /// </summary>
        public string FnInBindingPost(bool includeTableName = false)
        {
            var name = "In_Binding_Post";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnInFrame(bool includeTableName = false)
        {
            var name = "In_Frame";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnInRow(bool includeTableName = false)
        {
            var name = "In_Row";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnInBlock(bool includeTableName = false)
        {
            var name = "In_Block";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnInPin(bool includeTableName = false)
        {
            var name = "In_Pin";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnBuildingGUID(bool includeTableName = false)
        {
            var name = "BuildingGUID";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnConnectionGUID(bool includeTableName = false)
        {
            var name = "ConnectionGUID";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        /// <summary>
        /// Returns "DedicatedPlant" with no underscore, consistent with FdDedicatedPlant in this
        /// namespace.
        /// </summary>
        public string FnDedicatedPlant(bool includeTableName = false)
        {
            var name = "DedicatedPlant";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnFloor(bool includeTableName = false)
        {
            var name = "Floor";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnRoom(bool includeTableName = false)
        {
            var name = "Room";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnJack(bool includeTableName = false)
        {
            var name = "Jack";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            var name = "Connectivity_Misc_1";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            var name = "Connectivity_Misc_2";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
        /// <summary>
        /// Last of the column methods. Its literal "Connectivity_Misc_3" must track
        /// FdConnectivityMisc3 by hand, since nothing links the two.
        /// </summary>
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            var name = "Connectivity_Misc_3";
            if (includeTableName)
                name = "ConnectivityListView." + name;
            return name;
        }
    }
}
