/*
 * Holds one row of BillingCertifiedBillsList, combining a certification's GUID, date and note with
 * a billing cycle plan GUID, the account number, the subscriber GUID and names, a fiscal year and
 * a from/to date range. Each property stores a private field and, when set, passes its column name
 * to MarkColumnModified inherited from CairsDBRecord. No key or constructor is declared, so the
 * fields start at their type defaults.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCertifiedBillsList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCertifiedBillsList : CairsDBRecord<BillingCertifiedBillsList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This is nullable, so a row may have no billing cycle plan.
        /// </summary>
        private System.Guid? _BillingCyclePlanGUID;
        [Column("BillingCyclePlanGUID")]
        public System.Guid? BillingCyclePlanGUID
        {
            get { return _BillingCyclePlanGUID; }
            set { _BillingCyclePlanGUID = value; MarkColumnModified("BillingCyclePlanGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private System.Guid _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        /// <summary>
        /// Fiscal_Year is a string, so comparisons on it are textual; for example, "9" sorts after
        /// "10" under ordinal comparison.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// From_Date and To_Date are both nullable, and neither is checked against the other.
        /// </summary>
        private System.DateTime? _From_Date;
        [Column("From_Date")]
        public System.DateTime? From_Date
        {
            get { return _From_Date; }
            set { _From_Date = value; MarkColumnModified("From_Date"); }
        }

        private System.DateTime? _To_Date;
        [Column("To_Date")]
        public System.DateTime? To_Date
        {
            get { return _To_Date; }
            set { _To_Date = value; MarkColumnModified("To_Date"); }
        }

        /// <summary>
        /// Certified_Date is non-nullable, so it reads DateTime.MinValue until it is set.
        /// </summary>
        private System.DateTime _Certified_Date;
        [Column("Certified_Date")]
        public System.DateTime Certified_Date
        {
            get { return _Certified_Date; }
            set { _Certified_Date = value; MarkColumnModified("Certified_Date"); }
        }

        /// <summary>
        /// This column is named Certified_Note here but Certification_Notes in
        /// BillingCertifiedBill, so the two classes cannot share column names in queries.
        /// </summary>
        private string _Certified_Note;
        [Column("Certified_Note")]
        public string Certified_Note
        {
            get { return _Certified_Note; }
            set { _Certified_Note = value; MarkColumnModified("Certified_Note"); }
        }

        /// <summary>
        /// BillingAccountGuid is spelled with a lowercase "uid", unlike the GUID casing elsewhere,
        /// and the MarkColumnModified string uses the same spelling, so keep the two identical.
        /// </summary>
        private System.Guid? _BillingAccountGuid;
        [Column("BillingAccountGuid")]
        public System.Guid? BillingAccountGuid
        {
            get { return _BillingAccountGuid; }
            set { _BillingAccountGuid = value; MarkColumnModified("BillingAccountGuid"); }
        }
    }
}
