/*
 * Produces SwitchSyncLog_EWSD column names from the SchemaDef constants, either bare or prefixed
 * with the table name and a dot. The class holds no fields and each method reads only constants,
 * so any instance gives the same results. Query.GetHelper uses it as the schema type argument of
 * InstanceTableQuery.
 */
namespace Unique.DTO.Table.SwitchSyncLogEWSD
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// includeTableName defaults to false and returns the bare column. When it is true, the
        /// table name and a dot are prepended without quoting, so FnGUID(true) gives
        /// SwitchSyncLog_EWSD.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSwitchGUID : SchemaDef.FdSwitchGUID;
        }

        public string FnSwitchType(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSwitchType : SchemaDef.FdSwitchType;
        }

        public string FnSyncType(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncType : SchemaDef.FdSyncType;
        }

        public string FnRequestID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdRequestID : SchemaDef.FdRequestID;
        }

        public string FnSyncStatus(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncStatus : SchemaDef.FdSyncStatus;
        }

        public string FnSyncDetails(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncDetails : SchemaDef.FdSyncDetails;
        }

        /// <summary>
        /// Gives the database column, not the property name. FnDateTime() returns Date_Time, and
        /// FnDateTime(true) returns SwitchSyncLog_EWSD.Date_Time.
        /// </summary>
        public string FnDateTime(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdDateTime : SchemaDef.FdDateTime;
        }

        public string FnRecordsOutofSync(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdRecordsOutofSync : SchemaDef.FdRecordsOutofSync;
        }

        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncProjectGUID : SchemaDef.FdSyncProjectGUID;
        }

        /// <summary>
        /// FnSyncParameters(true) gives SwitchSyncLog_EWSD.Sync_Parameters.
        /// </summary>
        public string FnSyncParameters(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncParameters : SchemaDef.FdSyncParameters;
        }
    }
}
