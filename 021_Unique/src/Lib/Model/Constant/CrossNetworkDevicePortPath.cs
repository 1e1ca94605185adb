/*
 * Defines the CrossNetworkDevicePortPath name and four field names, which Fields repeats in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossNetworkDevicePortPath
    {
        public const string TableName = "CrossNetworkDevicePortPath";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Cross_Path_Sequence
            ,Field.CrossNetworkDevicePortGUID
            ,Field.ConnectionPathGUID
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Cross_Path_Sequence = "Cross_Path_Sequence";
            /// <summary>
            /// CrossNetworkDevicePortGUID is the CrossNetworkDevicePort class name followed by
            /// GUID, and ConnectionPathGUID matches the constant of that name in CrossPath.
            /// </summary>
            public const string CrossNetworkDevicePortGUID = "CrossNetworkDevicePortGUID";
            public const string ConnectionPathGUID = "ConnectionPathGUID";
        }
        
    }
}
