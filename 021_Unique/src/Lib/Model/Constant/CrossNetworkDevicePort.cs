/*
 * Holds the CrossNetworkDevicePort name and nine field-name constants, with Fields listing all
 * nine in declaration order. Among the entries, Jack and Access each have an adapter type GUID and
 * an adapter serial number.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossNetworkDevicePort
    {
        public const string TableName = "CrossNetworkDevicePort";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CrossConnectGUID
            ,Field.Jack_Port_Number
            ,Field.JackAdapterTypeGUID
            ,Field.Jack_Adapter_Serial_Number
            ,Field.NetworkDevicePortGUID
            ,Field.AccessAdapterTypeGUID
            ,Field.Access_Adapter_Serial_Number
            ,Field.Network_Device_Connection_Note
        };
        /// <summary>
        /// Each value is the exact text of its identifier, so Jack_Port_Number produces
        /// "Jack_Port_Number". Changing a value without changing its name would make the two
        /// disagree.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CrossConnectGUID = "CrossConnectGUID";
            public const string Jack_Port_Number = "Jack_Port_Number";
            public const string JackAdapterTypeGUID = "JackAdapterTypeGUID";
            public const string Jack_Adapter_Serial_Number = "Jack_Adapter_Serial_Number";
            public const string NetworkDevicePortGUID = "NetworkDevicePortGUID";
            public const string AccessAdapterTypeGUID = "AccessAdapterTypeGUID";
            public const string Access_Adapter_Serial_Number = "Access_Adapter_Serial_Number";
            public const string Network_Device_Connection_Note = "Network_Device_Connection_Note";
        }
        
    }
}
