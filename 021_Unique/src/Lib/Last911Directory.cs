/*
 * Names the Last911Directory source and its two columns, DirectoryLineGUID and VersionStamp, kept
 * both in the ordered Fields array and as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class Last911Directory
            {
                /// <summary>
                /// There is no GUID column; DirectoryLineGUID comes first.
                /// </summary>
                public static readonly string[] Fields = { "DirectoryLineGUID", "VersionStamp" };
                public const string TableName = "Last911Directory";
                public static class Field
                {
                    public const string DirectoryLineGUID = "DirectoryLineGUID";
                    public const string VersionStamp = "VersionStamp";

                }
            }
        }
    }
}
