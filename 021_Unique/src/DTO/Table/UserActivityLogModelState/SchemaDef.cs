#pragma warning disable 1591

namespace Unique.DTO.Table.UserActivityLogModelState 
{
    /* 
       HomeMade Class Generator.
       This auto-generated class is a wrapper for provide field name without hardcoded it.
    */
    public class SchemaDef
    {
        /// <summary>
        /// Each constant must match the Column name on the DTOBasic property. A change needs
        /// callers rebuilt.
        /// </summary>
        public const string TableOrViewName = "User_Activity_Log_ModelState";
        public const string FdLogGUID = "LogGUID";
        public const string FdModelStateHash = "ModelStateHash";
        public const string FdModelStateSize = "ModelStateSize";
    }

}
