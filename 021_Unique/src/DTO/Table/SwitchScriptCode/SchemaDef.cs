/*
 * Table name plus the ScriptGUID and CodeBody column names for SwitchScriptCode, held as
 * compile-time constants.
 */
using Unique.Lib.NPoco;
 

namespace Unique.DTO.Table.SwitchScriptCode
{
	public class SchemaDef
	{   

        public const string TableOrViewName = "SwitchScriptCode";
        
        #region automatically generated coding        
        public const string FdScriptGUID = "ScriptGUID";        
        public const string FdCodeBody = "CodeBody";        
        #endregion
	}
}
