/*
 * Keeps the column names of the SwitchScriptMain table in one place and hands them out either bare
 * or prefixed with the table name. SchemaDef holds the strings as compile-time constants, and
 * every SchemaName method reads its value from there, so a renamed column only needs its constant
 * changed. SchemaName keeps no state, so any instance gives the same results and its methods can
 * be called in any order.
 */
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchScriptMain
{
    /// <summary>
    /// C# inlines const values into the calling code at compile time, so code in other assemblies
    /// keeps the old text until it is rebuilt after a value here changes.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Also serves as the prefix that each SchemaName method adds when a qualified name is
        /// requested.
        /// </summary>
        public const string TableOrViewName = "SwitchScriptMain";
        public const string FdGUID = "GUID";
        public const string FdScriptCategory = "Script_Category";
        public const string FdScriptName = "Script_Name";
        public const string FdIsPublic = "IsPublic";
        public const string FdSetCategory = "SetCategory";
        public const string FdReleasePhase = "ReleasePhase";
        /// <summary>
        /// Several constants differ from their member names by underscores, as here, so queries
        /// must use the constant's value rather than the member name.
        /// </summary>
        public const string FdLastUpdatedDate = "Last_Updated_Date";
        public const string FdSwitchType = "SwitchType";
        public const string FdRoutingConfiguration = "RoutingConfiguration";
        public const string FdDefaultWorkOrderRuntime = "DefaultWorkOrderRuntime";
        public const string FdDataRowState = "DataRowState";
        public const string FdRelatedCAIRSTable = "RelatedCAIRSTable";
        public const string FdRelatedWorkFlowType = "Related_WorkFlow_Type";
        public const string FdRelatedWorkFlowName = "Related_WorkFlow_Name";
        public const string FdScriptHelp = "Script_Help";
    }
    /// <summary>
    /// Each method returns one column name from SchemaDef, with an optional "table." prefix built
    /// the same way in every method.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// Returns "GUID" by default; with includeTableName true it joins the table name, a dot and
        /// the column to give "SwitchScriptMain.GUID". No brackets or quotes are added, so a caller
        /// that needs escaped identifiers must add them itself.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnScriptCategory(bool includeTableName = false)
        {
            var output = SchemaDef.FdScriptCategory;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnScriptName(bool includeTableName = false)
        {
            var output = SchemaDef.FdScriptName;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnIsPublic(bool includeTableName = false)
        {
            var output = SchemaDef.FdIsPublic;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnSetCategory(bool includeTableName = false)
        {
            var output = SchemaDef.FdSetCategory;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnReleasePhase(bool includeTableName = false)
        {
            var output = SchemaDef.FdReleasePhase;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        /// <summary>
        /// With includeTableName true this yields "SwitchScriptMain.Last_Updated_Date", which is
        /// the underscored database spelling and not the method name.
        /// </summary>
        public string FnLastUpdatedDate(bool includeTableName = false)
        {
            var output = SchemaDef.FdLastUpdatedDate;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnSwitchType(bool includeTableName = false)
        {
            var output = SchemaDef.FdSwitchType;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnRoutingConfiguration(bool includeTableName = false)
        {
            var output = SchemaDef.FdRoutingConfiguration;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnDefaultWorkOrderRuntime(bool includeTableName = false)
        {
            var output = SchemaDef.FdDefaultWorkOrderRuntime;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnDataRowState(bool includeTableName = false)
        {
            var output = SchemaDef.FdDataRowState;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnRelatedCAIRSTable(bool includeTableName = false)
        {
            var output = SchemaDef.FdRelatedCAIRSTable;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnRelatedWorkFlowType(bool includeTableName = false)
        {
            var output = SchemaDef.FdRelatedWorkFlowType;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnRelatedWorkFlowName(bool includeTableName = false)
        {
            var output = SchemaDef.FdRelatedWorkFlowName;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        /// <summary>
        /// Adding a column follows the same two steps used throughout: a constant in SchemaDef and
        /// a matching method here that reads it.
        /// </summary>
        public string FnScriptHelp(bool includeTableName = false)
        {
            var output = SchemaDef.FdScriptHelp;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }

    }
}
