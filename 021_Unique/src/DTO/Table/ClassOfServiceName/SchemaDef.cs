namespace Unique.DTO.Table.ClassOfServiceName
{
    // Maps to the table [ClassOfServiceName] in the database
    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// Compile-time constants that callers copy in when they compile; a rename needs them
        /// rebuilt.
        /// </summary>
        public const string TableOrViewName = "ClassOfServiceName";
        public const string FdGUID = "GUID";
        public const string FdClassOfServiceName = "Class_Of_Service_Name";
    }
    #endregion
}
