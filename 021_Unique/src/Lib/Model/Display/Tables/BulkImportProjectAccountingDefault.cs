/*
 * Maps one row of BulkImportProjectAccountingDefault: site, customer code, organization,
 * subscriber, account and billing date values stored against one bulk import project. It follows
 * the same pattern as the other bulk import tables, with a constructor-made Guid key and setters
 * that report each column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BulkImportProjectAccountingDefault")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportProjectAccountingDefault : CairsDBRecord<BulkImportProjectAccountingDefault>
    {
        public BulkImportProjectAccountingDefault()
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
        /// The only non-nullable column besides GUID. The constructor leaves it at the default
        /// value of Guid, so a caller sets it to the project's key, and nothing here limits a
        /// project to one row of defaults.
        /// </summary>
        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// Each default is nullable, so a project can fill some defaults and leave others empty;
        /// null is stored and reported like any other value.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        /// <summary>
        /// Start and end dates are independent nullable columns with no ordering check between
        /// them.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }
    }
}
