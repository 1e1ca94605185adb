/*
 * Names the PassthroughDevice table and its seventeen columns, both as an ordered array and as
 * matching constants. The columns cover device identity, IP_Address, login fields and RSA key and
 * SSH settings. Only the column names live here, never any stored values.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PassthroughDevice
    {
        public const string TableName = "PassthroughDevice";
        /// <summary>
        /// Seventeen entries, GUID first and Node_Password last, in the same order as the Field
        /// constants.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "Passthrough_Device_Name",
            "SiteGUID",
            "Device_Type",
            "User_Name",
            "Password",
            "Enable_Secret",
            "IP_Address",
            "Install_Date",
            "Description",
            "Settings",
            "Commands",
            "RSAKey_File_Path",
            "RSAKey_Passphrase",
            "SSH_Authentication_Method",
            "Node_User_Name",
            "Node_Password",
        } ;

        /// <summary>
        /// Field holds one constant for each array entry with identical text, so either form names
        /// the same column.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Passthrough_Device_Name = "Passthrough_Device_Name";
            public const string SiteGUID = "SiteGUID";
            public const string Device_Type = "Device_Type";
            public const string User_Name = "User_Name";
            /// <summary>
            /// Password, Enable_Secret, RSAKey_Passphrase and Node_Password are plain column-name
            /// strings, and this class handles none of the values stored under them.
            /// </summary>
            public const string Password = "Password";
            public const string Enable_Secret = "Enable_Secret";
            public const string IP_Address = "IP_Address";
            public const string Install_Date = "Install_Date";
            public const string Description = "Description";
            public const string Settings = "Settings";
            public const string Commands = "Commands";
            public const string RSAKey_File_Path = "RSAKey_File_Path";
            public const string RSAKey_Passphrase = "RSAKey_Passphrase";
            /// <summary>
            /// SSH_Authentication_Method sits next to the RSA key columns; each is its own column
            /// with its own constant.
            /// </summary>
            public const string SSH_Authentication_Method = "SSH_Authentication_Method";
            public const string Node_User_Name = "Node_User_Name";
            public const string Node_Password = "Node_Password";
        }
    }
}
