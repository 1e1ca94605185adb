/*
 * Lists the ArchiveHistory table name and its twelve column names as string constants; being
 * const, they are compiled into every caller, so a rename here takes effect elsewhere only after
 * those callers are rebuilt.
 */
namespace Unique.DTO.Table.ArchiveHistory
{

	public class SchemaDef  
	{
        ///
        //-------------------------------------------#region Table Name-------------------------------------------
        ///
        public const string TableOrViewName = "ArchiveHistory";
        ///
        //-------------------------------------------#endregion Table Name---------------------------------------
        ///
        //
        //
        ///
        //-------------------------------------------#region Field Names-------------------------------------------
        ///
        //
        public const string FdGUID              = "GUID";
        /// <summary>
        /// Each Fd constant name drops the underscores that its value keeps, so FdUserGUID holds
        /// User_GUID and FdNumberOfRecords holds Number_Of_Records.
        /// </summary>
        public const string FdUserGUID          = "User_GUID";
        public const string FdIsArchive         = "Is_Archive";
        public const string FdArchiveDate       = "Archive_Date";
        public const string FdNumberOfRecords   = "Number_Of_Records";
        public const string FdCallType          = "Call_Type";
        public const string FdFromDate          = "From_Date";
        public const string FdToDate            = "To_Date";
        public const string FdIsAggregated      = "Is_Aggregated";
        public const string FdElapsedTime       = "Elapsed_Time";
        /// <summary>
        /// These are bare column names; nothing here adds a table prefix, so a query joining tables
        /// has to qualify Status itself, for example as ArchiveHistory.Status.
        /// </summary>
        public const string FdStatus            = "Status";
        public const string FdErrorMessage      = "Error_Message";
        ///
        //-------------------------------------------#endregion Field Names---------------------------------------
        ///
	}//end class SchameDef

}//end namespace
