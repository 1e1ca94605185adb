/*
 * Supplies SQL names for the CollectBlock table to the query helper that Query.GetHelper creates.
 * Each Fn method starts from the database column spelling, and only when includeTableName is true
 * does it prepend "CollectBlock." to that name. The strings repeat those in SchemaDef and in
 * DTOBasic's attributes, so a renamed column must be changed in all three places.
 */
namespace Unique.DTO.Table.CollectBlock
{
    // Maps to the table [CollectBlock] in the database
    #region Schema definition

    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name, the same text each Fn method puts before the dot.
        /// </summary>
        public string TableOrViewName() {return "CollectBlock";}
        /// <summary>
        /// FnGUID(true) yields "CollectBlock.GUID", which sets this key apart from any other GUID
        /// column in a join.
        /// </summary>
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        public string FnCollectSessionGUID (bool includeTableName = false)
        {
            string columnName = "CollectSessionGUID";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        /// <summary>
        /// FnBlockSequenceNumber() returns "Block_Sequence_Number", and FnBlockSequenceNumber(true)
        /// returns "CollectBlock.Block_Sequence_Number".
        /// </summary>
        public string FnBlockSequenceNumber (bool includeTableName = false)
        {
            string columnName = "Block_Sequence_Number";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        public string FnBlockStartDate (bool includeTableName = false)
        {
            string columnName = "Block_Start_Date";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        public string FnBlockEndDate (bool includeTableName = false)
        {
            string columnName = "Block_End_Date";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        public string FnRemoteFileName (bool includeTableName = false)
        {
            string columnName = "Remote_File_Name";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        public string FnRemoteFileCreationDate (bool includeTableName = false)
        {
            string columnName = "Remote_File_Creation_Date";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        public string FnRemoteFileModifiedDate (bool includeTableName = false)
        {
            string columnName = "Remote_File_Modified_Date";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
        /// <summary>
        /// Names are joined with a bare dot and no brackets or quotes, so any quoting is left to
        /// the caller.
        /// </summary>
        public string FnRemoteFilePath (bool includeTableName = false)
        {
            string columnName = "Remote_File_Path";
            if (includeTableName == true)
                columnName = "CollectBlock." + columnName;
            return columnName;
        }
    }
    #endregion
}
