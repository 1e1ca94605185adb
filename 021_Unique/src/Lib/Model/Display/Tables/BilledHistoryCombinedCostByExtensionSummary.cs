/*
 * Carries one row of BilledHistoryCombinedCostByExtensionSummary. For a BilledHistoryGUID, an item
 * number or name and an organization, it holds totals of one-time, recurring and call charges,
 * each in a plain and a mission-funded form. The totals are stored columns, not computed here, so
 * they reflect only what was read or assigned. There is no PrimaryKey attribute and no
 * constructor, and every setter stores its value and then passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only Column-tagged properties are mapped, so a helper property added
    /// without Column would be neither read nor written.
    /// </summary>
    [Serializable]
    [TableName("BilledHistoryCombinedCostByExtensionSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistoryCombinedCostByExtensionSummary : CairsDBRecord<BilledHistoryCombinedCostByExtensionSummary>
    {
        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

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
        /// Totals are decimal?, so a summary with no charges of a kind can hold null rather than 0.
        /// Adding Total_One_Time_Charges to Total_Recurring_Charges gives null if either is null;
        /// for example, 5 + null is null.
        /// </summary>
        private decimal? _Total_One_Time_Charges;
        [Column("Total_One_Time_Charges")]
        public decimal? Total_One_Time_Charges
        {
            get { return _Total_One_Time_Charges; }
            set { _Total_One_Time_Charges = value; MarkColumnModified("Total_One_Time_Charges"); }
        }

        private decimal? _Total_Recurring_Charges;
        [Column("Total_Recurring_Charges")]
        public decimal? Total_Recurring_Charges
        {
            get { return _Total_Recurring_Charges; }
            set { _Total_Recurring_Charges = value; MarkColumnModified("Total_Recurring_Charges"); }
        }

        private decimal? _Total_Call_Charges;
        [Column("Total_Call_Charges")]
        public decimal? Total_Call_Charges
        {
            get { return _Total_Call_Charges; }
            set { _Total_Call_Charges = value; MarkColumnModified("Total_Call_Charges"); }
        }

        /// <summary>
        /// Names here end in Charges, while the detail rows use Charge, so code mapping between the
        /// two classes must use each class's exact names.
        /// </summary>
        private decimal? _Total_Mission_Funded_One_Time_Charges;
        [Column("Total_Mission_Funded_One_Time_Charges")]
        public decimal? Total_Mission_Funded_One_Time_Charges
        {
            get { return _Total_Mission_Funded_One_Time_Charges; }
            set { _Total_Mission_Funded_One_Time_Charges = value; MarkColumnModified("Total_Mission_Funded_One_Time_Charges"); }
        }

        private decimal? _Total_Mission_Funded_Recurring_Charges;
        [Column("Total_Mission_Funded_Recurring_Charges")]
        public decimal? Total_Mission_Funded_Recurring_Charges
        {
            get { return _Total_Mission_Funded_Recurring_Charges; }
            set { _Total_Mission_Funded_Recurring_Charges = value; MarkColumnModified("Total_Mission_Funded_Recurring_Charges"); }
        }

        private decimal? _Total_Mission_Funded_Call_Charges;
        [Column("Total_Mission_Funded_Call_Charges")]
        public decimal? Total_Mission_Funded_Call_Charges
        {
            get { return _Total_Mission_Funded_Call_Charges; }
            set { _Total_Mission_Funded_Call_Charges = value; MarkColumnModified("Total_Mission_Funded_Call_Charges"); }
        }
    }
}
