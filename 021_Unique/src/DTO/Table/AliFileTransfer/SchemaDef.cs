/*
 * Holds the AliFileTransfer table name and its eleven column names as compile-time string
 * constants. SchemaName in the same namespace returns these constants from its Fn methods, so a
 * column renamed here changes every name built through it.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.AliFileTransfer
{
    public class SchemaDef
    {

        /// <summary>
        /// A const value is copied into each assembly that uses it at compile time, so changing one
        /// needs those callers rebuilt.
        /// </summary>
        public const string TableOrViewName = "AliFileTransfer";

        
        #region FdFields
        public const string FdGUID = "GUID";
        public const string FdInterface911GUID = "Interface911GUID";
        public const string FdPassthroughDeviceGUID = "PassthroughDeviceGUID";
        public const string FdConnectionTimeoutms = "Connection_Timeout_ms";
        public const string FdPushMode = "Push_Mode";
        public const string FdPushPort = "Push_Port";
        public const string FdE911ServerIPAddress = "E911_Server_IP_Address";
        public const string FdLastPushDateTime = "Last_Push_Date_Time";
        public const string FdLastPushRecordCount = "Last_Push_Record_Count";
        public const string FdLastPushStatus = "Last_Push_Status";
        public const string FdEnableEmailNotifications = "Enable_Email_Notifications";
        #endregion
    }
}
