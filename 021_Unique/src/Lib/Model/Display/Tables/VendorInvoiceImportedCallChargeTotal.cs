/*
 * Maps rows of VendorInvoiceImportedCallChargeTotals, holding a record count, a cost total and a
 * foreign-currency cost total for one VendorInvoiceGUID. No PrimaryKey attribute is declared, so
 * this class names no key column to NPoco. Setters store the value and then mark the column
 * through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceImportedCallChargeTotals")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportedCallChargeTotal : CairsDBRecord<VendorInvoiceImportedCallChargeTotal>
    {
        /// <summary>
        /// Non-nullable, so an unset value reads as Guid.Empty rather than null.
        /// </summary>
        private System.Guid _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        /// <summary>
        /// All three totals are nullable, so a database NULL stays null here instead of reading as
        /// 0. C# lifted arithmetic then yields null, so null + 5 gives null, not 5.
        /// </summary>
        private int? _Total_Records;
        [Column("Total_Records")]
        public int? Total_Records
        {
            get { return _Total_Records; }
            set { _Total_Records = value; MarkColumnModified("Total_Records"); }
        }

        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        private decimal? _Total_Foreign_Currency_Cost;
        [Column("Total_Foreign_Currency_Cost")]
        public decimal? Total_Foreign_Currency_Cost
        {
            get { return _Total_Foreign_Currency_Cost; }
            set { _Total_Foreign_Currency_Cost = value; MarkColumnModified("Total_Foreign_Currency_Cost"); }
        }
    }
}
