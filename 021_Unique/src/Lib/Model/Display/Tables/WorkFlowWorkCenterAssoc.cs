/*
 * Maps a WorkFlowWorkCenterAssoc row that places a work center in a workflow: the workflow and
 * work-center GUIDs, a time frame, a position within it, an optional-stop flag and a metadata key.
 * The declared key is the three columns TimeFrame, WorkCenterGUID and WorkFlowGUID, so the key
 * allows one row for each combination of those three. The GUID column sits outside that key, and
 * no constructor fills it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowWorkCenterAssoc")]
    [PrimaryKey("TimeFrame,WorkCenterGUID,WorkFlowGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowWorkCenterAssoc : CairsDBRecord<WorkFlowWorkCenterAssoc>
    {
        /// <summary>
        /// GUID is not part of the composite key. Other classes here carry a
        /// WorkFlowWorkCenterAssocGUID column, and those rows depend on this value being set by the
        /// caller.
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

        /// <summary>
        /// MetadataKey exists only in this class; WorkFlowWorkCenterAssociation has no such column.
        /// </summary>
        private string _MetadataKey;
        [Column("MetadataKey")]
        public string MetadataKey
        {
            get { return _MetadataKey; }
            set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
        }

        /// <summary>
        /// TimeFrame has no underscore here, unlike Time_Frame in WorkFlowWorkCenterAssociation, so
        /// copying values between the two classes by matching names misses this column. Because it
        /// belongs to the key, changing it on a loaded row makes the key point at a different
        /// combination.
        /// </summary>
        private byte _TimeFrame;
        [Column("TimeFrame")]
        public byte TimeFrame
        {
            get { return _TimeFrame; }
            set { _TimeFrame = value; MarkColumnModified("TimeFrame"); }
        }

        /// <summary>
        /// OptionalStop is bool?, so null, false and true are three separate states, and
        /// OptionalStop == true is false when the value is null.
        /// </summary>
        private bool? _OptionalStop;
        [Column("OptionalStop")]
        public bool? OptionalStop
        {
            get { return _OptionalStop; }
            set { _OptionalStop = value; MarkColumnModified("OptionalStop"); }
        }

        /// <summary>
        /// PositionInTimeFrame is a byte, so positions run from 0 to 255. It sits outside the key,
        /// so two rows in the same time frame are not prevented from sharing a position.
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
