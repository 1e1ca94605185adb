/*
 * Names the LastLayoutByUser table and its four columns, as the ordered Fields array and as Field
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
            public static class LastLayoutByUser
            {
                public static readonly string[] Fields = { "Guid", "RecordLayoutKey", "SchemaKey", "UserGUID" };
                public const string TableName = "LastLayoutByUser";
                public static class Field
                {
                    /// <summary>
                    /// This is spelled Guid, where most of these classes use GUID; both the
                    /// constant name and its value use this casing.
                    /// </summary>
                    public const string Guid = "Guid";
                    public const string RecordLayoutKey = "RecordLayoutKey";
                    public const string SchemaKey = "SchemaKey";
                    public const string UserGUID = "UserGUID";

                }
            }
        }
    }
}
