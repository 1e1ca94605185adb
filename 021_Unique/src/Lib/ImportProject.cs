/*
 * Names the ImportProject table and its six columns, as the ordered Fields array and as Field
 * constants.
 */
using System;
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportProject
            {
                public static readonly string[] Fields = { "GUID", "ProjectName", "ConnString", "Query", "Action", "Description" };
                public const string TableName = "ImportProject";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string ProjectName = "ProjectName";
                    public const string ConnString = "ConnString";
                    /// <summary>
                    /// The constant name carries a leading underscore, but its value is "Query",
                    /// which matches Fields[3]. Refer to it as Field._Query.
                    /// </summary>
                    public const string _Query = "Query";
                    public const string Action = "Action";
                    public const string Description = "Description";

                }
            }
        }
    }
}
