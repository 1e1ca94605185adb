/*
 * Lists the NumberPlanListingDataSync table name and its seventeen column names as constants,
 * matching the strings returned by SchemaName and the Column attributes on DTOBasic in this
 * namespace. After the first five, columns come in pairs, the second adding a _CAIRS suffix, e.g.
 * SwitchGUID and SwitchGUID_CAIRS.
 */
namespace Unique.DTO.Table.NumberPlanListingDataSync
{
    public class SchemaDef
    {
        /// <summary>
        /// As const values they are compiled into callers, which need a rebuild when one changes.
        /// </summary>
        public const string TableOrViewName = "NumberPlanListingDataSync";
        public const string FdGUID = "GUID";
        public const string FdSyncProjectGUID = "SyncProjectGUID";
        public const string FdProcessingState = "Processing_State";
        public const string FdRecordState = "Record_State";
        public const string FdStatus = "Status";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdNumberPlanListingGUIDCAIRS = "NumberPlanListingGUID_CAIRS";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdNumberPlanGUIDCAIRS = "NumberPlanGUID_CAIRS";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdDirectoryNumberCAIRS = "Directory_Number_CAIRS";
        public const string FdNumberType = "Number_Type";
        public const string FdNumberTypeCAIRS = "Number_Type_CAIRS";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSwitchGUIDCAIRS = "SwitchGUID_CAIRS";
        public const string FdDateLastDeleted = "Date_Last_Deleted";
        public const string FdDateLastDeletedCAIRS = "Date_Last_Deleted_CAIRS";
    }
}
