/*
 * Maps one row of CALTETIXUser to an object whose GUID key is generated in the constructor, not by
 * the database. It follows the same pattern as the other record classes: private fields behind
 * properties whose setters report the column name to MarkColumnModified in CairsDBRecord.
 * SwitchGUID and CALTETIXUserProfileGUID hold keys of other records, stored as plain values. The
 * two license columns are nullable, so a row can hold no value at all, which is distinct from
 * false.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to properties marked [Column]. AutoIncrement = false leaves
    /// generating the GUID key to the constructor rather than the database.
    /// </summary>
    [Serializable]
    [TableName("CALTETIXUser")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXUser : CairsDBRecord<CALTETIXUser>
    {
        /// <summary>
        /// The key is set through the property, so a new instance starts with GUID marked modified.
        /// Values loaded afterwards overwrite it.
        /// </summary>
        public CALTETIXUser()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Every setter marks its column on every assignment, with no equality check. The name
            // string must match the [Column] name, or the two will disagree.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _CALTETIX_User_Domain_Name;
        [Column("CALTETIX_User_Domain_Name")]
        public string CALTETIX_User_Domain_Name
        {
            get { return _CALTETIX_User_Domain_Name; }
            set { _CALTETIX_User_Domain_Name = value; MarkColumnModified("CALTETIX_User_Domain_Name"); }
        }

        private string _CALTETIX_User_First_Name;
        [Column("CALTETIX_User_First_Name")]
        public string CALTETIX_User_First_Name
        {
            get { return _CALTETIX_User_First_Name; }
            set { _CALTETIX_User_First_Name = value; MarkColumnModified("CALTETIX_User_First_Name"); }
        }

        private string _CALTETIX_User_Last_Name;
        [Column("CALTETIX_User_Last_Name")]
        public string CALTETIX_User_Last_Name
        {
            get { return _CALTETIX_User_Last_Name; }
            set { _CALTETIX_User_Last_Name = value; MarkColumnModified("CALTETIX_User_Last_Name"); }
        }

        private bool _CALTETIX_User_Sync_With_PDC;
        /// <summary>
        /// This is bool, unlike the bool? license columns below, so this flag always holds true or
        /// false.
        /// </summary>
        [Column("CALTETIX_User_Sync_With_PDC")]
        public bool CALTETIX_User_Sync_With_PDC
        {
            get { return _CALTETIX_User_Sync_With_PDC; }
            set { _CALTETIX_User_Sync_With_PDC = value; MarkColumnModified("CALTETIX_User_Sync_With_PDC"); }
        }

        private string _CALTETIX_User_Phonetic_First_Name;
        [Column("CALTETIX_User_Phonetic_First_Name")]
        public string CALTETIX_User_Phonetic_First_Name
        {
            get { return _CALTETIX_User_Phonetic_First_Name; }
            set { _CALTETIX_User_Phonetic_First_Name = value; MarkColumnModified("CALTETIX_User_Phonetic_First_Name"); }
        }

        private string _CALTETIX_User_Phonetic_Last_Name;
        [Column("CALTETIX_User_Phonetic_Last_Name")]
        public string CALTETIX_User_Phonetic_Last_Name
        {
            get { return _CALTETIX_User_Phonetic_Last_Name; }
            set { _CALTETIX_User_Phonetic_Last_Name = value; MarkColumnModified("CALTETIX_User_Phonetic_Last_Name"); }
        }

        private System.Guid _CALTETIXUserProfileGUID;
        /// <summary>
        /// Stored as a plain key; this class does no lookup or validation.
        /// </summary>
        [Column("CALTETIXUserProfileGUID")]
        public System.Guid CALTETIXUserProfileGUID
        {
            get { return _CALTETIXUserProfileGUID; }
            set { _CALTETIXUserProfileGUID = value; MarkColumnModified("CALTETIXUserProfileGUID"); }
        }

        private bool _CALTETIX_User_Administrator;
        [Column("CALTETIX_User_Administrator")]
        public bool CALTETIX_User_Administrator
        {
            get { return _CALTETIX_User_Administrator; }
            set { _CALTETIX_User_Administrator = value; MarkColumnModified("CALTETIX_User_Administrator"); }
        }

        private bool? _CALTETIX_User_Licensed;
        /// <summary>
        /// Nullable: null means the column has no value, which is distinct from false. Code reading
        /// it must handle all three states, for example by calling GetValueOrDefault() if null
        /// should count as false.
        /// </summary>
        [Column("CALTETIX_User_Licensed")]
        public bool? CALTETIX_User_Licensed
        {
            get { return _CALTETIX_User_Licensed; }
            set { _CALTETIX_User_Licensed = value; MarkColumnModified("CALTETIX_User_Licensed"); }
        }

        private bool? _CALTETIX_User_Licensed_Mailbox_User;
        /// <summary>
        /// Follows the same three-state rule as CALTETIX_User_Licensed, and is stored independently
        /// of it; this class does not tie the two together.
        /// </summary>
        [Column("CALTETIX_User_Licensed_Mailbox_User")]
        public bool? CALTETIX_User_Licensed_Mailbox_User
        {
            get { return _CALTETIX_User_Licensed_Mailbox_User; }
            set { _CALTETIX_User_Licensed_Mailbox_User = value; MarkColumnModified("CALTETIX_User_Licensed_Mailbox_User"); }
        }
    }
}
