/*
 * Maps one association row to the table BillingAccountCallTypeAssoc, whose name differs from the
 * class name. The row links a billing account GUID to a call type GUID, with an optional
 * type-of-service GUID. The GUID primary key has AutoIncrement off, so the key comes from the
 * client and the constructor creates it. Each setter stores its value and then passes the column
 * name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountCallTypeAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountCallTypeReimbursableAssoc : CairsDBRecord<BillingAccountCallTypeReimbursableAssoc>
    {
        public BillingAccountCallTypeReimbursableAssoc()
        {
            // The constructor assigns through the property rather than the field, so
            // MarkColumnModified has already been called for GUID by the time construction
            // finishes.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid _CallTypeGUID;
        [Column("CallTypeGUID")]
        public System.Guid CallTypeGUID
        {
            get { return _CallTypeGUID; }
            set { _CallTypeGUID = value; MarkColumnModified("CallTypeGUID"); }
        }

        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }
    }
}
