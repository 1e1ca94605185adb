/*
 * Holds the table name and two field names (GUID, Class_Of_Service_Name), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ClassOfServiceName
    {
        public const string TableName = "ClassOfServiceName";
        public static readonly string[] Fields = new string[] { "GUID", "Class_Of_Service_Name" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Class_Of_Service_Name = "Class_Of_Service_Name";
        }
    }
}
