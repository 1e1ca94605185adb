#pragma warning disable 1591

namespace Unique.DTO.Table.UserLogin 
{
    /* 
       HomeMade Class Generator.
       This auto-generated class is a wrapper for provide field name without hardcoded it.
    */
    public class SchemaDef
    {
        /// <summary>
        /// Each constant must match the Column name on the DTOBasic property. Consts are copied
        /// into callers at compile time, so a change needs callers rebuilt.
        /// </summary>
        public const string TableOrViewName = "UserLogin";
        public const string FdGUID = "GUID";
        public const string FdApplicationName = "Application_Name";
        public const string FdUserReferenceGUID = "UserReferenceGUID";
        public const string FdIsApproved = "Is_Approved";
        public const string FdSystemAdministrator = "System_Administrator";
        public const string FdWindowServiceAccount = "Window_Service_Account";
        public const string FdIsDisabled = "Is_Disabled";
    }

}
