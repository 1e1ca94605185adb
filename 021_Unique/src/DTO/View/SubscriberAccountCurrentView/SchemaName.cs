namespace Unique.DTO.View.SubscriberAccountCurrentView
{
    /// <summary>
    /// Define table or view name/fields for use when building the SQL
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the name of the table or view that this schemaName represents.
        /// </summary>
        public string TableOrViewName()
        {
            // This must equal SchemaDef.TableOrViewName and the TableOrView and TableName
            // attributes on DTOBasic. The same literal is repeated as the prefix in every Fn
            // method below.
            return "SubscriberAccountCurrentView";
        }
		
        /// <summary>
        /// Returns the table or column name for the GUID field.
        /// </summary>
        /// <returns>the field name/column name for the GUID field.</returns>
        public string FnGUID(bool includeTableName=false)
        {
            // These are the same strings as the SchemaDef constants (FdGUID is "GUID"). Nothing in
            // code links the two, so a rename has to be made in SchemaDef, here and on DTOBasic.
            string colName="GUID";
    		
            // With includeTableName true the result is "SubscriberAccountCurrentView.GUID", and
            // the default false gives "GUID". The prefix uses the view's own name, so it resolves
            // only where the query does not alias the view. No quoting is added.
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the First_Name field.
        /// </summary>
        /// <returns>the field name/column name for the First_Name field.</returns>
        public string FnFirstName(bool includeTableName=false)
        {
            string colName="First_Name";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Last_Name field.
        /// </summary>
        /// <returns>the field name/column name for the Last_Name field.</returns>
        public string FnLastName(bool includeTableName=false)
        {
            string colName="Last_Name";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Middle_Name field.
        /// </summary>
        /// <returns>the field name/column name for the Middle_Name field.</returns>
        public string FnMiddleName(bool includeTableName=false)
        {
            string colName="Middle_Name";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Account_Number field.
        /// </summary>
        /// <returns>the field name/column name for the Account_Number field.</returns>
        public string FnAccountNumber(bool includeTableName=false)
        {
            string colName="Account_Number";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Street field.
        /// </summary>
        /// <returns>the field name/column name for the Street field.</returns>
        public string FnStreet(bool includeTableName=false)
        {
            string colName="Street";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the City field.
        /// </summary>
        /// <returns>the field name/column name for the City field.</returns>
        public string FnCity(bool includeTableName=false)
        {
            string colName="City";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the State_Province field.
        /// </summary>
        /// <returns>the field name/column name for the State_Province field.</returns>
        public string FnStateProvince(bool includeTableName=false)
        {
            string colName="State_Province";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Zip_Postal field.
        /// </summary>
        /// <returns>the field name/column name for the Zip_Postal field.</returns>
        public string FnZipPostal(bool includeTableName=false)
        {
            string colName="Zip_Postal";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Country_Region field.
        /// </summary>
        /// <returns>the field name/column name for the Country_Region field.</returns>
        public string FnCountryRegion(bool includeTableName=false)
        {
            string colName="Country_Region";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Address_Type field.
        /// </summary>
        /// <returns>the field name/column name for the Address_Type field.</returns>
        public string FnAddressType(bool includeTableName=false)
        {
            string colName="Address_Type";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Allow_Call_Charges field.
        /// </summary>
        /// <returns>the field name/column name for the Allow_Call_Charges field.</returns>
        public string FnAllowCallCharges(bool includeTableName=false)
        {
            // Allow_Call_Charges maps to a non-nullable Boolean in DTOBasic, so a NULL in this
            // column has no Boolean value to map to.
            string colName="Allow_Call_Charges";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Directory_Number field.
        /// </summary>
        /// <returns>the field name/column name for the Directory_Number field.</returns>
        public string FnDirectoryNumber(bool includeTableName=false)
        {
            string colName="Directory_Number";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Open_Date field.
        /// </summary>
        /// <returns>the field name/column name for the Open_Date field.</returns>
        public string FnOpenDate(bool includeTableName=false)
        {
            // Open_Date and Close_Date map to DateTime?. In SQL a comparison with a NULL date is
            // unknown, so a filter such as Close_Date > some date skips rows that have no close
            // date.
            string colName="Open_Date";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Close_Date field.
        /// </summary>
        /// <returns>the field name/column name for the Close_Date field.</returns>
        public string FnCloseDate(bool includeTableName=false)
        {
            string colName="Close_Date";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Class_Of_Service field.
        /// </summary>
        /// <returns>the field name/column name for the Class_Of_Service field.</returns>
        public string FnClassOfService(bool includeTableName=false)
        {
            string colName="Class_Of_Service";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
        /// <summary>
        /// Returns the table or column name for the Current_Status field.
        /// </summary>
        /// <returns>the field name/column name for the Current_Status field.</returns>
        public string FnCurrentStatus(bool includeTableName=false)
        {
            // Current_Status maps to a plain Byte in DTOBasic. Values must fit 0 to 255, and NULL
            // has no representation there.
            string colName="Current_Status";
    		
            if (includeTableName)
                colName = "SubscriberAccountCurrentView" + "." + colName;
    		
            return colName;
        }
    	
    }
}
