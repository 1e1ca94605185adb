/*
 * Holds the ApplicationAccessAttemptLog table name and its six column names as string constants,
 * which SchemaName returns and DTOBasic repeats in its attributes.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.ApplicationAccessAttemptLog
{
    public class SchemaDef
    {

        public const string TableOrViewName = "ApplicationAccessAttemptLog";

        
        #region FdFields
        public const string FdGUID = "GUID";
        public const string FdApplicationKey = "ApplicationKey";
        public const string FdAttemptDateandTime = "Attempt_Date_and_Time";
        public const string FdUserName = "User_Name";
        public const string FdLocation = "Location";
        public const string FdWasAttemptSuccessful = "Was_Attempt_Successful";
        #endregion
    }
}
