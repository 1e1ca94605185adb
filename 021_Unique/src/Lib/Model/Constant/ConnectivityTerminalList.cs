/*
 * Gathers the string names for the ConnectivityTerminalList record set: the name itself, six
 * field-name constants, and an array that lists those six in declaration order for code that needs
 * them all at once.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ConnectivityTerminalList
    {
        public const string TableName = "ConnectivityTerminalList";

        /// <summary>
        /// Static readonly fixes only the array reference; an element can still be reassigned, and
        /// every reader would see that change.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CrossConnectGUID
            ,Field.Position
            ,Field.SiteGUID
            ,Field.BuildingGUID
            ,Field.TerminalGUID
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CrossConnectGUID = "CrossConnectGUID";
            public const string Position = "Position";
            public const string SiteGUID = "SiteGUID";
            public const string BuildingGUID = "BuildingGUID";
            public const string TerminalGUID = "TerminalGUID";
        }
        
    }
}
