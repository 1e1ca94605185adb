namespace Unique.DTO.Table.ClassOfRestrictionName
{
    // Maps to the table [ClassOfRestrictionName] in the database
    #region Schema definition

    public class SchemaName
    {
        public string TableOrViewName() {return "Class_Of_Restriction_Name";}
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "Class_Of_Restriction_Name." + columnName;
            return columnName;
        }
        /// <summary>
        /// FnClassOfRestrictionName(true) gives "Class_Of_Restriction_Name.Class_Of_Restriction_Name".
        /// Keep the string equal to the DTOBasic column attributes.
        /// </summary>
        public string FnClassOfRestrictionName (bool includeTableName = false)
        {
            string columnName = "Class_Of_Restriction_Name";
            if (includeTableName == true)
                columnName = "Class_Of_Restriction_Name." + columnName;
            return columnName;
        }
    }
    #endregion
}
