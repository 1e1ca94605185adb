/*
 * Maps rows of the DynamicBillingCustomReportMain table to objects, keyed by a Guid that the
 * object creates itself. Each property setter stores its value and then reports the column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("DynamicBillingCustomReportMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class DynamicBillingCustomReportMain : CairsDBRecord<DynamicBillingCustomReportMain>
    {
        /// <summary>
        /// The PrimaryKey attribute sets AutoIncrement to false, so the key is filled in here, and
        /// the setter already marks "GUID" on a new instance.
        /// </summary>
        public DynamicBillingCustomReportMain()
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

        private string _Report_Name;
        [Column("Report_Name")]
        public string Report_Name
        {
            get { return _Report_Name; }
            set { _Report_Name = value; MarkColumnModified("Report_Name"); }
        }

        /// <summary>
        /// Nullable, so a row with no recorded run can be held as null rather than as
        /// DateTime.MinValue.
        /// </summary>
        private System.DateTime? _Last_Run_Date_and_Time;
        [Column("Last_Run_Date_and_Time")]
        public System.DateTime? Last_Run_Date_and_Time
        {
            get { return _Last_Run_Date_and_Time; }
            set { _Last_Run_Date_and_Time = value; MarkColumnModified("Last_Run_Date_and_Time"); }
        }

        /// <summary>
        /// Also nullable. Null and 0 stay distinct values.
        /// </summary>
        private int? _Last_Run_Number;
        [Column("Last_Run_Number")]
        public int? Last_Run_Number
        {
            get { return _Last_Run_Number; }
            set { _Last_Run_Number = value; MarkColumnModified("Last_Run_Number"); }
        }
    }
}
