/*
 * Maps rows of VendorInvoiceImportedCallTotals, holding the call count, total duration, cost and
 * foreign-currency cost for one VendorInvoiceGUID. No PrimaryKey attribute is declared, so the
 * class names no key column to NPoco. Each setter stores the value and then reports its column
 * name to MarkColumnModified in the CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceImportedCallTotals")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportedCallTotal : CairsDBRecord<VendorInvoiceImportedCallTotal>
    {
        private System.Guid _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        /// <summary>
        /// Nullable like every total here: a NULL column stays null, and adding it to a number with
        /// C# lifted operators gives null.
        /// </summary>
        private int? _Total_Calls;
        [Column("Total_Calls")]
        public int? Total_Calls
        {
            get { return _Total_Calls; }
            set { _Total_Calls = value; MarkColumnModified("Total_Calls"); }
        }

        /// <summary>
        /// The class states no unit for the duration and performs no range check.
        /// </summary>
        private int? _Total_Duration;
        [Column("Total_Duration")]
        public int? Total_Duration
        {
            get { return _Total_Duration; }
            set { _Total_Duration = value; MarkColumnModified("Total_Duration"); }
        }

        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        /// <summary>
        /// Independent of Total_Cost; either may be null while the other holds a value.
        /// </summary>
        private decimal? _Total_Foreign_Currency_Cost;
        [Column("Total_Foreign_Currency_Cost")]
        public decimal? Total_Foreign_Currency_Cost
        {
            get { return _Total_Foreign_Currency_Cost; }
            set { _Total_Foreign_Currency_Cost = value; MarkColumnModified("Total_Foreign_Currency_Cost"); }
        }
    }
}
