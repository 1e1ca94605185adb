/*
 * Maps one row of CALTETIXUserAddressAssoc, which links a user key to an address key and carries
 * four flags for that link. Each new link gets its own random GUID key. Setters store the value
 * and report the column to MarkColumnModified on the CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The link has its own GUID key rather than a key made from the user and address GUIDs.
    /// Nothing in this class stops two rows from pairing the same user and address.
    /// </summary>
    [Serializable]
    [TableName("CALTETIXUserAddressAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXUserAddressAssoc : CairsDBRecord<CALTETIXUserAddressAssoc>
    {
        /// <summary>
        /// A new instance gets a random key through the setter, so GUID is marked modified from the
        /// start. A value assigned later, such as one from a loaded row, replaces it.
        /// </summary>
        public CALTETIXUserAddressAssoc()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid _CALTETIXUserGUID;
        /// <summary>
        /// Both ends of the link are plain GUID values; no lookup confirms that the user or the
        /// address exists.
        /// </summary>
        [Column("CALTETIXUserGUID")]
        public System.Guid CALTETIXUserGUID
        {
            get { return _CALTETIXUserGUID; }
            set { _CALTETIXUserGUID = value; MarkColumnModified("CALTETIXUserGUID"); }
        }

        private System.Guid _CALTETIXAddressGUID;
        [Column("CALTETIXAddressGUID")]
        public System.Guid CALTETIXAddressGUID
        {
            get { return _CALTETIXAddressGUID; }
            set { _CALTETIXAddressGUID = value; MarkColumnModified("CALTETIXAddressGUID"); }
        }

        private bool _CALTETIX_User_Address_Is_Primary_Address;
        /// <summary>
        /// The four flags that follow are non-nullable, so each reads false until assigned. No rule
        /// here limits how many of a user's links are primary or preferred.
        /// </summary>
        [Column("CALTETIX_User_Address_Is_Primary_Address")]
        public bool CALTETIX_User_Address_Is_Primary_Address
        {
            get { return _CALTETIX_User_Address_Is_Primary_Address; }
            set { _CALTETIX_User_Address_Is_Primary_Address = value; MarkColumnModified("CALTETIX_User_Address_Is_Primary_Address"); }
        }

        private bool _CALTETIX_User_Address_Is_Preferred_Address;
        [Column("CALTETIX_User_Address_Is_Preferred_Address")]
        public bool CALTETIX_User_Address_Is_Preferred_Address
        {
            get { return _CALTETIX_User_Address_Is_Preferred_Address; }
            set { _CALTETIX_User_Address_Is_Preferred_Address = value; MarkColumnModified("CALTETIX_User_Address_Is_Preferred_Address"); }
        }

        private bool _CALTETIX_User_Address_Include_In_Presence;
        [Column("CALTETIX_User_Address_Include_In_Presence")]
        public bool CALTETIX_User_Address_Include_In_Presence
        {
            get { return _CALTETIX_User_Address_Include_In_Presence; }
            set { _CALTETIX_User_Address_Include_In_Presence = value; MarkColumnModified("CALTETIX_User_Address_Include_In_Presence"); }
        }

        private bool _CALTETIX_User_Address_Offer_Calls;
        [Column("CALTETIX_User_Address_Offer_Calls")]
        public bool CALTETIX_User_Address_Offer_Calls
        {
            get { return _CALTETIX_User_Address_Offer_Calls; }
            set { _CALTETIX_User_Address_Offer_Calls = value; MarkColumnModified("CALTETIX_User_Address_Offer_Calls"); }
        }
    }
}
