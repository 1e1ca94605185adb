/*
 * Holds one row of the BillingCertifiedPeriodList table as a plain record. The row has a fiscal
 * year label, a start and an end each given as separate month and day numbers, and counts of
 * certified and uncertified bills. Every property setter stores its value and then passes the
 * column name to MarkColumnModified on the CairsDBRecord base, so the base class can tell which
 * columns were assigned. No primary key attribute and no constructor are declared, so nothing here
 * generates or identifies a key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingCertifiedPeriodList")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCertifiedPeriodList : CairsDBRecord<BillingCertifiedPeriodList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// The period bounds are four independent nullable integers, and any of them may be null.
        /// No setter checks that a month lies in 1 to 12 or that the start comes before the end.
        /// </summary>
        private int? _From_Month;
        [Column("From_Month")]
        public int? From_Month
        {
            get { return _From_Month; }
            set { _From_Month = value; MarkColumnModified("From_Month"); }
        }

        private int? _From_Day;
        [Column("From_Day")]
        public int? From_Day
        {
            get { return _From_Day; }
            set { _From_Day = value; MarkColumnModified("From_Day"); }
        }

        private int? _To_Month;
        [Column("To_Month")]
        public int? To_Month
        {
            get { return _To_Month; }
            set { _To_Month = value; MarkColumnModified("To_Month"); }
        }

        private int? _To_Day;
        [Column("To_Day")]
        public int? To_Day
        {
            get { return _To_Day; }
            set { _To_Day = value; MarkColumnModified("To_Day"); }
        }

        private int? _Total_Certified_Bills;
        [Column("Total_Certified_Bills")]
        public int? Total_Certified_Bills
        {
            get { return _Total_Certified_Bills; }
            set { _Total_Certified_Bills = value; MarkColumnModified("Total_Certified_Bills"); }
        }

        private int? _Total_Uncertified_Bills;
        [Column("Total_Uncertified_Bills")]
        public int? Total_Uncertified_Bills
        {
            get { return _Total_Uncertified_Bills; }
            set { _Total_Uncertified_Bills = value; MarkColumnModified("Total_Uncertified_Bills"); }
        }
    }
}
