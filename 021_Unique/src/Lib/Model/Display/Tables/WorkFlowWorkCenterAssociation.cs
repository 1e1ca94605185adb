/*
 * Maps a WorkFlowWorkCenterAssociation row with the placement columns of WorkFlowWorkCenterAssoc,
 * here under the underscored names Time_Frame and Optional_Stop and with no MetadataKey. Its key
 * is likewise three columns, and the names in the PrimaryKey string match the Column names
 * exactly, which they must continue to do.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowWorkCenterAssociation")]
    [PrimaryKey("Time_Frame,WorkCenterGUID,WorkFlowGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowWorkCenterAssociation : CairsDBRecord<WorkFlowWorkCenterAssociation>
    {
        /// <summary>
        /// As in WorkFlowWorkCenterAssoc, GUID lies outside the composite key and is not generated,
        /// so it keeps its type default unless a caller assigns it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }

        private byte _Time_Frame;
        [Column("Time_Frame")]
        public byte Time_Frame
        {
            get { return _Time_Frame; }
            set { _Time_Frame = value; MarkColumnModified("Time_Frame"); }
        }

        /// <summary>
        /// Optional_Stop is nullable, so null must be treated separately from false.
        /// GetValueOrDefault() maps null to false.
        /// </summary>
        private bool? _Optional_Stop;
        [Column("Optional_Stop")]
        public bool? Optional_Stop
        {
            get { return _Optional_Stop; }
            set { _Optional_Stop = value; MarkColumnModified("Optional_Stop"); }
        }

        /// <summary>
        /// PositionInTimeFrame has the same name and byte type in both association classes and in
        /// WorkFlowWorkCenterView.
        /// </summary>
        private byte _PositionInTimeFrame;
        [Column("PositionInTimeFrame")]
        public byte PositionInTimeFrame
        {
            get { return _PositionInTimeFrame; }
            set { _PositionInTimeFrame = value; MarkColumnModified("PositionInTimeFrame"); }
        }
    }
}
