/*
 * Gives CollectBlockLastProcessed table and column names as compile-time constants matching
 * DTOBasic's column attributes.
 */
namespace Unique.DTO.Table.CollectBlockLastProcessed
{
    // Maps to the table [CollectBlockLastProcessed] in the database
    #region SchemaDef
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectBlockLastProcessed";
        public const string FdGUID = "GUID";
        public const string FdCollectBlockGUID = "CollectBlockGUID";
        public const string FdMatchSourceGUID = "MatchSourceGUID";
        public const string FdLastRecordSequence = "Last_Record_Sequence";
        /// <summary>
        /// Holds the database spelling, including the lowercase "and".
        /// </summary>
        public const string FdProcessedDateandTime = "Processed_Date_and_Time";
        public const string FdIsFinalized = "Is_Finalized";
    }
    #endregion
}
