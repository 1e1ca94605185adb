/*
 * Holds one row of BilledHistoryRecurringByExtension, the recurring-charge counterpart of the
 * one-time-by-extension rows. For a BilledHistoryGUID, an item number or name and an organization
 * name, it holds a recurring charge and its mission-funded part. No PrimaryKey or constructor is
 * present, so GUID stays Guid.Empty until set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledHistoryRecurringByExtension")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistoryRecurringByExtension : CairsDBRecord<BilledHistoryRecurringByExtension>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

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

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Both charges are non-nullable decimal, so they read 0 when unset and cannot hold null.
        /// </summary>
        private decimal _Recurring_Charge;
        [Column("Recurring_Charge")]
        public decimal Recurring_Charge
        {
            get { return _Recurring_Charge; }
            set { _Recurring_Charge = value; MarkColumnModified("Recurring_Charge"); }
        }

        /// <summary>
        /// The class does not decide whether the mission-funded amount is part of Recurring_Charge
        /// or separate from it; the two are independent columns.
        /// </summary>
        private decimal _Mission_Funded_Recurring_Charge;
        [Column("Mission_Funded_Recurring_Charge")]
        public decimal Mission_Funded_Recurring_Charge
        {
            get { return _Mission_Funded_Recurring_Charge; }
            set { _Mission_Funded_Recurring_Charge = value; MarkColumnModified("Mission_Funded_Recurring_Charge"); }
        }
    }
}
