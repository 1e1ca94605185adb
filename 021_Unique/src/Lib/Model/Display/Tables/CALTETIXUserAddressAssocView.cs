/*
 * Maps rows of CALTETIXUserAddressAssocView, which pair a user key and an address number with the
 * four link flags also found on CALTETIXUserAddressAssoc. The class declares no primary key and no
 * constructor, so no key is generated and instances are filled only by assignment. Setters still
 * report each column to MarkColumnModified, so assigning a property marks that column even though
 * the class has no key of its own.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns restricts mapping to these six [Column] properties: the user key, the
    /// address number and the four flags.
    /// </summary>
    [Serializable]
    [TableName("CALTETIXUserAddressAssocView")]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXUserAddressAssocView : CairsDBRecord<CALTETIXUserAddressAssocView>
    {
        private System.Guid _CALTETIXUserGUID;
        [Column("CALTETIXUserGUID")]
        public System.Guid CALTETIXUserGUID
        {
            get { return _CALTETIXUserGUID; }
            set { _CALTETIXUserGUID = value; MarkColumnModified("CALTETIXUserGUID"); }
        }

        /// <summary>
        /// A string, matching the address number column of CALTETIXUserAddress in both name and
        /// type.
        /// </summary>
        private string _CALTETIX_Address_Number;
        [Column("CALTETIX_Address_Number")]
        public string CALTETIX_Address_Number
        {
            get { return _CALTETIX_Address_Number; }
            set { _CALTETIX_Address_Number = value; MarkColumnModified("CALTETIX_Address_Number"); }
        }

        private bool _CALTETIX_User_Address_Is_Primary_Address;
        /// <summary>
        /// These flags share their names and types with CALTETIXUserAddressAssoc. Each is
        /// non-nullable and reads false on a new instance.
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
