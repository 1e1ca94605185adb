/*
 * Gathers the CrossPath name and nine field-name constants, with Fields listing them in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossPath
    {
        public const string TableName = "CrossPath";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CrossConnectGUID
            ,Field.CrossTerminalGUID
            ,Field.ConnectionPathGUID
            ,Field.MultipleGUID
            ,Field.InMultipleGUID
            ,Field.Position
            ,Field.MultiChannelGUID
            ,Field.PathUsageGUID
        };
        /// <summary>
        /// MultipleGUID and InMultipleGUID differ only by the In prefix, so using one in place of
        /// the other still compiles but gives a different field name.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CrossConnectGUID = "CrossConnectGUID";
            public const string CrossTerminalGUID = "CrossTerminalGUID";
            public const string ConnectionPathGUID = "ConnectionPathGUID";
            public const string MultipleGUID = "MultipleGUID";
            public const string InMultipleGUID = "InMultipleGUID";
            /// <summary>
            /// Position is spelled the same way in CrossTerminal and ConnectivityTerminalList.
            /// </summary>
            public const string Position = "Position";
            public const string MultiChannelGUID = "MultiChannelGUID";
            public const string PathUsageGUID = "PathUsageGUID";
        }
        
    }
}
