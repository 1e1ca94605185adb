/*
 * Names the PathUsage table and its two columns, GUID and Path_Usage, as an ordered array and as
 * matching constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PathUsage
    {
        public const string TableName = "PathUsage";
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "Path_Usage",
        } ;

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Path_Usage = "Path_Usage";
        }
    }
}
