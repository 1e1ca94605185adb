/*
 * Links one billing account GUID to one organization GUID as a row of BillingAccountOrgAssoc,
 * keyed by a GUID of its own, with each setter reporting its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountOrgAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountOrgAssoc : CairsDBRecord<BillingAccountOrgAssoc>
    {
        public BillingAccountOrgAssoc()
        {
            // Assigning through the setter rather than the field marks GUID as modified from
            // construction onward.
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

        private System.Guid _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }
    }
}
