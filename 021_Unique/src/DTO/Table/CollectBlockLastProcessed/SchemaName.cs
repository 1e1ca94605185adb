/*
 * Returns SQL names for the CollectBlockLastProcessed table and its six columns, either bare or
 * qualified with "CollectBlockLastProcessed.". Query.GetHelper uses this class as a type argument.
 * The strings must match DTOBasic's attributes and SchemaDef.
 */
namespace Unique.DTO.Table.CollectBlockLastProcessed
{
    // Maps to the table [CollectBlockLastProcessed] in the database
    #region Schema definition

    public class SchemaName
    {
        /// <summary>
        /// Returns the unqualified table name, which is also the prefix text used by each Fn
        /// method.
        /// </summary>
        public string TableOrViewName() {return "CollectBlockLastProcessed";}
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "CollectBlockLastProcessed." + columnName;
            return columnName;
        }
        public string FnCollectBlockGUID (bool includeTableName = false)
        {
            string columnName = "CollectBlockGUID";
            if (includeTableName == true)
                columnName = "CollectBlockLastProcessed." + columnName;
            return columnName;
        }
        public string FnMatchSourceGUID (bool includeTableName = false)
        {
            string columnName = "MatchSourceGUID";
            if (includeTableName == true)
                columnName = "CollectBlockLastProcessed." + columnName;
            return columnName;
        }
        /// <summary>
        /// FnLastRecordSequence(true) returns "CollectBlockLastProcessed.Last_Record_Sequence", and
        /// FnLastRecordSequence() returns "Last_Record_Sequence".
        /// </summary>
        public string FnLastRecordSequence (bool includeTableName = false)
        {
            string columnName = "Last_Record_Sequence";
            if (includeTableName == true)
                columnName = "CollectBlockLastProcessed." + columnName;
            return columnName;
        }
        /// <summary>
        /// Returns the column spelling Processed_Date_and_Time, not the property name.
        /// </summary>
        public string FnProcessedDateandTime (bool includeTableName = false)
        {
            string columnName = "Processed_Date_and_Time";
            if (includeTableName == true)
                columnName = "CollectBlockLastProcessed." + columnName;
            return columnName;
        }
        public string FnIsFinalized (bool includeTableName = false)
        {
            string columnName = "Is_Finalized";
            if (includeTableName == true)
                columnName = "CollectBlockLastProcessed." + columnName;
            return columnName;
        }
    }
    #endregion
}
