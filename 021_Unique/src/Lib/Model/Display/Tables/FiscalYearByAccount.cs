/*
 * Maps a FiscalYearByAccount row that pairs a BillingAccountGUID with a Fiscal_Year string. It
 * declares no primary key and no constructor, so the values stay at Guid.Empty and null until they
 * are assigned or loaded.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FiscalYearByAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class FiscalYearByAccount : CairsDBRecord<FiscalYearByAccount>
    {
        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }
    }
}
