/*
 * Maps a WorkFlowTimeFrameAssoc row with the same columns and generated GUID key as
 * WorkFlowTimeFrame. Which table it reads and writes depends on the TableName attribute alone.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowTimeFrameAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowTimeFrameAssoc : CairsDBRecord<WorkFlowTimeFrameAssoc>
    {
        /// <summary>
        /// The GUID is generated here and set through the property, so it is already marked
        /// modified before any other column is set.
        /// </summary>
        public WorkFlowTimeFrameAssoc()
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

        private System.Guid _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        /// <summary>
        /// Time_Frame has the same column name and byte type as in WorkFlowTimeFrame, so a value
        /// moves between the two classes without conversion.
        /// </summary>
        private byte _Time_Frame;
        [Column("Time_Frame")]
        public byte Time_Frame
        {
            get { return _Time_Frame; }
            set { _Time_Frame = value; MarkColumnModified("Time_Frame"); }
        }
    }
}
