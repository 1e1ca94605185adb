/*
 * Holds one row of BilledHistoryOneTimeByExtension: for a BilledHistoryGUID, an item number or
 * name and an organization name, the one-time charge and its mission-funded counterpart. No
 * PrimaryKey is declared and no constructor sets GUID, so a new object's GUID is Guid.Empty until
 * assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledHistoryOneTimeByExtension")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledHistoryOneTimeByExtension : CairsDBRecord<BilledHistoryOneTimeByExtension>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// This class names the column Organization_Name, while the combined-cost classes use
        /// Organization.
        /// </summary>
        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Both charges are non-nullable decimal, unlike the decimal? charges in BilledHistory, so
        /// an instance cannot hold null here and an unset amount reads as 0.
        /// </summary>
        private decimal _One_Time_Charge;
        [Column("One_Time_Charge")]
        public decimal One_Time_Charge
        {
            get { return _One_Time_Charge; }
            set { _One_Time_Charge = value; MarkColumnModified("One_Time_Charge"); }
        }

        private decimal _Mission_Funded_One_Time_Charge;
        [Column("Mission_Funded_One_Time_Charge")]
        public decimal Mission_Funded_One_Time_Charge
        {
            get { return _Mission_Funded_One_Time_Charge; }
            set { _Mission_Funded_One_Time_Charge = value; MarkColumnModified("Mission_Funded_One_Time_Charge"); }
        }
    }
}
