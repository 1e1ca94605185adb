/*
 * Maps a BilledAssignmentCallsByExtension row: per billed history GUID and directory number, it
 * holds a cost, a call count, total minutes and a mission-funded cost. Its own GUID is the primary
 * key and is generated in the constructor. Setters store the value, then pass the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentCallsByExtension")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCallsByExtension : CairsDBRecord<BilledAssignmentCallsByExtension>
    {
        public BilledAssignmentCallsByExtension()
        {
            // A new row key is created per instance because AutoIncrement is false.
            // BilledHistoryGUID and Directory_Number are not set here.
            GUID = Guid.NewGuid();
        }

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

        /// <summary>
        /// Stored as a string, so leading zeros or other characters in a number are kept as given.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private decimal _Cost;
        [Column("Cost")]
        public decimal Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        /// <summary>
        /// Call_Count and Total_Minutes are nullable, while both costs are not. Total_Minutes is a
        /// double, so it can hold fractional minutes such as 2.5.
        /// </summary>
        private int? _Call_Count;
        [Column("Call_Count")]
        public int? Call_Count
        {
            get { return _Call_Count; }
            set { _Call_Count = value; MarkColumnModified("Call_Count"); }
        }

        private double? _Total_Minutes;
        [Column("Total_Minutes")]
        public double? Total_Minutes
        {
            get { return _Total_Minutes; }
            set { _Total_Minutes = value; MarkColumnModified("Total_Minutes"); }
        }

        private decimal _Mission_Funded_Cost;
        [Column("Mission_Funded_Cost")]
        public decimal Mission_Funded_Cost
        {
            get { return _Mission_Funded_Cost; }
            set { _Mission_Funded_Cost = value; MarkColumnModified("Mission_Funded_Cost"); }
        }
    }
}
