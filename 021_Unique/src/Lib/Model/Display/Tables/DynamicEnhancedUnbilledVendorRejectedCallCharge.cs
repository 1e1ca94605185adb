/*
 * Maps rows of the DynamicEnhancedUnbilledVendorRejectedCallCharges table to objects. Its columns
 * and types match DynamicEnhancedUnbilledVendorRejectedCall, and each setter stores its value and
 * then reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name is plural and differs from the class name. No PrimaryKey attribute is given.
    /// </summary>
    [Serializable]
    [TableName("DynamicEnhancedUnbilledVendorRejectedCallCharges")]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicEnhancedUnbilledVendorRejectedCallCharge : CairsDBRecord<DynamicEnhancedUnbilledVendorRejectedCallCharge>
    {
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private System.DateTime _Invoice_Date;
        [Column("Invoice_Date")]
        public System.DateTime Invoice_Date
        {
            get { return _Invoice_Date; }
            set { _Invoice_Date = value; MarkColumnModified("Invoice_Date"); }
        }

        /// <summary>
        /// This charges table also holds a Total_Calls int?, with null kept apart from 0.
        /// </summary>
        private int? _Total_Calls;
        [Column("Total_Calls")]
        public int? Total_Calls
        {
            get { return _Total_Calls; }
            set { _Total_Calls = value; MarkColumnModified("Total_Calls"); }
        }
    }
}
