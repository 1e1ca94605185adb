/*
 * Maps rows of BillingPeriodByAccount to records pairing a billing account GUID with a fiscal
 * year, a bill-to date and a billing period string. No PrimaryKey attribute and no constructor are
 * declared, so GUID stays Guid.Empty until assigned. Each setter passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodByAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodByAccount : CairsDBRecord<BillingPeriodByAccount>
    {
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

        private string _Fiscal_Year;
        /// <summary>
        /// Fiscal_Year and Billing_Period are free strings; no format is checked on assignment.
        /// </summary>
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        private System.DateTime _Bill_To_Date;
        /// <summary>
        /// Non-nullable DateTime, so an unassigned value reads DateTime.MinValue.
        /// </summary>
        [Column("Bill_To_Date")]
        public System.DateTime Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        private string _Billing_Period;
        [Column("Billing_Period")]
        public string Billing_Period
        {
            get { return _Billing_Period; }
            set { _Billing_Period = value; MarkColumnModified("Billing_Period"); }
        }
    }
}
