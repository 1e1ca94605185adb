/*
 * Returns table and column names for ClassOfServiceName, optionally qualified with the table name.
 * The strings must match DTOBasic's attributes.
 */
namespace Unique.DTO.Table.ClassOfServiceName
{
    // Maps to the table [ClassOfServiceName] in the database
    #region Schema definition

    public class SchemaName
    {
        public string TableOrViewName() {return "ClassOfServiceName";}
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "ClassOfServiceName." + columnName;
            return columnName;
        }
        /// <summary>
        /// FnClassOfServiceName(true) returns "ClassOfServiceName.Class_Of_Service_Name", which
        /// mixes the two spellings.
        /// </summary>
        public string FnClassOfServiceName (bool includeTableName = false)
        {
            string columnName = "Class_Of_Service_Name";
            if (includeTableName == true)
                columnName = "ClassOfServiceName." + columnName;
            return columnName;
        }
    }
    #endregion
}
