/*
 * Names the CALTETIXStationLineParameter table and its 34 columns, written out once as the Fields
 * array and again as Field constants in the same order. Apart from CALTETIXStationGUID, none of
 * the names carries a CALTETIX prefix, so a search for CALTETIX_ misses all of them. Adding a
 * column means typing it into both lists.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Rows carry CALTETIXStationGUID besides their own GUID.
    /// </summary>
    public static class CALTETIXStationLineParameter
    {
        public const string TableName = "CALTETIXStationLineParameter";

        /// <summary>
        /// The server columns are not symmetric. The primary registrar and the outbound proxy each
        /// have Address, Address_Type, Port and Transport_Type, while the secondary registrar has
        /// only Address and Port. The backup server has Enabled, Address, Port and
        /// Outbound_Proxy_Address. Code that walks these by pattern has to handle each group on its
        /// own.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CALTETIXStationGUID", "Line_Account_Returned", "Line_Label", "Line_Keys", "Primary_Registrar_Address", "Primary_Registrar_Address_Type", "Primary_Registrar_Port", "Primary_Registrar_Transport_Type", "Secondary_Registrar_Address", "Secondary_Registrar_Port", "Outbound_Proxy_Address", "Outbound_Proxy_Address_Type", "Outbound_Proxy_Port", "Outbound_Proxy_Transport_Type", "Backup_Server_Enabled", "Backup_Server_Address", "Backup_Server_Port", "Backup_Server_Outbound_Proxy_Address", "Registration_Expiry", "VM_Address", "MWI_Enabled", "Instant_Msg_Enabled", "Show_Missed_Call", "One_Touch_VM", "Override_Server_Certificate_Validation", "Server_Certificate_Validation", "Override_System_Certificate_From_Phone", "Phone_Certificate", "Service_URL", "Corporate_Directory_URL", "Idle_Screen_URL", "Refresh_Rate", "SMP_Out_Of_Range_Timer" };


        public static class Field
        {
            public const string GUID = "GUID";
            public const string CALTETIXStationGUID = "CALTETIXStationGUID";
            /// <summary>
            /// Line_Account_Returned, Line_Label and Line_Keys are the only columns that start with
            /// Line_.
            /// </summary>
            public const string Line_Account_Returned = "Line_Account_Returned";
            public const string Line_Label = "Line_Label";
            public const string Line_Keys = "Line_Keys";
            public const string Primary_Registrar_Address = "Primary_Registrar_Address";
            public const string Primary_Registrar_Address_Type = "Primary_Registrar_Address_Type";
            public const string Primary_Registrar_Port = "Primary_Registrar_Port";
            public const string Primary_Registrar_Transport_Type = "Primary_Registrar_Transport_Type";
            public const string Secondary_Registrar_Address = "Secondary_Registrar_Address";
            public const string Secondary_Registrar_Port = "Secondary_Registrar_Port";
            public const string Outbound_Proxy_Address = "Outbound_Proxy_Address";
            public const string Outbound_Proxy_Address_Type = "Outbound_Proxy_Address_Type";
            public const string Outbound_Proxy_Port = "Outbound_Proxy_Port";
            public const string Outbound_Proxy_Transport_Type = "Outbound_Proxy_Transport_Type";
            public const string Backup_Server_Enabled = "Backup_Server_Enabled";
            public const string Backup_Server_Address = "Backup_Server_Address";
            public const string Backup_Server_Port = "Backup_Server_Port";
            public const string Backup_Server_Outbound_Proxy_Address = "Backup_Server_Outbound_Proxy_Address";
            public const string Registration_Expiry = "Registration_Expiry";
            /// <summary>
            /// VM_Address and One_Touch_VM both use VM; MWI_Enabled and Instant_Msg_Enabled end in
            /// _Enabled, like Backup_Server_Enabled.
            /// </summary>
            public const string VM_Address = "VM_Address";
            public const string MWI_Enabled = "MWI_Enabled";
            public const string Instant_Msg_Enabled = "Instant_Msg_Enabled";
            public const string Show_Missed_Call = "Show_Missed_Call";
            public const string One_Touch_VM = "One_Touch_VM";
            /// <summary>
            /// Override_Server_Certificate_Validation and Server_Certificate_Validation are two
            /// separate columns, as are Override_System_Certificate_From_Phone and
            /// Phone_Certificate.
            /// </summary>
            public const string Override_Server_Certificate_Validation = "Override_Server_Certificate_Validation";
            public const string Server_Certificate_Validation = "Server_Certificate_Validation";
            public const string Override_System_Certificate_From_Phone = "Override_System_Certificate_From_Phone";
            public const string Phone_Certificate = "Phone_Certificate";
            /// <summary>
            /// All three URL columns end in upper-case URL.
            /// </summary>
            public const string Service_URL = "Service_URL";
            public const string Corporate_Directory_URL = "Corporate_Directory_URL";
            public const string Idle_Screen_URL = "Idle_Screen_URL";
            public const string Refresh_Rate = "Refresh_Rate";
            /// <summary>
            /// SMP_Out_Of_Range_Timer is Fields[33], the last of the 34 entries.
            /// </summary>
            public const string SMP_Out_Of_Range_Timer = "SMP_Out_Of_Range_Timer";
        }
    }

}
