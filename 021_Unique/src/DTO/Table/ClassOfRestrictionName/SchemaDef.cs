namespace Unique.DTO.Table.ClassOfRestrictionName
{
    // Maps to the table [ClassOfRestrictionName] in the database
    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// Compile-time constants that callers copy in when they compile; a rename needs them
        /// rebuilt.
        /// </summary>
        public const string TableOrViewName = "Class_Of_Restriction_Name";
        public const string FdGUID = "GUID";
        public const string FdClassOfRestrictionName = "Class_Of_Restriction_Name";
    }
    #endregion
}
