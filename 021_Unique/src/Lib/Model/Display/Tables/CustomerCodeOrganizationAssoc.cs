/*
 * Maps one row of the CustomerCodeOrganizationAssoc table, which links a customer code GUID to an
 * organization GUID that may be null, under the row's own GUID key. Each setter stores its value
 * and then passes the matching column name to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeOrganizationAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeOrganizationAssoc : CairsDBRecord<CustomerCodeOrganizationAssoc>
    {
        /// <summary>
        /// The key is assigned when the object is built because AutoIncrement is false, so the
        /// database does not generate it. The assignment goes through the setter, so GUID starts
        /// out already passed to MarkColumnModified.
        /// </summary>
        public CustomerCodeOrganizationAssoc()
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

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }
    }
}
