/*
 * Builds SQL names for the CollectErrorLog table. Each Fn method returns the column name, prefixed
 * with "CollectErrorLog." when includeTableName is true.
 */
namespace Unique.DTO.Table.CollectErrorLog
{
    // Maps to the table [CollectErrorLog] in the database
    #region Schema definition

    public class SchemaName
    {
        public string TableOrViewName() {return "CollectErrorLog";}
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "CollectErrorLog." + columnName;
            return columnName;
        }
        public string FnRawRecordGUID (bool includeTableName = false)
        {
            string columnName = "RawRecordGUID";
            if (includeTableName == true)
                columnName = "CollectErrorLog." + columnName;
            return columnName;
        }
        /// <summary>
        /// FnErrorMessage(true) returns "CollectErrorLog.Error_Message", and FnErrorMessage()
        /// returns "Error_Message".
        /// </summary>
        public string FnErrorMessage (bool includeTableName = false)
        {
            string columnName = "Error_Message";
            if (includeTableName == true)
                columnName = "CollectErrorLog." + columnName;
            return columnName;
        }
    }
    #endregion
}
