/*
 * Names the CALTETIXAddressUsers table and its 13 columns. Fields and the nested Field constants
 * list the same names in the same order, but they are separate literals, so each change has to be
 * made in both places. Fields[0] is CALTETIXUserGUID, so code that assumes a table's first column
 * is GUID gets a different name here.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// The table name is plural ("CALTETIXAddressUsers"). It has no GUID column, and CALTETIXUserGUID comes
    /// first instead.
    /// </summary>
    public static class CALTETIXAddressUser
    {
        /// <summary>
        /// The plural s belongs to the table name only; the class name has none.
        /// </summary>
        public const string TableName = "CALTETIXAddressUsers";

        public static readonly string[] Fields = new string[] { "CALTETIXUserGUID", "CALTETIXAddressGUID", "SwitchGUID", "CALTETIX_User_Domain_Name", "CALTETIX_User_First_Name", "CALTETIX_User_Last_Name", "CALTETIX_User_Sync_With_PDC", "CALTETIX_User_Phonetic_First_Name", "CALTETIX_User_Phonetic_Last_Name", "CALTETIXUserProfileGUID", "CALTETIX_User_Administrator", "CALTETIX_User_Licensed", "CALTETIX_User_Licensed_Mailbox_User" };

        public static class Field
        {
            public const string CALTETIXUserGUID = "CALTETIXUserGUID";
            public const string CALTETIXAddressGUID = "CALTETIXAddressGUID";
            public const string SwitchGUID = "SwitchGUID";
            /// <summary>
            /// Domain_Name sits beside First_Name and Last_Name; CALTETIXAddress has its own
            /// CALTETIX_Address_First_Name and CALTETIX_Address_Last_Name columns, so the name
            /// columns differ by table prefix.
            /// </summary>
            public const string CALTETIX_User_Domain_Name = "CALTETIX_User_Domain_Name";
            public const string CALTETIX_User_First_Name = "CALTETIX_User_First_Name";
            public const string CALTETIX_User_Last_Name = "CALTETIX_User_Last_Name";
            public const string CALTETIX_User_Sync_With_PDC = "CALTETIX_User_Sync_With_PDC";
            public const string CALTETIX_User_Phonetic_First_Name = "CALTETIX_User_Phonetic_First_Name";
            public const string CALTETIX_User_Phonetic_Last_Name = "CALTETIX_User_Phonetic_Last_Name";
            /// <summary>
            /// The profile column here is CALTETIXUserProfileGUID, not the CALTETIXProfileGUID name used by
            /// CALTETIXStation.
            /// </summary>
            public const string CALTETIXUserProfileGUID = "CALTETIXUserProfileGUID";
            public const string CALTETIX_User_Administrator = "CALTETIX_User_Administrator";
            public const string CALTETIX_User_Licensed = "CALTETIX_User_Licensed";
            public const string CALTETIX_User_Licensed_Mailbox_User = "CALTETIX_User_Licensed_Mailbox_User";
        }
    }
}
