/*
 * Maps rows of the AssignedInvReportEquipmentServiceBilled table to a record with seven columns:
 * an equipment-service item key, an account number, a billing date range, a one-time and a
 * recurring billed amount, and a fiscal year. Each setter stores the value in its backing field
 * and then calls MarkColumnModified with the same name its Column attribute gives, so a rename has
 * to change both strings.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute is declared, so no key column is named here. ExplicitColumns means
    /// only the properties marked Column are mapped.
    /// </summary>
    [Serializable]
    [TableName("AssignedInvReportEquipmentServiceBilled")]
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportEquipmentServiceBilled : CairsDBRecord<AssignedInvReportEquipmentServiceBilled>
    {
        /// <summary>
        /// This is a non-nullable Guid, so it holds default(Guid) until assigned and is never null.
        /// </summary>
        private System.Guid _EquipmentServiceAssignedItemGUID;
        [Column("EquipmentServiceAssignedItemGUID")]
        public System.Guid EquipmentServiceAssignedItemGUID
        {
            get { return _EquipmentServiceAssignedItemGUID; }
            set { _EquipmentServiceAssignedItemGUID = value; MarkColumnModified("EquipmentServiceAssignedItemGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Both ends of the billing range are non-nullable, so an unset date reads as
        /// DateTime.MinValue. Nothing here checks that Bill_From_Date comes before Bill_To_Date.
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

        /// <summary>
        /// decimal keeps money exact in base 10, and an unset charge reads as 0 rather than null.
        /// </summary>
        private decimal _Billed_One_Time_Charge;
        [Column("Billed_One_Time_Charge")]
        public decimal Billed_One_Time_Charge
        {
            get { return _Billed_One_Time_Charge; }
            set { _Billed_One_Time_Charge = value; MarkColumnModified("Billed_One_Time_Charge"); }
        }

        private decimal _Billed_Recurring_Charge;
        [Column("Billed_Recurring_Charge")]
        public decimal Billed_Recurring_Charge
        {
            get { return _Billed_Recurring_Charge; }
            set { _Billed_Recurring_Charge = value; MarkColumnModified("Billed_Recurring_Charge"); }
        }

        /// <summary>
        /// The fiscal year is held as text, so any ordering or comparison on it is by string.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }
    }
}
