/*
 * Holds the table name and two field names (GUID, Class_Of_Restriction_Name), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ClassOfRestrictionName
    {
        /// <summary>
        /// The table name is the same string as its second column name.
        /// </summary>
        public const string TableName = "Class_Of_Restriction_Name";
        public static readonly string[] Fields = new string[] { "GUID", "Class_Of_Restriction_Name" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Class_Of_Restriction_Name = "Class_Of_Restriction_Name";
        }
    }
}
