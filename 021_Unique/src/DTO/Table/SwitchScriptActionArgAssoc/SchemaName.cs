 
/*
 * Produces column names for SwitchScriptActionArgAssoc query text from SchemaDef, one Fn method
 * per column. Passing true for includeTableName adds the table name and a dot in front. This keeps
 * GUID, ScriptGUID and Parameter_Name distinct when this table is joined with other tables that
 * use the same column names.
 */
namespace Unique.DTO.Table.SwitchScriptActionArgAssoc
{
    public class SchemaName
	{
        #region automatically generated coding
        /// <summary>
        /// Returns the bare table name, the same text that the Fn methods put in front of a column.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

       
        public string FnGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnSwitchScriptActnAssocGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdSwitchScriptActnAssocGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnScriptGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdScriptGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        /// <summary>
        /// FnParameterName(true) gives "SwitchScriptActionArgAssoc.Parameter_Name"; with no
        /// argument it gives just "Parameter_Name".
        /// </summary>
        public string FnParameterName (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdParameterName;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        /// <summary>
        /// Like the other methods, this one returns plain text with no brackets or quotes around
        /// either part.
        /// </summary>
        public string FnRelatedField (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdRelatedField;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        #endregion


        
		
	}

}
