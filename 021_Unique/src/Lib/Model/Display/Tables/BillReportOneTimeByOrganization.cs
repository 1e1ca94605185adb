/*
 * Maps a BillReportOneTimeByOrganization row: a BilledHistoryGUID, a nullable OrganizationGUID, a
 * nullable one-time total and a nullable mission-funded one-time total. It has no item column and
 * declares no primary key, and each setter stores and then marks its column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillReportOneTimeByOrganization")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillReportOneTimeByOrganization : CairsDBRecord<BillReportOneTimeByOrganization>
    {
        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// A decimal? value such as 125.50 keeps both decimal places exactly, and a null total is
        /// not the same as 0.
        /// </summary>
        private decimal? _Total_One_Time_Charge;
        [Column("Total_One_Time_Charge")]
        public decimal? Total_One_Time_Charge
        {
            get { return _Total_One_Time_Charge; }
            set { _Total_One_Time_Charge = value; MarkColumnModified("Total_One_Time_Charge"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Set separately from Total_One_Time_Charge; assigning one does not call
        /// MarkColumnModified for the other.
        /// </summary>
        private decimal? _Total_Mission_Funded_One_Time_Charge;
        [Column("Total_Mission_Funded_One_Time_Charge")]
        public decimal? Total_Mission_Funded_One_Time_Charge
        {
            get { return _Total_Mission_Funded_One_Time_Charge; }
            set { _Total_Mission_Funded_One_Time_Charge = value; MarkColumnModified("Total_Mission_Funded_One_Time_Charge"); }
        }
    }
}
