/*
 * Maps a BillReportOneTimeByVendor row holding a BilledHistoryGUID, a nullable one-time total and
 * a Vendor_Name; each setter marks its column, and the class declares no PrimaryKey attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillReportOneTimeByVendor")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillReportOneTimeByVendor : CairsDBRecord<BillReportOneTimeByVendor>
    {
        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private decimal? _Total_One_Time_Charge;
        [Column("Total_One_Time_Charge")]
        public decimal? Total_One_Time_Charge
        {
            get { return _Total_One_Time_Charge; }
            set { _Total_One_Time_Charge = value; MarkColumnModified("Total_One_Time_Charge"); }
        }

        /// <summary>
        /// The vendor is kept as a name string rather than a GUID reference like the organization
        /// reports use, so two spellings of the same vendor are different values here.
        /// </summary>
        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }
    }
}
