/*
 * Maps the BillingAccountAddressAssoc table, whose rows pair one AddressGUID with one
 * BillingAccountGUID under their own GUID key, which the constructor generates. All three columns
 * are non-nullable Guids, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountAddressAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountAddressAssoc : CairsDBRecord<BillingAccountAddressAssoc>
    {
        /// <summary>
        /// A new link row gets only its own key here. AddressGUID and BillingAccountGUID are left
        /// for the caller to assign.
        /// </summary>
        public BillingAccountAddressAssoc()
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

        /// <summary>
        /// Both link columns are non-nullable, so the object always holds some Guid for each of
        /// them, whether or not a caller set one.
        /// </summary>
        private System.Guid _AddressGUID;
        [Column("AddressGUID")]
        public System.Guid AddressGUID
        {
            get { return _AddressGUID; }
            set { _AddressGUID = value; MarkColumnModified("AddressGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }
    }
}
