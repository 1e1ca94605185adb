/*
 * Maps a fiscal year to the BillingFiscalYear table, keyed on a GUID created in the constructor.
 * The row holds a name, start and end dates and an optional default account GUID. Each setter
 * stores its field and then names its column to MarkColumnModified on the CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFiscalYear")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFiscalYear : CairsDBRecord<BillingFiscalYear>
    {
        public BillingFiscalYear()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// The start and end dates are required DateTime values. The class does not check that the
        /// end falls after the start or that the name matches the dates.
        /// </summary>
        private System.DateTime _Fiscal_Year_Start_Date;
        [Column("Fiscal_Year_Start_Date")]
        public System.DateTime Fiscal_Year_Start_Date
        {
            get { return _Fiscal_Year_Start_Date; }
            set { _Fiscal_Year_Start_Date = value; MarkColumnModified("Fiscal_Year_Start_Date"); }
        }

        private System.DateTime _Fiscal_Year_End_Date;
        [Column("Fiscal_Year_End_Date")]
        public System.DateTime Fiscal_Year_End_Date
        {
            get { return _Fiscal_Year_End_Date; }
            set { _Fiscal_Year_End_Date = value; MarkColumnModified("Fiscal_Year_End_Date"); }
        }

        /// <summary>
        /// DefaultAccountGUID is nullable, so a fiscal year may have no default account.
        /// </summary>
        private System.Guid? _DefaultAccountGUID;
        [Column("DefaultAccountGUID")]
        public System.Guid? DefaultAccountGUID
        {
            get { return _DefaultAccountGUID; }
            set { _DefaultAccountGUID = value; MarkColumnModified("DefaultAccountGUID"); }
        }
    }
}
