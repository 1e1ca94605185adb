/*
 * Names a three-column record, GUID plus CodeGUID and XMLFileCodeGUID, both as the ordered Fields
 * array and as constants in Field.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ImportCoreDataSwitchFeatureCodeLookup
            {
                /// <summary>
                /// The order matches Field: index 0 is GUID, 1 is CodeGUID and 2 is
                /// XMLFileCodeGUID.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "CodeGUID", "XMLFileCodeGUID" };
                public const string TableName = "ImportCoreDataSwitchFeatureCodeLookup";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string CodeGUID = "CodeGUID";
                    public const string XMLFileCodeGUID = "XMLFileCodeGUID";

                }
            }
        }
    }
}
