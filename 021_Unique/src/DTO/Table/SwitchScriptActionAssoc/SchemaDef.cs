/*
 * Table and column names for SwitchScriptActionAssoc. FdProcessOrder maps to the underscored
 * column "Process_Order", while the other three values equal their constant names without the Fd
 * prefix.
 */
using Unique.Lib.NPoco;
 

namespace Unique.DTO.Table.SwitchScriptActionAssoc
{
	public class SchemaDef
	{   

        public const string TableOrViewName = "SwitchScriptActionAssoc";
        
        #region automatically generated coding        
        public const string FdGUID = "GUID";        
        public const string FdSwitchActionGUID = "SwitchActionGUID";        
        public const string FdSwitchScriptGUID = "SwitchScriptGUID";        
        public const string FdProcessOrder = "Process_Order";        
        #endregion
	}
}
