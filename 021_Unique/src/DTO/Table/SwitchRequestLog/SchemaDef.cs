/*
 * Holds the SwitchRequestLog table name and its four column names as constants. SchemaName reads
 * these values when it builds column references.
 */
using Unique.Lib.NPoco;
 

namespace Unique.DTO.Table.SwitchRequestLog
{
	public class SchemaDef
	{   

        public const string TableOrViewName = "SwitchRequestLog";
        
        #region automatically generated coding        
        public const string FdRequestGUID = "RequestGUID";        
        public const string FdCommData = "CommData";        
        public const string FdEventData = "EventData";        
        public const string FdTraceData = "TraceData";        
        #endregion
	}
}
