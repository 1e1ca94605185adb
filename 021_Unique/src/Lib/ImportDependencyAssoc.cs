/*
 * Gives the table name and the four column names of records that pair a SrcField with a DestField
 * under one ImportProjGUID, both as the ordered Fields array and as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportDependencyAssoc
            {
                public static readonly string[] Fields = { "GUID", "ImportProjGUID", "SrcField", "DestField" };
                public const string TableName = "ImportDependencyAssoc";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string ImportProjGUID = "ImportProjGUID";
                    public const string SrcField = "SrcField";
                    public const string DestField = "DestField";

                }
            }
        }
    }
}
