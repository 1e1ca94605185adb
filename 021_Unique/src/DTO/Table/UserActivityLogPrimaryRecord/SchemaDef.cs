#pragma warning disable 1591

namespace Unique.DTO.Table.UserActivityLogPrimaryRecord 
{
    /* 
       HomeMade Class Generator.
       This auto-generated class is a wrapper for provide field name without hardcoded it.
    */
    public class SchemaDef
    {
        /// <summary>
        /// Each constant must match the Column name on the DTOBasic property. "Name_or_Number"
        /// becomes FdNameorNumber without the underscores.
        /// </summary>
        public const string TableOrViewName = "UserActivityLogPrimaryRecord";
        public const string FdGUID = "GUID";
        public const string FdLogGUID = "LogGUID";
        public const string FdNameorNumber = "Name_or_Number";
    }

}
