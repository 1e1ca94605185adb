/*
 * Maps one row of the BillReportRecurringByOrgAndAssignment table to an object with five columns:
 * a billed-history GUID, an organization GUID, an item number or name, and two recurring-charge
 * totals. Each setter first stores the value in its backing field and then passes the column's
 * name to MarkColumnModified. That way every write through a property is reported under the name
 * its Column attribute declares. No primary key is declared for this type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only properties that carry a Column attribute are mapped, so a
    /// property added without one is skipped by the mapper.
    /// </summary>
    [Serializable]
    [TableName("BillReportRecurringByOrgAndAssignment")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillReportRecurringByOrgAndAssignment : CairsDBRecord<BillReportRecurringByOrgAndAssignment>
    {
        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            // This string is kept equal to the Column name by hand, since nothing ties the two
            // together; rename both at once.
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Both charge totals are decimal?, so each can be null on its own while BilledHistoryGUID
        /// always holds a value.
        /// </summary>
        private decimal? _Total_Recurring_Charge;
        [Column("Total_Recurring_Charge")]
        public decimal? Total_Recurring_Charge
        {
            get { return _Total_Recurring_Charge; }
            set { _Total_Recurring_Charge = value; MarkColumnModified("Total_Recurring_Charge"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private decimal? _Total_Mission_Funded_Recurring_Charge;
        [Column("Total_Mission_Funded_Recurring_Charge")]
        public decimal? Total_Mission_Funded_Recurring_Charge
        {
            get { return _Total_Mission_Funded_Recurring_Charge; }
            set { _Total_Mission_Funded_Recurring_Charge = value; MarkColumnModified("Total_Mission_Funded_Recurring_Charge"); }
        }
    }
}
