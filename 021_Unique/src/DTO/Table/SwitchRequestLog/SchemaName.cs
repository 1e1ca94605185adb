 
/*
 * Turns the SwitchRequestLog constants into column references for query text. Each Fn method
 * returns the bare column name, or prefixes it with the table name and a dot when asked.
 */
namespace Unique.DTO.Table.SwitchRequestLog
{
    public class SchemaName
	{
        #region automatically generated coding
        /// <summary>
        /// These are instance methods, so callers need an object of this class; they keep no state
        /// and return the same text on every call.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

       
        /// <summary>
        /// With the default false, FnRequestGUID() gives "RequestGUID" and FnRequestGUID(true)
        /// gives "SwitchRequestLog.RequestGUID". The qualified form is needed where a join brings
        /// in another table with its own RequestGUID column.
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
        
       
        public string FnCommData (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdCommData;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnEventData (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdEventData;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnTraceData (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdTraceData;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        #endregion


        
		
	}

}
