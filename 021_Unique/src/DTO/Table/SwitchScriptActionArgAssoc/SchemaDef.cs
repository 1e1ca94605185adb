/*
 * Table name and column names for SwitchScriptActionArgAssoc. Two columns, Parameter_Name and
 * Related_Field, carry underscores that the C# names drop, so column text must come from these
 * constants.
 */
using Unique.Lib.NPoco;
 

namespace Unique.DTO.Table.SwitchScriptActionArgAssoc
{
	public class SchemaDef
	{   

        public const string TableOrViewName = "SwitchScriptActionArgAssoc";
        
        #region automatically generated coding        
        public const string FdGUID = "GUID";        
        public const string FdSwitchScriptActnAssocGUID = "SwitchScriptActnAssocGUID";        
        public const string FdScriptGUID = "ScriptGUID";        
        public const string FdParameterName = "Parameter_Name";        
        public const string FdRelatedField = "Related_Field";        
        #endregion
	}
}
