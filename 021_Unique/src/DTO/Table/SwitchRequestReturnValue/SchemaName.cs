 
/*
 * Supplies SwitchRequestReturnValue column names for query text, reading every value from
 * SchemaDef. Each Fn method takes includeTableName, which defaults to false. It then returns the
 * column name as it is, or puts the table name and a dot in front of it. No quoting or escaping is
 * added.
 */
namespace Unique.DTO.Table.SwitchRequestReturnValue
{
    public class SchemaName
	{
        #region automatically generated coding
        /// <summary>
        /// Returns the same constant that the Fn methods use as their prefix, so the two always
        /// agree.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

       
        /// <summary>
        /// For example, FnRequestGUID() gives "RequestGUID" and FnRequestGUID(true) gives
        /// "SwitchRequestReturnValue.RequestGUID".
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
        
       
        public string FnReturnValue (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdReturnValue;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        /// <summary>
        /// The three message methods differ only in which SchemaDef constant they start from.
        /// </summary>
        public string FnNotificationMessage (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdNotificationMessage;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnWarningMessage (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdWarningMessage;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        
       
        public string FnErrorMesssage (bool includeTableName = false )
        {
            string fieldName = SchemaDef.FdErrorMesssage;
            if(includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName ;
            }
            return fieldName;
        }
        #endregion


        
		
	}

}
