/*
 * Constant table and column names for Assignment, matching the strings in the DTOBasic column
 * attributes and the SchemaName methods; const values are baked into callers at compile time.
 */
namespace Unique.DTO.Table.Assignment
{

	public class SchemaDef  
	{
        ///
        //-------------------------------------------#region Table Name-------------------------------------------
        ///
        public const string TableOrViewName = "Assignment";
        ///
        //-------------------------------------------#endregion Table Name---------------------------------------
        ///
        //
        //
        ///
        //-------------------------------------------#region Field Names-------------------------------------------
        ///
        //
        public const string FdGUID                  = "GUID";
        public const string FdSegmentGUID           = "SegmentGUID";
        public const string FdSetGUID               = "SetGUID";
        public const string FdCiscoSetGUID          = "CiscoSetGUID";
        public const string FdAS5300SetGUID         = "AS5300SetGUID";
        public const string FdStandardDirectoryGUID = "StandardDirectoryGUID";
        public const string FdStandardSetGUID       = "StandardSetGUID";
        /// <summary>
        /// The one column whose name differs from its property: ConnectionSequence is stored as
        /// Connection_Sequence, so writing the property name in SQL would not match.
        /// </summary>
        public const string FdConnectionSequence    = "Connection_Sequence";
        ///
        //-------------------------------------------#endregion Field Names---------------------------------------
        ///
	}//end class SchameDef

}//end namespace
