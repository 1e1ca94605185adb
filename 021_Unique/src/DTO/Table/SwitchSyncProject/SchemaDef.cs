/*
 * Compile-time constants naming the SwitchSyncProject table and each of its columns, usable
 * wherever C# requires a constant string, such as attribute arguments and switch labels.
 */
namespace Unique.DTO.Table.SwitchSyncProject
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSyncProject";
        public const string FdGUID = "GUID";
        public const string FdProjectName = "ProjectName";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitchType = "SwitchType";
        public const string FdScriptGUID = "ScriptGUID";
        public const string FdAction = "Action";
        public const string FdAutoUpdate = "AutoUpdate";
        public const string FdSingleRecordSync = "SingleRecordSync";
        public const string FdDescription = "Description";
        /// <summary>
        /// The last three column names keep underscores that the constant names drop, so
        /// FdComparisonType holds "Comparison_Type", not "ComparisonType".
        /// </summary>
        public const string FdComparisonType = "Comparison_Type";
        public const string FdEndOfLineCharacters = "End_Of_Line_Characters";
        public const string FdUseAdvancedSyncOptions = "Use_Advanced_Sync_Options";
    }
}
