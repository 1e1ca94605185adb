/*
 * Builds the SwitchSyncProject table name and column names at run time. Each column method returns
 * the bare name or, when its flag is true, the name prefixed with the table name and a dot. The
 * column literals repeat those in SchemaDef for the same table, so renaming a column means
 * changing both classes to keep them in step. No method reads or writes state, so every instance
 * gives the same results.
 */
namespace Unique.DTO.Table.SwitchSyncProject
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name with no schema or brackets. The column methods write the
        /// same text into their prefix directly rather than calling this method.
        /// </summary>
        public string TableOrViewName()
        {
            return "SwitchSyncProject";
        }

        /// <summary>
        /// With the default false the result is "GUID"; passing true gives
        /// "SwitchSyncProject.GUID", the form needed when a query joins tables that each have a
        /// GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnProjectName(bool includeTableName = false)
        {
            string name = "ProjectName";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string name = "SwitchGUID";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnSwitchType(bool includeTableName = false)
        {
            string name = "SwitchType";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnScriptGUID(bool includeTableName = false)
        {
            string name = "ScriptGUID";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnAction(bool includeTableName = false)
        {
            string name = "Action";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnAutoUpdate(bool includeTableName = false)
        {
            string name = "AutoUpdate";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnSingleRecordSync(bool includeTableName = false)
        {
            string name = "SingleRecordSync";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string name = "Description";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        /// <summary>
        /// Returns the underscored database name, so FnComparisonType(true) yields
        /// "SwitchSyncProject.Comparison_Type". Neither part is quoted or escaped.
        /// </summary>
        public string FnComparisonType(bool includeTableName = false)
        {
            string name = "Comparison_Type";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnEndOfLineCharacters(bool includeTableName = false)
        {
            string name = "End_Of_Line_Characters";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }

        public string FnUseAdvancedSyncOptions(bool includeTableName = false)
        {
            string name = "Use_Advanced_Sync_Options";
            if (includeTableName)
            {
                name = "SwitchSyncProject." + name;
            }

            return name;
        }
    }
}
