/*
 * Maps one row of the Equipment_Service_Pricing_History table onto an object where each column has
 * a private field and a property named by a Column attribute. Every setter stores the value and
 * then passes the column's name to MarkColumnModified, so the base record is told of each
 * assignment, even one that repeats the current value. The constructor gives each new object its
 * own GUID key through that same setter. BillableCostGUID and Equipment_Service_Contract_ID are
 * plain values, and nothing here loads or checks what they point to.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Under ExplicitColumns, only properties that carry a Column attribute are mapped.
    /// AutoIncrement = false on the GUID key means the key value comes from the object rather than
    /// from the database, which is why the constructor fills it.
    /// </summary>
    [Serializable]
    [TableName("Equipment_Service_Pricing_History")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServicePricingHistory : CairsDBRecord<EquipmentServicePricingHistory>
    {
        /// <summary>
        /// The constructor assigns through the GUID property rather than the field, so a fresh
        /// object already has GUID reported as modified. A loaded row that later assigns GUID
        /// replaces this generated value.
        /// </summary>
        public EquipmentServicePricingHistory()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified matches the Column attribute just above it,
            // here and in every other setter. When renaming a column, change both together.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BillableCostGUID;
        [Column("BillableCostGUID")]
        public System.Guid BillableCostGUID
        {
            get { return _BillableCostGUID; }
            set { _BillableCostGUID = value; MarkColumnModified("BillableCostGUID"); }
        }

        /// <summary>
        /// Both costs are non-nullable decimals, so a cost that was never set reads 0 rather than
        /// null.
        /// </summary>
        private decimal _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        private decimal _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }

        private System.DateTime _Cost_Start_Date;
        [Column("Cost_Start_Date")]
        public System.DateTime Cost_Start_Date
        {
            get { return _Cost_Start_Date; }
            set { _Cost_Start_Date = value; MarkColumnModified("Cost_Start_Date"); }
        }

        /// <summary>
        /// Cost_End_Date is nullable while Cost_Start_Date is not, so a row can carry a start date
        /// with no end date.
        /// </summary>
        private System.DateTime? _Cost_End_Date;
        [Column("Cost_End_Date")]
        public System.DateTime? Cost_End_Date
        {
            get { return _Cost_End_Date; }
            set { _Cost_End_Date = value; MarkColumnModified("Cost_End_Date"); }
        }

        private string _Equipment_Service_Contract_ID;
        [Column("Equipment_Service_Contract_ID")]
        public string Equipment_Service_Contract_ID
        {
            get { return _Equipment_Service_Contract_ID; }
            set { _Equipment_Service_Contract_ID = value; MarkColumnModified("Equipment_Service_Contract_ID"); }
        }

        /// <summary>
        /// The five Misc columns share one pattern and have no length or format check in this
        /// class. Any string, including null, is stored exactly as given.
        /// </summary>
        private string _Pricing_History_Misc_1;
        [Column("Pricing_History_Misc_1")]
        public string Pricing_History_Misc_1
        {
            get { return _Pricing_History_Misc_1; }
            set { _Pricing_History_Misc_1 = value; MarkColumnModified("Pricing_History_Misc_1"); }
        }

        private string _Pricing_History_Misc_2;
        [Column("Pricing_History_Misc_2")]
        public string Pricing_History_Misc_2
        {
            get { return _Pricing_History_Misc_2; }
            set { _Pricing_History_Misc_2 = value; MarkColumnModified("Pricing_History_Misc_2"); }
        }

        private string _Pricing_History_Misc_3;
        [Column("Pricing_History_Misc_3")]
        public string Pricing_History_Misc_3
        {
            get { return _Pricing_History_Misc_3; }
            set { _Pricing_History_Misc_3 = value; MarkColumnModified("Pricing_History_Misc_3"); }
        }

        private string _Pricing_History_Misc_4;
        [Column("Pricing_History_Misc_4")]
        public string Pricing_History_Misc_4
        {
            get { return _Pricing_History_Misc_4; }
            set { _Pricing_History_Misc_4 = value; MarkColumnModified("Pricing_History_Misc_4"); }
        }

        private string _Pricing_History_Misc_5;
        [Column("Pricing_History_Misc_5")]
        public string Pricing_History_Misc_5
        {
            get { return _Pricing_History_Misc_5; }
            set { _Pricing_History_Misc_5 = value; MarkColumnModified("Pricing_History_Misc_5"); }
        }
    }
}
