/*
 * Gives the table name and the column names for import field associations, in Fields as an ordered
 * array and in Field as one constant per column.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportFieldAssoc
            {
                /// <summary>
                /// The first four columns are the same as in ImportDependencyAssoc, and
                /// DefaultValue is added at index 4.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "ImportProjGUID", "SrcField", "DestField", "DefaultValue" };
                public const string TableName = "ImportFieldAssoc";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string ImportProjGUID = "ImportProjGUID";
                    public const string SrcField = "SrcField";
                    public const string DestField = "DestField";
                    public const string DefaultValue = "DefaultValue";

                }
            }
        }
    }
}
