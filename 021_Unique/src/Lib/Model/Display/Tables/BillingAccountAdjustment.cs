/*
 * Maps BillingAccountAdjustment rows. Each row ties an amount and a date to one required
 * BillingAccountGUID and has optional GUIDs for a billed assignment, billed history entry, type of
 * service, site and organization, plus a free-text note. As in the other keyed tables here, the
 * constructor creates the key, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountAdjustment")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountAdjustment : CairsDBRecord<BillingAccountAdjustment>
    {
        /// <summary>
        /// Assigning through the setter means GUID is reported as modified as soon as the object
        /// exists. The required BillingAccountGUID is not set here and is left for the caller.
        /// </summary>
        public BillingAccountAdjustment()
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

        /// <summary>
        /// BilledAssignmentGUID and BilledHistoryGUID are both nullable. Nothing here requires one
        /// of them, or forbids both being set at once.
        /// </summary>
        private System.Guid? _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid? BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Adjustment_Amount has no sign or range check, so negative, zero and positive amounts are
        /// all stored as given. Because it is a decimal, a value such as 10.10 is kept exactly,
        /// which a double would not guarantee.
        /// </summary>
        private decimal _Adjustment_Amount;
        [Column("Adjustment_Amount")]
        public decimal Adjustment_Amount
        {
            get { return _Adjustment_Amount; }
            set { _Adjustment_Amount = value; MarkColumnModified("Adjustment_Amount"); }
        }

        /// <summary>
        /// Adjustment_Date is non-nullable and the constructor does not set it, so a new object
        /// holds DateTime.MinValue until a caller assigns a date.
        /// </summary>
        private System.DateTime _Adjustment_Date;
        [Column("Adjustment_Date")]
        public System.DateTime Adjustment_Date
        {
            get { return _Adjustment_Date; }
            set { _Adjustment_Date = value; MarkColumnModified("Adjustment_Date"); }
        }

        /// <summary>
        /// TypeOfServiceGUID, SiteGUID and OrganizationGUID are optional and independent of one
        /// another, so any combination of them may be null.
        /// </summary>
        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Note accepts any string, including null, with no length limit applied here.
        /// </summary>
        private string _Note;
        [Column("Note")]
        public string Note
        {
            get { return _Note; }
            set { _Note = value; MarkColumnModified("Note"); }
        }
    }
}
