/*
 * Produces SwitchSyncRequest column names from the SchemaDef constants, either bare or qualified
 * as table name, dot, column. The class holds no fields and each method reads only constants, so
 * instances are interchangeable and calls can happen in any order.
 */
namespace Unique.DTO.Table.SwitchSyncRequest
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// includeTableName defaults to false and gives the bare column. When it is true, the table
        /// name and a dot are prepended without quoting, so FnGUID(true) returns
        /// SwitchSyncRequest.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID : SchemaDef.FdGUID;
        }

        /// <summary>
        /// Gives the database spelling, not the constant name. FnRequestDateandTime() returns
        /// Request_Date_and_Time, and with true it returns SwitchSyncRequest.Request_Date_and_Time.
        /// </summary>
        public string FnRequestDateandTime(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdRequestDateandTime : SchemaDef.FdRequestDateandTime;
        }

        public string FnScheduleDateandTime(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdScheduleDateandTime : SchemaDef.FdScheduleDateandTime;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSwitchGUID : SchemaDef.FdSwitchGUID;
        }

        public string FnSyncRecordGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncRecordGUID : SchemaDef.FdSyncRecordGUID;
        }

        public string FnSyncRecordTable(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncRecordTable : SchemaDef.FdSyncRecordTable;
        }

        public string FnSwitchSyncHistoryGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSwitchSyncHistoryGUID : SchemaDef.FdSwitchSyncHistoryGUID;
        }

        /// <summary>
        /// FnDeleteRecordDuringSync(true) returns SwitchSyncRequest.Delete_Record_During_Sync.
        /// </summary>
        public string FnDeleteRecordDuringSync(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdDeleteRecordDuringSync : SchemaDef.FdDeleteRecordDuringSync;
        }

        public string FnSyncRequestStatus(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdSyncRequestStatus : SchemaDef.FdSyncRequestStatus;
        }

        public string FnRequestedByUserGUID(bool includeTableName = false)
        {
            return includeTableName ? SchemaDef.TableOrViewName + "." + SchemaDef.FdRequestedByUserGUID : SchemaDef.FdRequestedByUserGUID;
        }
    }
}
