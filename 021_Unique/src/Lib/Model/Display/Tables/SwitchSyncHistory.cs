/*
 * Maps one row of SwitchSyncHistory for a switch, holding a required start time, an end time that
 * may be empty, a byte status with a message, a byte scope, and the two flags Sync_Local_Changes
 * and Sync_Switch_Changes. SwitchSyncHistoryChangeAssoc rows point back to it through
 * SwitchSyncHistoryGUID. The constructor generates the GUID key, and each setter reports its
 * column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSyncHistory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSyncHistory : CairsDBRecord<SwitchSyncHistory>
    {
        public SwitchSyncHistory()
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
        /// Start_Date is required while End_Date is nullable, so a row can be stored without an end
        /// time, and no check ensures End_Date is not earlier than Start_Date. Both keep whatever
        /// DateTime Kind is assigned, with no time-zone conversion.
        /// </summary>
        private System.DateTime _Start_Date;
        [Column("Start_Date")]
        public System.DateTime Start_Date
        {
            get { return _Start_Date; }
            set { _Start_Date = value; MarkColumnModified("Start_Date"); }
        }

        private System.DateTime? _End_Date;
        [Column("End_Date")]
        public System.DateTime? End_Date
        {
            get { return _End_Date; }
            set { _End_Date = value; MarkColumnModified("End_Date"); }
        }

        /// <summary>
        /// Status_Value and Sync_Scope are bytes that start at 0, and this class does not define
        /// what each number means.
        /// </summary>
        private byte _Status_Value;
        [Column("Status_Value")]
        public byte Status_Value
        {
            get { return _Status_Value; }
            set { _Status_Value = value; MarkColumnModified("Status_Value"); }
        }

        private string _Status_Message;
        [Column("Status_Message")]
        public string Status_Message
        {
            get { return _Status_Message; }
            set { _Status_Message = value; MarkColumnModified("Status_Message"); }
        }

        private byte _Sync_Scope;
        [Column("Sync_Scope")]
        public byte Sync_Scope
        {
            get { return _Sync_Scope; }
            set { _Sync_Scope = value; MarkColumnModified("Sync_Scope"); }
        }

        /// <summary>
        /// The two flags are independent and both start as false, and nothing here requires at
        /// least one of them to be true.
        /// </summary>
        private bool _Sync_Local_Changes;
        [Column("Sync_Local_Changes")]
        public bool Sync_Local_Changes
        {
            get { return _Sync_Local_Changes; }
            set { _Sync_Local_Changes = value; MarkColumnModified("Sync_Local_Changes"); }
        }

        private bool _Sync_Switch_Changes;
        [Column("Sync_Switch_Changes")]
        public bool Sync_Switch_Changes
        {
            get { return _Sync_Switch_Changes; }
            set { _Sync_Switch_Changes = value; MarkColumnModified("Sync_Switch_Changes"); }
        }
    }
}
