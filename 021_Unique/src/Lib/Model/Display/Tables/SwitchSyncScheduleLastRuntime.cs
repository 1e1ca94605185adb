/*
 * Records a SwitchSyncScheduleLastRuntime row that links a SwitchSyncSchedule, by GUID, to a start
 * date and time and a SwitchSyncHistory GUID. Each setter stores its field and calls
 * MarkColumnModified with the column name, and the constructor generates the row key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncScheduleLastRuntime")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncScheduleLastRuntime : CairsDBRecord<SwitchSyncScheduleLastRuntime>
    {
        public SwitchSyncScheduleLastRuntime()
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

        private System.Guid _SwitchSyncScheduleGUID;
        [Column("SwitchSyncScheduleGUID")]
        public System.Guid SwitchSyncScheduleGUID
        {
            get { return _SwitchSyncScheduleGUID; }
            set { _SwitchSyncScheduleGUID = value; MarkColumnModified("SwitchSyncScheduleGUID"); }
        }

        /// <summary>
        /// This is a non-nullable DateTime, so if it is never set it keeps DateTime.MinValue rather
        /// than NULL.
        /// </summary>
        private System.DateTime _Start_Date_and_Time;
        [Column("Start_Date_and_Time")]
        public System.DateTime Start_Date_and_Time
        {
            get { return _Start_Date_and_Time; }
            set { _Start_Date_and_Time = value; MarkColumnModified("Start_Date_and_Time"); }
        }

        /// <summary>
        /// Unlike SwitchSyncRequest.SwitchSyncHistoryGUID, this link is not nullable, so every row
        /// stores some history GUID and can never hold NULL.
        /// </summary>
        private System.Guid _SwitchSyncHistoryGUID;
        [Column("SwitchSyncHistoryGUID")]
        public System.Guid SwitchSyncHistoryGUID
        {
            get { return _SwitchSyncHistoryGUID; }
            set { _SwitchSyncHistoryGUID = value; MarkColumnModified("SwitchSyncHistoryGUID"); }
        }
    }
}
