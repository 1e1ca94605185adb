/*
 * Names CALTETIXPhoneImportView and its 12 columns. Fields and the nested Field constants list
 * them in the same order; nothing links the two, so both need the same edit.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Most columns here repeat names used by CALTETIXAddress, CALTETIXStation and CALTETIXDevice. The strings in
    /// this class are separate copies and do not follow renames made there.
    /// </summary>
    public static class CALTETIXPhoneImportView
    {
        public const string TableName = "CALTETIXPhoneImportView";

        /// <summary>
        /// Set_Template_Name, Standard_Directory_Number, Button_Number and Is_Primary do not come
        /// from those tables; Button_Number also appears in MultilineHuntGroupManagment and
        /// MultipleAppearanceListing.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Set_Template_Name", "Standard_Directory_Number", "MAC_Address", "Button_Number", "Is_Primary", "CALTETIX_Address_First_Name", "CALTETIX_Address_Last_Name", "CALTETIX_Address_Mailbox_Name", "CALTETIX_Port", "CALTETIX_Station_Name", "CALTETIX_Device_Name" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Set_Template_Name = "Set_Template_Name";
            public const string Standard_Directory_Number = "Standard_Directory_Number";
            public const string MAC_Address = "MAC_Address";
            public const string Button_Number = "Button_Number";
            /// <summary>
            /// Is_Primary is a different name from CALTETIX_Address_Primary and from
            /// CALTETIX_Station_Address_Is_Primary_Address.
            /// </summary>
            public const string Is_Primary = "Is_Primary";
            public const string CALTETIX_Address_First_Name = "CALTETIX_Address_First_Name";
            public const string CALTETIX_Address_Last_Name = "CALTETIX_Address_Last_Name";
            public const string CALTETIX_Address_Mailbox_Name = "CALTETIX_Address_Mailbox_Name";
            public const string CALTETIX_Port = "CALTETIX_Port";
            public const string CALTETIX_Station_Name = "CALTETIX_Station_Name";
            public const string CALTETIX_Device_Name = "CALTETIX_Device_Name";
        }
    }
}
