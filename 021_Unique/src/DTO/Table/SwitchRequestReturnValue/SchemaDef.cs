/*
 * Table name and five column names for SwitchRequestReturnValue, held as const strings. Because
 * const values are compiled into callers, a changed name reaches other assemblies only after they
 * are rebuilt.
 */
using Unique.Lib.NPoco;
 

namespace Unique.DTO.Table.SwitchRequestReturnValue
{
	public class SchemaDef
	{   

        public const string TableOrViewName = "SwitchRequestReturnValue";
        
        #region automatically generated coding        
        public const string FdRequestGUID = "RequestGUID";        
        public const string FdReturnValue = "ReturnValue";        
        public const string FdNotificationMessage = "NotificationMessage";        
        public const string FdWarningMessage = "WarningMessage";        
        public const string FdErrorMesssage = "ErrorMesssage";        
        #endregion
	}
}
