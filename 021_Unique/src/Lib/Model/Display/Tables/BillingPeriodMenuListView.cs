/*
 * Maps rows of BillingPeriodMenuListView to objects with a GUID, a start date, an end date and a
 * fiscal year name. Unlike the key-bearing tables, it declares no PrimaryKey attribute and no
 * constructor. Because of that, GUID is only set when a caller or a load assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodMenuListView")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodMenuListView : CairsDBRecord<BillingPeriodMenuListView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Both dates are non-nullable DateTime values, so an unassigned instance holds
        /// DateTime.MinValue rather than null. Nothing here checks that the start date falls before
        /// the end date.
        /// </summary>
        private System.DateTime _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime Billing_Start_Date
        {
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }
    }
}
