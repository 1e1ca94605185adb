/*
 * Gives the CollectBlock table and column names as constants, one for each DTOBasic column. Being
 * const, these values are compiled into each calling assembly, so a change only reaches callers
 * after they are rebuilt.
 */
namespace Unique.DTO.Table.CollectBlock
{
    // Maps to the table [CollectBlock] in the database
    #region SchemaDef
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectBlock";
        public const string FdGUID = "GUID";
        public const string FdCollectSessionGUID = "CollectSessionGUID";
        /// <summary>
        /// Holds the database spelling, Block_Sequence_Number, not the property name
        /// BlockSequenceNumber.
        /// </summary>
        public const string FdBlockSequenceNumber = "Block_Sequence_Number";
        public const string FdBlockStartDate = "Block_Start_Date";
        public const string FdBlockEndDate = "Block_End_Date";
        public const string FdRemoteFileName = "Remote_File_Name";
        public const string FdRemoteFileCreationDate = "Remote_File_Creation_Date";
        public const string FdRemoteFileModifiedDate = "Remote_File_Modified_Date";
        public const string FdRemoteFilePath = "Remote_File_Path";
    }
    #endregion
}
