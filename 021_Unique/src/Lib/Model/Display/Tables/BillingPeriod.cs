/*
 * Defines one billing period by start and end dates, an optional fiscal year GUID, and optional
 * dates for when an email was requested and sent. The constructor creates a new GUID key and each
 * setter marks its column modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriod")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriod : CairsDBRecord<BillingPeriod>
    {
        public BillingPeriod()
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

        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        /// <summary>
        /// Start and end are set independently, and nothing here checks that Billing_End_Date is
        /// not before Billing_Start_Date.
        /// </summary>
        private System.DateTime _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        /// <summary>
        /// Nullable, so a period may exist without a fiscal year.
        /// </summary>
        private System.Guid? _FiscalYearGUID;
        [Column("FiscalYearGUID")]
        public System.Guid? FiscalYearGUID
        {
            get { return _FiscalYearGUID; }
            set { _FiscalYearGUID = value; MarkColumnModified("FiscalYearGUID"); }
        }

        /// <summary>
        /// Both email dates are nullable and independent; the class does not require a request date
        /// before a sent date is stored.
        /// </summary>
        private System.DateTime? _Email_Request_Date;
        [Column("Email_Request_Date")]
        public System.DateTime? Email_Request_Date
        {
            get { return _Email_Request_Date; }
            set { _Email_Request_Date = value; MarkColumnModified("Email_Request_Date"); }
        }

        private System.DateTime? _Email_Sent_Date;
        [Column("Email_Sent_Date")]
        public System.DateTime? Email_Sent_Date
        {
            get { return _Email_Sent_Date; }
            set { _Email_Sent_Date = value; MarkColumnModified("Email_Sent_Date"); }
        }
    }
}
