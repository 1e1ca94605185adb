/*
 * Carries one row of BilledHistoryCombinedCostByExtensionDetail. For a BilledHistoryGUID, an item
 * number or name and an organization, it holds one-time, recurring and call charges in two sets,
 * plain and mission-funded. No PrimaryKey is declared and there is no constructor, so the Guid
 * starts as Guid.Empty and every amount starts as null. Each setter saves its value and then names
 * its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledHistoryCombinedCostByExtensionDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistoryCombinedCostByExtensionDetail : CairsDBRecord<BilledHistoryCombinedCostByExtensionDetail>
    {
        /// <summary>
        /// BilledHistoryGUID is non-nullable, so a row built in code but never assigned refers to
        /// Guid.Empty.
        /// </summary>
        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Item_Number_or_Name and Organization are free text; nothing here limits their length or
        /// content.
        /// </summary>
        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        /// <summary>
        /// The three plain charges are decimal?, where null means no amount and is not the same as
        /// 0.
        /// </summary>
        private decimal? _One_Time_Charge;
        [Column("One_Time_Charge")]
        public decimal? One_Time_Charge
        {
            get { return _One_Time_Charge; }
            set { _One_Time_Charge = value; MarkColumnModified("One_Time_Charge"); }
        }

        private decimal? _Recurring_Charge;
        [Column("Recurring_Charge")]
        public decimal? Recurring_Charge
        {
            get { return _Recurring_Charge; }
            set { _Recurring_Charge = value; MarkColumnModified("Recurring_Charge"); }
        }

        private decimal? _Call_Charge;
        [Column("Call_Charge")]
        public decimal? Call_Charge
        {
            get { return _Call_Charge; }
            set { _Call_Charge = value; MarkColumnModified("Call_Charge"); }
        }

        /// <summary>
        /// The mission-funded charges are separate columns. Nothing in the class relates them to
        /// the plain charges above, so whether one includes the other is not fixed here.
        /// </summary>
        private decimal? _Mission_Funded_One_Time_Charge;
        [Column("Mission_Funded_One_Time_Charge")]
        public decimal? Mission_Funded_One_Time_Charge
        {
            get { return _Mission_Funded_One_Time_Charge; }
            set { _Mission_Funded_One_Time_Charge = value; MarkColumnModified("Mission_Funded_One_Time_Charge"); }
        }

        private decimal? _Mission_Funded_Recurring_Charge;
        [Column("Mission_Funded_Recurring_Charge")]
        public decimal? Mission_Funded_Recurring_Charge
        {
            get { return _Mission_Funded_Recurring_Charge; }
            set { _Mission_Funded_Recurring_Charge = value; MarkColumnModified("Mission_Funded_Recurring_Charge"); }
        }

        private decimal? _Mission_Funded_Call_Charge;
        [Column("Mission_Funded_Call_Charge")]
        public decimal? Mission_Funded_Call_Charge
        {
            get { return _Mission_Funded_Call_Charge; }
            set { _Mission_Funded_Call_Charge = value; MarkColumnModified("Mission_Funded_Call_Charge"); }
        }
    }
}
