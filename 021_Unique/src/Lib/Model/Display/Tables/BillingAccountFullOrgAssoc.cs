/*
 * Maps BillingAccountFullOrgAssoc rows as pairs of a billing account GUID and an organization
 * GUID. The class has no GUID column of its own, no primary key attribute and no constructor.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountFullOrgAssoc")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFullOrgAssoc : CairsDBRecord<BillingAccountFullOrgAssoc>
    {
        /// <summary>
        /// Both columns are non-nullable Guid values, so each row names exactly one account and one
        /// organization.
        /// </summary>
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
