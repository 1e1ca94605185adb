/*
 * Maps rows of WorkFlowWorkCenterView, which carry the placement columns of
 * WorkFlowWorkCenterAssociation with Work_Center_Name in place of WorkCenterGUID. No primary key
 * is declared, yet the setters still call MarkColumnModified, so changes are recorded even though
 * nothing identifies the row by key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowWorkCenterView")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowWorkCenterView : CairsDBRecord<WorkFlowWorkCenterView>
    {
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

        /// <summary>
        /// Work_Center_Name is a string, so it can be null when a row supplies no name. Code that
        /// displays it has to allow for that.
        /// </summary>
        private string _Work_Center_Name;
        [Column("Work_Center_Name")]
        public string Work_Center_Name
        {
            get { return _Work_Center_Name; }
            set { _Work_Center_Name = value; MarkColumnModified("Work_Center_Name"); }
        }

        /// <summary>
        /// Time_Frame, Optional_Stop and PositionInTimeFrame use the names of
        /// WorkFlowWorkCenterAssociation, not the TimeFrame and OptionalStop spellings of
        /// WorkFlowWorkCenterAssoc, so values copy by name only from the former.
        /// </summary>
        private byte _Time_Frame;
        [Column("Time_Frame")]
        public byte Time_Frame
        {
            get { return _Time_Frame; }
            set { _Time_Frame = value; MarkColumnModified("Time_Frame"); }
        }

        /// <summary>
        /// As in the association classes, Optional_Stop is bool?, and code that reads it must
        /// decide how to treat null.
        /// </summary>
        private bool? _Optional_Stop;
        [Column("Optional_Stop")]
        public bool? Optional_Stop
        {
            get { return _Optional_Stop; }
            set { _Optional_Stop = value; MarkColumnModified("Optional_Stop"); }
        }

        private byte _PositionInTimeFrame;
        [Column("PositionInTimeFrame")]
        public byte PositionInTimeFrame
        {
            get { return _PositionInTimeFrame; }
            set { _PositionInTimeFrame = value; MarkColumnModified("PositionInTimeFrame"); }
        }
    }
}
