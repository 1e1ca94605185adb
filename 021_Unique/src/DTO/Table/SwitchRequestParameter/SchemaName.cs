 
/*
 * Builds column references for SwitchRequestParameter from the SchemaDef constants, bare by
 * default or table-qualified when includeTableName is true.
 */
namespace Unique.DTO.Table.SwitchRequestParameter
{
    public class SchemaName
	{
        #region automatically generated coding
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

       
        /// <summary>
        /// RequestGUID is also a column of SwitchRequestLog and SwitchRequestReturnValue, so the
        /// qualified form tells these columns apart in a join.
        /// </summary>
        public string FnRequestGUID (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdRequestGUID;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        /// <summary>
        /// The returned text is the underscored column name, not the property name:
        /// FnParameterName() gives "Parameter_Name" and FnParameterName(true) gives
        /// "SwitchRequestParameter.Parameter_Name".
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
        
       
        public string FnParameterValue (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdParameterValue;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        #endregion


        
		
	}

}
