/*
 * Maps WorkOrderWorkCenterAssoc rows that place a work center on a work order within a time frame,
 * with a position, status, notes, an attention message, an optional recipient user and workflow
 * flags. The composite key is OrderGUID, Time_Frame and WorkCenterGUID, so one work center appears
 * once per order and time frame. The separate GUID column is not part of that key. No constructor
 * sets any value, so callers fill every key part before saving.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderWorkCenterAssoc")]
    [PrimaryKey("OrderGUID,Time_Frame,WorkCenterGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderWorkCenterAssoc : CairsDBRecord<WorkOrderWorkCenterAssoc>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// A byte key part, so time frames range from 0 to 255.
        /// </summary>
        private byte _Time_Frame;
        [Column("Time_Frame")]
        public byte Time_Frame
        {
            get { return _Time_Frame; }
            set { _Time_Frame = value; MarkColumnModified("Time_Frame"); }
        }

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }

        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// Also a byte, so positions run from 0 to 255; nothing in this class checks that positions
        /// are unique or contiguous within a time frame.
        /// </summary>
        private byte _PositionInTimeFrame;
        [Column("PositionInTimeFrame")]
        public byte PositionInTimeFrame
        {
            get { return _PositionInTimeFrame; }
            set { _PositionInTimeFrame = value; MarkColumnModified("PositionInTimeFrame"); }
        }

        private System.Guid? _SentToUserGUID;
        [Column("SentToUserGUID")]
        public System.Guid? SentToUserGUID
        {
            get { return _SentToUserGUID; }
            set { _SentToUserGUID = value; MarkColumnModified("SentToUserGUID"); }
        }

        /// <summary>
        /// Optional_Stop is a nullable bool, while IsRequiredInWorkFlow below is not, so only
        /// Optional_Stop can be null.
        /// </summary>
        private bool? _Optional_Stop;
        [Column("Optional_Stop")]
        public bool? Optional_Stop
        {
            get { return _Optional_Stop; }
            set { _Optional_Stop = value; MarkColumnModified("Optional_Stop"); }
        }

        private string _AttnMsg;
        [Column("AttnMsg")]
        public string AttnMsg
        {
            get { return _AttnMsg; }
            set { _AttnMsg = value; MarkColumnModified("AttnMsg"); }
        }

        private bool _IsRequiredInWorkFlow;
        [Column("IsRequiredInWorkFlow")]
        public bool IsRequiredInWorkFlow
        {
            get { return _IsRequiredInWorkFlow; }
            set { _IsRequiredInWorkFlow = value; MarkColumnModified("IsRequiredInWorkFlow"); }
        }
    }
}
