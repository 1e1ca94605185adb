 
/*
 * Builds bare or table-qualified column names for SwitchScriptActionAssoc from SchemaDef. Each Fn
 * method returns the column name, with the table name and a dot in front only when
 * includeTableName is true.
 */
namespace Unique.DTO.Table.SwitchScriptActionAssoc
{
    public class SchemaName
	{
        #region automatically generated coding
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

       
        /// <summary>
        /// The qualified form matters for GUID, because SwitchScriptActionArgAssoc also has a
        /// column with that name.
        /// </summary>
        public string FnGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        /// <summary>
        /// The argument defaults to false, so a caller that omits it gets "SwitchActionGUID" alone.
        /// </summary>
        public string FnSwitchActionGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdSwitchActionGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnSwitchScriptGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdSwitchScriptGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        /// <summary>
        /// FnProcessOrder(true) returns "SwitchScriptActionAssoc.Process_Order", which uses the
        /// column's underscored spelling rather than the property name.
        /// </summary>
        public string FnProcessOrder (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdProcessOrder;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        #endregion


        
		
	}

}
