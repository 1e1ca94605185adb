/*
 * Names the LastUrlByUser table and its three columns (GUID, UserGUID and Url), held in column
 * order in Fields and as separate constants in Field.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class LastUrlByUser
            {
                public static readonly string[] Fields = { "GUID", "UserGUID", "Url" };
                public const string TableName = "LastUrlByUser";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string UserGUID = "UserGUID";
                    public const string Url = "Url";

                }
            }
        }
    }
}
