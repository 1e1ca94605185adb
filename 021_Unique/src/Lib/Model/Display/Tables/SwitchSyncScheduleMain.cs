/*
 * Maps one SwitchSyncScheduleMain row per instance: a switch GUID, four byte settings named for
 * scheduled, on-demand, local-change and switch-change syncing, and a description. Each setter
 * stores the value and calls MarkColumnModified with the matching column name. The constructor
 * creates the GUID key because the database does not generate it. SwitchSyncScheduleDetail rows
 * refer back to this key through SwitchSyncScheduleMainGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncScheduleMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncScheduleMain : CairsDBRecord<SwitchSyncScheduleMain>
    {
        public SwitchSyncScheduleMain()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The four Sync_ columns are bytes rather than bools, so each can hold any code from 0 to
        /// 255; this class gives those codes no meaning.
        /// </summary>
        private byte _Sync_Schedule;
        [Column("Sync_Schedule")]
        public byte Sync_Schedule
        {
            get { return _Sync_Schedule; }
            set { _Sync_Schedule = value; MarkColumnModified("Sync_Schedule"); }
        }

        private byte _Sync_On_Demand;
        [Column("Sync_On_Demand")]
        public byte Sync_On_Demand
        {
            get { return _Sync_On_Demand; }
            set { _Sync_On_Demand = value; MarkColumnModified("Sync_On_Demand"); }
        }

        private byte _Sync_Local_Change;
        [Column("Sync_Local_Change")]
        public byte Sync_Local_Change
        {
            get { return _Sync_Local_Change; }
            set { _Sync_Local_Change = value; MarkColumnModified("Sync_Local_Change"); }
        }

        private byte _Sync_Switch_Change;
        [Column("Sync_Switch_Change")]
        public byte Sync_Switch_Change
        {
            get { return _Sync_Switch_Change; }
            set { _Sync_Switch_Change = value; MarkColumnModified("Sync_Switch_Change"); }
        }

        /// <summary>
        /// Description is a free string and may be null; no length limit is applied here.
        /// </summary>
        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
