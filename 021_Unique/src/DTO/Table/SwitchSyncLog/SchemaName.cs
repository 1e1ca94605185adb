/*
 * Produces SwitchSyncLog column names from the SchemaDef constants, either bare or qualified as
 * table name, dot, column. Each method reads only constants and the class has no fields, so
 * instances are interchangeable. Query.GetHelper supplies this class as the schema type argument
 * of InstanceTableQuery.
 */
namespace Unique.DTO.Table.SwitchSyncLog
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// includeTableName defaults to false. When it is true, the table name and a dot are
        /// prepended with no quoting, so FnGUID(true) returns SwitchSyncLog.GUID.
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
        /// Returns the database column name rather than the property name. FnDateTime() gives
        /// Date_Time, and FnDateTime(true) gives SwitchSyncLog.Date_Time.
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
        /// FnSyncParameters(true) yields SwitchSyncLog.Sync_Parameters.
        /// </summary>
        public string FnSyncParameters(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncParameters : SchemaDef.FdSyncParameters;
        }
    }
}
