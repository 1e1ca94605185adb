/*
 * Holds the PendingScriptsSets view's name and its column names in two forms. SchemaDef gives them
 * as compile-time constants. SchemaName returns the same strings from methods, optionally prefixed
 * with the view name and a dot. The two classes share no state and each repeats the literal
 * strings itself, so renaming a column or the view means changing SchemaDef and every affected
 * SchemaName method. Nothing here touches a database; callers only get plain strings back.
 */
using System.Web;

using System.Xml.Serialization;
using System.Linq.Expressions;

using Unique.Utilities;
using Unique.Utilities.DTO;

namespace Unique.DTO.View.PendingScriptsSets
{
    /// <summary>
    /// Being const, these values are copied into calling assemblies when they are compiled, so a
    /// change here reaches another assembly only after that assembly is rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Matches the string that SchemaName.TableOrViewName() returns and the prefix that every
        /// SchemaName method adds.
        /// </summary>
        public const string TableOrViewName = "PendingScriptsSets";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// The constant names drop the underscores that the column names keep: FdBuildingName holds
        /// "Building_Name" and FdDirectoryBuildingName holds "Directory_Building_Name".
        /// </summary>
        public const string FdBuildingName = "Building_Name";
        public const string FdDirectoryBuildingName = "Directory_Building_Name";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdPortName = "Port_Name";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSite = "Site";
        public const string FdSwitchName = "Switch_Name";
        public const string FdOrganizationName = "Organization_Name";
    }

    /// <summary>
    /// Has no fields, so every instance gives the same results; the methods are instance methods,
    /// so a caller needs an instance to reach them. Each Fn method pairs with one SchemaDef
    /// constant and returns the same column name.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "PendingScriptsSets";
        }

        /// <summary>
        /// When includeTableName is false the bare column name comes back. When it is true, the
        /// view name and a dot are prepended by plain concatenation, with no quoting or brackets.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string name = "SiteGUID";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string name = "OrganizationGUID";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        /// <summary>
        /// Example: FnBuildingName() returns "Building_Name" and FnBuildingName(true) returns
        /// "PendingScriptsSets.Building_Name"; every method below follows the same pattern.
        /// </summary>
        public string FnBuildingName(bool includeTableName = false)
        {
            string name = "Building_Name";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnDirectoryBuildingName(bool includeTableName = false)
        {
            string name = "Directory_Building_Name";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnFloor(bool includeTableName = false)
        {
            string name = "Floor";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnRoom(bool includeTableName = false)
        {
            string name = "Room";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnJack(bool includeTableName = false)
        {
            string name = "Jack";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnPrimaryNumber(bool includeTableName = false)
        {
            string name = "Primary_Number";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnPortName(bool includeTableName = false)
        {
            string name = "Port_Name";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnSite(bool includeTableName = false)
        {
            string name = "Site";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        public string FnSwitchName(bool includeTableName = false)
        {
            string name = "Switch_Name";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
        /// <summary>
        /// The last method here; its literal matches SchemaDef.FdOrganizationName, and like the
        /// others it must be changed along with that constant.
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false)
        {
            string name = "Organization_Name";
            if (includeTableName) name = "PendingScriptsSets." + name;
            return name;
        }
    }
}
