 
/*
 * Column-name helpers for the two SwitchScriptCode columns in SchemaDef, bare by default or with
 * the table name in front.
 */
namespace Unique.DTO.Table.SwitchScriptCode
{
    public class SchemaName
	{
        #region automatically generated coding
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

       
        /// <summary>
        /// FnScriptGUID(true) gives "SwitchScriptCode.ScriptGUID", which keeps it apart from the
        /// ScriptGUID column of SwitchScriptActionArgAssoc in a join.
        /// </summary>
        public string FnScriptGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdScriptGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnCodeBody (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdCodeBody;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        #endregion


        
		
	}

}
