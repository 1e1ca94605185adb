/*
 * Returns the NumberPlanListingDataSync table name and its column names as strings, optionally
 * qualified as table.column for queries that join tables. Each Fn method holds a fixed column
 * string and prepends "NumberPlanListingDataSync." only when includeTableName is true. No method
 * keeps state, so call order and choice of instance make no difference. The strings duplicate
 * SchemaDef and the Column attributes on DTOBasic, and Query hands this type to InstanceTableQuery
 * as its schema argument.
 */
namespace Unique.DTO.Table.NumberPlanListingDataSync
{
    public class SchemaName
    {
        /// <summary>
        /// The table prefix below is a separate literal in each method, so renaming the table means
        /// changing this value and every Fn method.
        /// </summary>
        public string TableOrViewName()
        {
            return "NumberPlanListingDataSync";
        }

        /// <summary>
        /// Default call FnGUID() yields "GUID"; FnGUID(true) yields
        /// "NumberPlanListingDataSync.GUID", joined with a bare dot and no quoting.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = "GUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnSyncProjectGUID(bool includeTableName = false)
        {
            var fieldName = "SyncProjectGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Column text keeps its underscore while the method name does not: "Processing_State", or
        /// "NumberPlanListingDataSync.Processing_State".
        /// </summary>
        public string FnProcessingState(bool includeTableName = false)
        {
            var fieldName = "Processing_State";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnRecordState(bool includeTableName = false)
        {
            var fieldName = "Record_State";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnStatus(bool includeTableName = false)
        {
            var fieldName = "Status";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Paired columns start here; each is followed by its _CAIRS twin, as in
        /// NumberPlanListingGUID and NumberPlanListingGUID_CAIRS.
        /// </summary>
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            var fieldName = "NumberPlanListingGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Gives "NumberPlanListingGUID_CAIRS", the only underscore being the one before the
        /// suffix.
        /// </summary>
        public string FnNumberPlanListingGUIDCAIRS(bool includeTableName = false)
        {
            var fieldName = "NumberPlanListingGUID_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnNumberPlanGUID(bool includeTableName = false)
        {
            var fieldName = "NumberPlanGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnNumberPlanGUIDCAIRS(bool includeTableName = false)
        {
            var fieldName = "NumberPlanGUID_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// FnDirectoryNumber(true) gives "NumberPlanListingDataSync.Directory_Number".
        /// </summary>
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            var fieldName = "Directory_Number";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnDirectoryNumberCAIRS(bool includeTableName = false)
        {
            var fieldName = "Directory_Number_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Number_Type"; DTOBasic reads this column into a nullable byte.
        /// </summary>
        public string FnNumberType(bool includeTableName = false)
        {
            var fieldName = "Number_Type";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnNumberTypeCAIRS(bool includeTableName = false)
        {
            var fieldName = "Number_Type_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var fieldName = "SwitchGUID";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Yields "SwitchGUID_CAIRS"; as with the other GUID names, the suffix brings the only
        /// underscore.
        /// </summary>
        public string FnSwitchGUIDCAIRS(bool includeTableName = false)
        {
            var fieldName = "SwitchGUID_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Date_Last_Deleted maps to a nullable DateTime on DTOBasic.
        /// </summary>
        public string FnDateLastDeleted(bool includeTableName = false)
        {
            var fieldName = "Date_Last_Deleted";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Last column of the table; a column added to DTOBasic needs a matching method here and a
        /// constant in SchemaDef.
        /// </summary>
        public string FnDateLastDeletedCAIRS(bool includeTableName = false)
        {
            var fieldName = "Date_Last_Deleted_CAIRS";
            if (includeTableName)
            {
                fieldName = "NumberPlanListingDataSync." + fieldName;
            }
            return fieldName;
        }
    }
}
