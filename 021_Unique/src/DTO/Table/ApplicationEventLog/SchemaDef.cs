/*
 * Holds the ApplicationEventLog table name and its nine column names as string constants, which
 * SchemaName returns and the DTOBasic attributes repeat.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.ApplicationEventLog
{
    public class SchemaDef
    {

        public const string TableOrViewName = "ApplicationEventLog";

        
        #region FdFields
        public const string FdGUID = "GUID";
        public const string FdApplicationName = "Application_Name";
        public const string FdLogDateandTime = "Log_Date_and_Time";
        public const string FdMessage = "Message";
        public const string FdDescription = "Description";
        public const string FdLocationIdentifier = "Location_Identifier";
        public const string FdAdditionalInformation = "Additional_Information";
        public const string FdErrorDetail = "Error_Detail";
        /// <summary>
        /// Column for the byte-valued LogLevel property.
        /// </summary>
        public const string FdLogLevel = "Log_Level";
        #endregion
    }
}
