/*
 * Maps one row of BillingAccountEquipmentServiceReimbursableAssociation, which ties a billing
 * account GUID to an equipment service type GUID and a type-of-service GUID. The GUID key is not
 * auto-incremented, so the constructor draws a new Guid through the setter. That setter also
 * passes "GUID" to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountEquipmentServiceReimbursableAssociation")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountEquipmentServiceReimbursableAssociation : CairsDBRecord<BillingAccountEquipmentServiceReimbursableAssociation>
    {
        public BillingAccountEquipmentServiceReimbursableAssociation()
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

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid _EquipmentServiceTypeGUID;
        [Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID
        {
            get { return _EquipmentServiceTypeGUID; }
            set { _EquipmentServiceTypeGUID = value; MarkColumnModified("EquipmentServiceTypeGUID"); }
        }

        /// <summary>
        /// Unlike in BillingAccountCallTypeReimbursableAssoc, TypeOfServiceGUID here is a
        /// non-nullable Guid, so this class cannot use null to express a missing type of service.
        /// </summary>
        private System.Guid _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }
    }
}
