/*
 * Builds SwitchSyncHistory column names from the SchemaDef constants, either bare or qualified
 * with the table name and a dot. The class has no fields, so any instance returns the same
 * strings. Query.GetHelper passes this class as the schema type argument of InstanceTableQuery.
 */
namespace Unique.DTO.Table.SwitchSyncHistory
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With includeTableName true, the result is the table name, a dot and the column name,
        /// with no brackets or quoting added. The default false returns the column name alone.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSwitchGUID : SchemaDef.FdSwitchGUID;
        }

        /// <summary>
        /// Returns the database column, not the property name. FnStartDate() gives Start_Date,
        /// while FnStartDate(true) gives SwitchSyncHistory.Start_Date.
        /// </summary>
        public string FnStartDate(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdStartDate : SchemaDef.FdStartDate;
        }

        public string FnEndDate(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdEndDate : SchemaDef.FdEndDate;
        }

        public string FnStatusValue(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdStatusValue : SchemaDef.FdStatusValue;
        }

        public string FnStatusMessage(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdStatusMessage : SchemaDef.FdStatusMessage;
        }

        public string FnSyncScope(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncScope : SchemaDef.FdSyncScope;
        }

        public string FnSyncLocalChanges(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncLocalChanges : SchemaDef.FdSyncLocalChanges;
        }

        public string FnSyncSwitchChanges(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncSwitchChanges : SchemaDef.FdSyncSwitchChanges;
        }
    }
}
