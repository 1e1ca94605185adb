/*
 * Holds the CrossImportDetail name and ten field-name constants, with Fields listing all ten in
 * declaration order. Where CrossImportRawDetail carries SiteGUID and name or number fields, this
 * class carries TerminalGUID and ConnectionPathGUID instead.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossImportDetail
    {
        public const string TableName = "CrossImportDetail";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CrossConnectGUID
            ,Field.TerminalGUID
            ,Field.Terminal_Position
            ,Field.ConnectionPathGUID
            ,Field.Path_Position
            ,Field.Channel_Number
            ,Field.PathUsageGUID
            ,Field.Import_Status
            ,Field.Import_Notes
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CrossConnectGUID = "CrossConnectGUID";
            public const string TerminalGUID = "TerminalGUID";
            public const string Terminal_Position = "Terminal_Position";
            public const string ConnectionPathGUID = "ConnectionPathGUID";
            public const string Path_Position = "Path_Position";
            public const string Channel_Number = "Channel_Number";
            public const string PathUsageGUID = "PathUsageGUID";
            /// <summary>
            /// Import_Status and Import_Notes appear in both import classes with identical
            /// spellings.
            /// </summary>
            public const string Import_Status = "Import_Status";
            public const string Import_Notes = "Import_Notes";
        }
        
    }
}
