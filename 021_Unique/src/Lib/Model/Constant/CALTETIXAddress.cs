/*
 * Holds the table name and column names for CALTETIXAddress, so other code can build queries or
 * read rows without retyping the strings. TableName names the table and Fields lists all 17
 * columns as one array. The nested Field class gives each column its own constant, in the same
 * order. Nothing ties the array to the constants, so adding, renaming or reordering a column means
 * editing both by hand.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Rows are keyed by GUID. CALTETIXAddressStation, CALTETIXAddressUser and CALTETIXStationAddressAssoc each
    /// carry a CALTETIXAddressGUID column.
    /// </summary>
    public static class CALTETIXAddress
    {
        /// <summary>
        /// A const string is copied into every assembly that reads it at compile time, so a changed
        /// value only reaches other assemblies once they are rebuilt.
        /// </summary>
        public const string TableName = "CALTETIXAddress";

        /// <summary>
        /// static readonly fixes which array this is but not its elements, so every reader shares
        /// this one instance; Fields[1] is SwitchGUID.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "CALTETIX_Address_Type", "CALTETIX_Address_Number", "CALTETIX_Address_First_Name", "CALTETIX_Address_Last_Name", "CALTETIX_Address_Category", "CALTETIX_Address_Behavior", "CALTETIX_Address_Show_In_Phonebook", "CALTETIX_Address_Mailbox_Name", "CALTETIX_Address_Aware_In_IVR", "CALTETIX_Address_AA_Permissions", "CALTETIX_Address_Recording_Type", "CALTETIX_Address_Assigned", "CALTETIX_Address_Primary", "CALTETIXAddressPreferredUserGUID", "CALTETIXAddressActiveProfileGUID" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string CALTETIX_Address_Type = "CALTETIX_Address_Type";
            public const string CALTETIX_Address_Number = "CALTETIX_Address_Number";
            public const string CALTETIX_Address_First_Name = "CALTETIX_Address_First_Name";
            public const string CALTETIX_Address_Last_Name = "CALTETIX_Address_Last_Name";
            public const string CALTETIX_Address_Category = "CALTETIX_Address_Category";
            public const string CALTETIX_Address_Behavior = "CALTETIX_Address_Behavior";
            public const string CALTETIX_Address_Show_In_Phonebook = "CALTETIX_Address_Show_In_Phonebook";
            public const string CALTETIX_Address_Mailbox_Name = "CALTETIX_Address_Mailbox_Name";
            public const string CALTETIX_Address_Aware_In_IVR = "CALTETIX_Address_Aware_In_IVR";
            public const string CALTETIX_Address_AA_Permissions = "CALTETIX_Address_AA_Permissions";
            public const string CALTETIX_Address_Recording_Type = "CALTETIX_Address_Recording_Type";
            public const string CALTETIX_Address_Assigned = "CALTETIX_Address_Assigned";
            public const string CALTETIX_Address_Primary = "CALTETIX_Address_Primary";
            /// <summary>
            /// The last two columns drop the underscores used by the CALTETIX_Address_ columns, so these
            /// names cannot be built from a common prefix.
            /// </summary>
            public const string CALTETIXAddressPreferredUserGUID = "CALTETIXAddressPreferredUserGUID";
            public const string CALTETIXAddressActiveProfileGUID = "CALTETIXAddressActiveProfileGUID";
        }
    }
}
