/*
 * Holds one row of BilledHistoryRecurEquipmentByExtDate, shaped like the one-time equipment rows
 * except that the charge column is Recurring_Charge. It holds an extension, a bill period, an
 * equipment name and quantity, with links to a billed history, a billing account and optionally an
 * organization. There is no PrimaryKey attribute and no constructor, and every setter passes its
 * column name to MarkColumnModified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledHistoryRecurEquipmentByExtDate")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistoryRecurEquipmentByExtDate : CairsDBRecord<BilledHistoryRecurEquipmentByExtDate>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Extension;
        [Column("Extension")]
        public string Extension
        {
            get { return _Extension; }
            set { _Extension = value; MarkColumnModified("Extension"); }
        }

        /// <summary>
        /// The bill period is two non-nullable DateTime values with no ordering check; when unset,
        /// both read DateTime.MinValue.
        /// </summary>
        private System.DateTime _Bill_From_Date;
        [Column("Bill_From_Date")]
        public System.DateTime Bill_From_Date
        {
            get { return _Bill_From_Date; }
            set { _Bill_From_Date = value; MarkColumnModified("Bill_From_Date"); }
        }

        private System.DateTime _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        /// <summary>
        /// Quantity is decimal? and may be null. Nothing here multiplies it by Recurring_Charge, so
        /// whether the charge is per unit or a total is not fixed by this class.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Recurring_Charge is a non-nullable decimal, so it reads 0 when never assigned.
        /// </summary>
        private decimal _Recurring_Charge;
        [Column("Recurring_Charge")]
        public decimal Recurring_Charge
        {
            get { return _Recurring_Charge; }
            set { _Recurring_Charge = value; MarkColumnModified("Recurring_Charge"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Of the Guid links, only OrganizationGUID is nullable.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }
    }
}
