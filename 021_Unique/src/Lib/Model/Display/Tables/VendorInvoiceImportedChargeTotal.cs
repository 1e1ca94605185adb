/*
 * Maps one row of the VendorInvoiceImportedChargeTotals table onto a class whose properties each
 * wrap a private field. Reading a property returns the field. Writing one stores the value and
 * then calls MarkColumnModified, inherited from CairsDBRecord, with the same column name that the
 * property's Column attribute gives. Because ExplicitColumns is set, only properties carrying a
 * Column attribute take part in the mapping. No primary key is declared here, and every cost
 * column is nullable.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorInvoiceImportedChargeTotals")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorInvoiceImportedChargeTotal : CairsDBRecord<VendorInvoiceImportedChargeTotal>
    {
        /// <summary>
        /// VendorInvoiceGUID is a non-nullable Guid, so a new instance holds Guid.Empty until a
        /// value is assigned.
        /// </summary>
        private System.Guid _VendorInvoiceGUID;
        [Column("VendorInvoiceGUID")]
        public System.Guid VendorInvoiceGUID
        {
            get { return _VendorInvoiceGUID; }
            set { _VendorInvoiceGUID = value; MarkColumnModified("VendorInvoiceGUID"); }
        }

        /// <summary>
        /// The setters have no equality check: assigning 12.50m twice calls
        /// MarkColumnModified("Total_One_Time_Cost") both times, and assigning null also marks the
        /// column.
        /// </summary>
        private decimal? _Total_One_Time_Cost;
        [Column("Total_One_Time_Cost")]
        public decimal? Total_One_Time_Cost
        {
            get { return _Total_One_Time_Cost; }
            set { _Total_One_Time_Cost = value; MarkColumnModified("Total_One_Time_Cost"); }
        }

        private decimal? _Total_Recurring_Cost;
        [Column("Total_Recurring_Cost")]
        public decimal? Total_Recurring_Cost
        {
            get { return _Total_Recurring_Cost; }
            set { _Total_Recurring_Cost = value; MarkColumnModified("Total_Recurring_Cost"); }
        }

        private decimal? _Total_Cost;
        [Column("Total_Cost")]
        public decimal? Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        private decimal? _Imported_Foreign_Currency_One_Time_Cost;
        [Column("Imported_Foreign_Currency_One_Time_Cost")]
        public decimal? Imported_Foreign_Currency_One_Time_Cost
        {
            get { return _Imported_Foreign_Currency_One_Time_Cost; }
            set { _Imported_Foreign_Currency_One_Time_Cost = value; MarkColumnModified("Imported_Foreign_Currency_One_Time_Cost"); }
        }

        private decimal? _Imported_Foreign_Currency_Recurring_Cost;
        [Column("Imported_Foreign_Currency_Recurring_Cost")]
        public decimal? Imported_Foreign_Currency_Recurring_Cost
        {
            get { return _Imported_Foreign_Currency_Recurring_Cost; }
            set { _Imported_Foreign_Currency_Recurring_Cost = value; MarkColumnModified("Imported_Foreign_Currency_Recurring_Cost"); }
        }

        private decimal? _Imported_Foreign_Total_Cost;
        [Column("Imported_Foreign_Total_Cost")]
        public decimal? Imported_Foreign_Total_Cost
        {
            get { return _Imported_Foreign_Total_Cost; }
            set { _Imported_Foreign_Total_Cost = value; MarkColumnModified("Imported_Foreign_Total_Cost"); }
        }
    }
}
