/*
 * Names the MetadataByUser source and its eight columns, as the ordered Fields array and as Field
 * constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class MetadataByUser
            {
                /// <summary>
                /// There is no GUID column. The list starts with MetadataCategory and MetadataKey,
                /// and UserGUID and VersionStamp come last, at indexes 6 and 7.
                /// </summary>
                public static readonly string[] Fields = { "MetadataCategory", "MetadataKey", "Caption", "JSONStandard", "JSONCustom", "IsLimitByProfile", "UserGUID", "VersionStamp" };
                public const string TableName = "MetadataByUser";
                public static class Field
                {
                    public const string MetadataCategory = "MetadataCategory";
                    public const string MetadataKey = "MetadataKey";
                    public const string Caption = "Caption";
                    /// <summary>
                    /// JSONStandard and JSONCustom are two distinct columns, and both keep JSON in
                    /// capitals in the name and the value.
                    /// </summary>
                    public const string JSONStandard = "JSONStandard";
                    public const string JSONCustom = "JSONCustom";
                    public const string IsLimitByProfile = "IsLimitByProfile";
                    public const string UserGUID = "UserGUID";
                    public const string VersionStamp = "VersionStamp";

                }
            }
        }
    }
}
