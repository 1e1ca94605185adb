/*
 * Holds the table and column names as compile-time constants; const values are copied into the
 * code that uses them, so changing one needs those callers rebuilt.
 */
namespace Unique.DTO.Table.AS5300APICache
{

	public class SchemaDef  
	{
        ///
        //-------------------------------------------#region Table Name-------------------------------------------
        ///
        public const string TableOrViewName = "AS5300APICache";
        ///
        //-------------------------------------------#endregion Table Name---------------------------------------
        ///
        //
        //
        ///
        //-------------------------------------------#region Field Names-------------------------------------------
        ///
        //
        public const string FdGUID          = "GUID";
        /// <summary>
        /// Property names drop the underscores that column names keep, so LastSyncTime maps to
        /// Last_Sync_Time; these strings must match the DTOBasic attributes.
        /// </summary>
        public const string FdLastSyncTime  = "Last_Sync_Time";
        public const string FdJSONObjectData = "JSONObjectData";
        public const string FdLastCompareTime = "Last_Compare_Time";
        ///
        //-------------------------------------------#endregion Field Names---------------------------------------
        ///
	}//end class SchameDef

}//end namespace
