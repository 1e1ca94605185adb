/*
 * Provides the CrossTerminal name and four field-name constants, listed in declaration order by
 * Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossTerminal
    {
        public const string TableName = "CrossTerminal";

        /// <summary>
        /// All four entries also appear in ConnectivityTerminalList, which adds SiteGUID and
        /// BuildingGUID and puts Position before TerminalGUID.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CrossConnectGUID
            ,Field.TerminalGUID
            ,Field.Position
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CrossConnectGUID = "CrossConnectGUID";
            public const string TerminalGUID = "TerminalGUID";
            public const string Position = "Position";
        }
        
    }
}
