namespace Unique.DTO.View.SubscriberAccountCurrentView
{
    /// <summary>
    /// Column names of SubscriberAccountCurrentView as compile-time constants, an alternative to
    /// the SchemaName methods. Because they are const, each value is copied into the calling
    /// assembly when it is compiled. A changed string reaches other assemblies only after they are
    /// rebuilt. The names must match SchemaName and the Column attributes on DTOBasic. They carry
    /// no table prefix, so a qualified name is built as TableOrViewName + "." + field, for example
    /// "SubscriberAccountCurrentView.City".
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Table or View Name
        /// </summary>
        public const string TableOrViewName = "SubscriberAccountCurrentView";
    	
        /// <summary>
        /// Table or View Field name GUID
        /// </summary>
        public const string FdGUID = "GUID"; 
    	
        /// <summary>
        /// Table or View Field name First_Name
        /// </summary>
        public const string FdFirstName = "First_Name"; 
    	
        /// <summary>
        /// Table or View Field name Last_Name
        /// </summary>
        public const string FdLastName = "Last_Name"; 
    	
        /// <summary>
        /// Table or View Field name Middle_Name
        /// </summary>
        public const string FdMiddleName = "Middle_Name"; 
    	
        /// <summary>
        /// Table or View Field name Account_Number
        /// </summary>
        public const string FdAccountNumber = "Account_Number"; 
    	
        /// <summary>
        /// Table or View Field name Street
        /// </summary>
        public const string FdStreet = "Street"; 
    	
        /// <summary>
        /// Table or View Field name City
        /// </summary>
        public const string FdCity = "City"; 
    	
        /// <summary>
        /// Table or View Field name State_Province
        /// </summary>
        public const string FdStateProvince = "State_Province"; 
    	
        /// <summary>
        /// Table or View Field name Zip_Postal
        /// </summary>
        public const string FdZipPostal = "Zip_Postal"; 
    	
        /// <summary>
        /// Table or View Field name Country_Region
        /// </summary>
        public const string FdCountryRegion = "Country_Region"; 
    	
        /// <summary>
        /// Table or View Field name Address_Type
        /// </summary>
        public const string FdAddressType = "Address_Type"; 
    	
        /// <summary>
        /// Table or View Field name Allow_Call_Charges
        /// </summary>
        public const string FdAllowCallCharges = "Allow_Call_Charges"; 
    	
        /// <summary>
        /// Table or View Field name Directory_Number
        /// </summary>
        public const string FdDirectoryNumber = "Directory_Number"; 
    	
        /// <summary>
        /// Table or View Field name Open_Date
        /// </summary>
        public const string FdOpenDate = "Open_Date"; 
    	
        /// <summary>
        /// Table or View Field name Close_Date
        /// </summary>
        public const string FdCloseDate = "Close_Date"; 
    	
        /// <summary>
        /// Table or View Field name Class_Of_Service
        /// </summary>
        public const string FdClassOfService = "Class_Of_Service"; 
    	
        /// <summary>
        /// Table or View Field name Current_Status
        /// </summary>
        public const string FdCurrentStatus = "Current_Status"; 
    }
}
