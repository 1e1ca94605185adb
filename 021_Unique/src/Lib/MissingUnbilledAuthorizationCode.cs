/*
 * Names the MissingUnbilledAuthorizationCodes source and its three columns, as the ordered Fields
 * array and as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class MissingUnbilledAuthorizationCode
            {
                /// <summary>
                /// Total_Count comes first, at index 0.
                /// </summary>
                public static readonly string[] Fields = { "Total_Count", "SiteGUID", "Authorization_Code" };
                /// <summary>
                /// The value is plural while the class name is singular, so take the name from this
                /// constant.
                /// </summary>
                public const string TableName = "MissingUnbilledAuthorizationCodes";
                public static class Field
                {
                    public const string Total_Count = "Total_Count";
                    public const string SiteGUID = "SiteGUID";
                    public const string Authorization_Code = "Authorization_Code";

                }
            }
        }
    }
}
