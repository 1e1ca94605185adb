/*
 * Holds one row of the CustomerCodeExpectedChargeSummary source. Each row is a per-item summary
 * for a customer code and fiscal year, with vendor and organization names, twelve monthly amounts
 * and a total. Each setter stores its value and passes the column name to the inherited
 * MarkColumnModified, and only Column-marked properties are mapped. The amounts are stored values,
 * and the class does no arithmetic on them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeExpectedChargeSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeExpectedChargeSummary : CairsDBRecord<CustomerCodeExpectedChargeSummary>
    {
        /// <summary>
        /// Nullable GUID declared first, ahead of the customer code and item columns.
        /// </summary>
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Customer_Code;
        [Column("Customer_Code")]
        public string Customer_Code
        {
            get { return _Customer_Code; }
            set { _Customer_Code = value; MarkColumnModified("Customer_Code"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// Nullable fiscal year key alongside the Fiscal_Year_Name text; neither is derived from
        /// the other.
        /// </summary>
        private System.Guid? _FiscalYearGUID;
        [Column("FiscalYearGUID")]
        public System.Guid? FiscalYearGUID
        {
            get { return _FiscalYearGUID; }
            set { _FiscalYearGUID = value; MarkColumnModified("FiscalYearGUID"); }
        }

        /// <summary>
        /// The twelve month columns are declared from Oct through Sep, and each is a decimal?, so a
        /// month with no amount reads null rather than 0.
        /// </summary>
        private decimal? _Oct;
        [Column("Oct")]
        public decimal? Oct
        {
            get { return _Oct; }
            set { _Oct = value; MarkColumnModified("Oct"); }
        }

        private decimal? _Nov;
        [Column("Nov")]
        public decimal? Nov
        {
            get { return _Nov; }
            set { _Nov = value; MarkColumnModified("Nov"); }
        }

        private decimal? _Dec;
        [Column("Dec")]
        public decimal? Dec
        {
            get { return _Dec; }
            set { _Dec = value; MarkColumnModified("Dec"); }
        }

        /// <summary>
        /// Jan comes after Dec in this class, so declaration order is not calendar order. Code that
        /// picks a month by number has to map 1 to Jan, not to the first declared month.
        /// </summary>
        private decimal? _Jan;
        [Column("Jan")]
        public decimal? Jan
        {
            get { return _Jan; }
            set { _Jan = value; MarkColumnModified("Jan"); }
        }

        private decimal? _Feb;
        [Column("Feb")]
        public decimal? Feb
        {
            get { return _Feb; }
            set { _Feb = value; MarkColumnModified("Feb"); }
        }

        private decimal? _Mar;
        [Column("Mar")]
        public decimal? Mar
        {
            get { return _Mar; }
            set { _Mar = value; MarkColumnModified("Mar"); }
        }

        private decimal? _Apr;
        [Column("Apr")]
        public decimal? Apr
        {
            get { return _Apr; }
            set { _Apr = value; MarkColumnModified("Apr"); }
        }

        private decimal? _May;
        [Column("May")]
        public decimal? May
        {
            get { return _May; }
            set { _May = value; MarkColumnModified("May"); }
        }

        private decimal? _Jun;
        [Column("Jun")]
        public decimal? Jun
        {
            get { return _Jun; }
            set { _Jun = value; MarkColumnModified("Jun"); }
        }

        private decimal? _Jul;
        [Column("Jul")]
        public decimal? Jul
        {
            get { return _Jul; }
            set { _Jul = value; MarkColumnModified("Jul"); }
        }

        private decimal? _Aug;
        [Column("Aug")]
        public decimal? Aug
        {
            get { return _Aug; }
            set { _Aug = value; MarkColumnModified("Aug"); }
        }

        private decimal? _Sep;
        [Column("Sep")]
        public decimal? Sep
        {
            get { return _Sep; }
            set { _Sep = value; MarkColumnModified("Sep"); }
        }

        /// <summary>
        /// Total is its own stored column, and setting a month leaves it unchanged. Adding months
        /// with + propagates null: Oct 100 plus Nov null gives null, while using
        /// GetValueOrDefault() on each gives 100.
        /// </summary>
        private decimal? _Total;
        [Column("Total")]
        public decimal? Total
        {
            get { return _Total; }
            set { _Total = value; MarkColumnModified("Total"); }
        }
    }
}
