/*
 * Holds rows of BillingAccountByFiscalYearDropdown. Each row gives an account's GUID and
 * Account_Number, an optional FiscalYearGUID and the Fiscal_Year_Name text. The class declares no
 * key and generates no GUID, and each setter passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountByFiscalYearDropdown")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountByFiscalYearDropdown : CairsDBRecord<BillingAccountByFiscalYearDropdown>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// FiscalYearGUID is nullable, so a row can name an account that has no fiscal year value.
        /// </summary>
        private System.Guid? _FiscalYearGUID;
        [Column("FiscalYearGUID")]
        public System.Guid? FiscalYearGUID
        {
            get { return _FiscalYearGUID; }
            set { _FiscalYearGUID = value; MarkColumnModified("FiscalYearGUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// Fiscal_Year_Name is carried as text beside FiscalYearGUID, and nothing here checks that
        /// the two agree or that either is present.
        /// </summary>
        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }
    }
}
