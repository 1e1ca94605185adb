/*
 * Names the ImportLogMain table and its five columns, once as the ordered Fields array and once as
 * Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportLogMain
            {
                public static readonly string[] Fields = { "GUID", "ImportProjectGUID", "DeleteAction", "ActivityDate", "Description"
                            };
                public const string TableName = "ImportLogMain";
                public static class Field
                {
                    public const string GUID = "GUID";
                    /// <summary>
                    /// The column is spelled ImportProjectGUID here, while ImportFieldAssoc and
                    /// ImportDependencyAssoc spell it ImportProjGUID. Code that joins these classes
                    /// must use each class's own constant.
                    /// </summary>
                    public const string ImportProjectGUID = "ImportProjectGUID";
                    public const string DeleteAction = "DeleteAction";
                    public const string ActivityDate = "ActivityDate";
                    public const string Description = "Description";

                }
            }
        }
    }
}
