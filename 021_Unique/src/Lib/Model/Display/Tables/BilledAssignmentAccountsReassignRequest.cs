/*
 * Maps one row of the BilledAssignmentAccountsReassignRequest table to a record object. Every
 * property stores its value in a private field and then passes its column name to
 * MarkColumnModified. The constructor gives each new instance a fresh GUID key, because the key is
 * not auto-incremented. The other columns hold the requested target site, subscriber, organization
 * and billing account, a charge type, billing dates, a status byte, and nullable processed and
 * skipped counts.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits the mapping to properties marked with Column. AutoIncrement = false
    /// means the database does not generate the GUID key on insert, so the application must supply
    /// it.
    /// </summary>
    [Serializable]
    [TableName("BilledAssignmentAccountsReassignRequest")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccountsReassignRequest : CairsDBRecord<BilledAssignmentAccountsReassignRequest>
    {
        public BilledAssignmentAccountsReassignRequest()
        {
            // The key is assigned through the property rather than the field. That way the column
            // name reaches MarkColumnModified at construction, just as it does for any later edit.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // Every setter here does the same two steps: store the value, then pass
            // MarkColumnModified a string identical to the property's Column name. If a column is
            // renamed, change both strings together.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Reassign_Parameters;
        [Column("Reassign_Parameters")]
        public string Reassign_Parameters
        {
            get { return _Reassign_Parameters; }
            // Plain text with no format or length check in this class, and null is accepted.
            set { _Reassign_Parameters = value; MarkColumnModified("Reassign_Parameters"); }
        }

        private System.DateTime _Date_time;
        [Column("Date_time")]
        public System.DateTime Date_time
        {
            get { return _Date_time; }
            // Non-nullable, so a request that never sets it still holds DateTime's default value
            // rather than null.
            set { _Date_time = value; MarkColumnModified("Date_time"); }
        }

        private byte _NewChargeType;
        [Column("NewChargeType")]
        public byte NewChargeType
        {
            get { return _NewChargeType; }
            // A byte column, so values run from 0 through 255. No meanings for the values are
            // defined here.
            set { _NewChargeType = value; MarkColumnModified("NewChargeType"); }
        }

        private System.Guid? _NewSiteGUID;
        [Column("NewSiteGUID")]
        public System.Guid? NewSiteGUID
        {
            get { return _NewSiteGUID; }
            // All four target GUIDs are nullable, so a request may leave any of them null.
            set { _NewSiteGUID = value; MarkColumnModified("NewSiteGUID"); }
        }

        private System.Guid? _NewSubscriberGUID;
        [Column("NewSubscriberGUID")]
        public System.Guid? NewSubscriberGUID
        {
            get { return _NewSubscriberGUID; }
            set { _NewSubscriberGUID = value; MarkColumnModified("NewSubscriberGUID"); }
        }

        private System.Guid? _NewOrganizationGUID;
        [Column("NewOrganizationGUID")]
        public System.Guid? NewOrganizationGUID
        {
            get { return _NewOrganizationGUID; }
            set { _NewOrganizationGUID = value; MarkColumnModified("NewOrganizationGUID"); }
        }

        private System.Guid? _NewBillingAccountGUID;
        [Column("NewBillingAccountGUID")]
        public System.Guid? NewBillingAccountGUID
        {
            get { return _NewBillingAccountGUID; }
            set { _NewBillingAccountGUID = value; MarkColumnModified("NewBillingAccountGUID"); }
        }

        private System.DateTime _New_Billing_Start_Date;
        [Column("New_Billing_Start_Date")]
        public System.DateTime New_Billing_Start_Date
        {
            get { return _New_Billing_Start_Date; }
            set { _New_Billing_Start_Date = value; MarkColumnModified("New_Billing_Start_Date"); }
        }

        /// <summary>
        /// The start date is non-nullable and always holds a value, while the end date may be left
        /// null.
        /// </summary>
        private System.DateTime? _New_Billing_End_Date;
        [Column("New_Billing_End_Date")]
        public System.DateTime? New_Billing_End_Date
        {
            get { return _New_Billing_End_Date; }
            set { _New_Billing_End_Date = value; MarkColumnModified("New_Billing_End_Date"); }
        }

        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private int? _Records_Processed;
        [Column("Records_Processed")]
        public int? Records_Processed
        {
            get { return _Records_Processed; }
            // Records_Processed and Records_Skipped are nullable ints, so "not yet counted" (null)
            // stays distinct from a count of zero.
            set { _Records_Processed = value; MarkColumnModified("Records_Processed"); }
        }

        private int? _Records_Skipped;
        [Column("Records_Skipped")]
        public int? Records_Skipped
        {
            get { return _Records_Skipped; }
            set { _Records_Skipped = value; MarkColumnModified("Records_Skipped"); }
        }
    }
}
