/*
 * Maps one row of WorkOrderFieldPosition, which gives an order field a numbered position for a
 * particular order and work center. Every setter stores its value and then reports the column
 * through MarkColumnModified. All four GUID properties start as Guid.Empty, because no constructor
 * assigns them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderFieldPosition")]
    [PrimaryKey("OrderFieldGUID,OrderGUID,OrderWorkCenterGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderFieldPosition : CairsDBRecord<WorkOrderFieldPosition>
    {
        /// <summary>
        /// GUID is mapped but is not among the key columns listed above.
        /// </summary>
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

        private System.Guid _OrderWorkCenterGUID;
        [Column("OrderWorkCenterGUID")]
        public System.Guid OrderWorkCenterGUID
        {
            get { return _OrderWorkCenterGUID; }
            set { _OrderWorkCenterGUID = value; MarkColumnModified("OrderWorkCenterGUID"); }
        }

        private System.Guid _OrderFieldGUID;
        [Column("OrderFieldGUID")]
        public System.Guid OrderFieldGUID
        {
            get { return _OrderFieldGUID; }
            set { _OrderFieldGUID = value; MarkColumnModified("OrderFieldGUID"); }
        }

        /// <summary>
        /// A short, so positions are limited to the range -32768 through 32767.
        /// </summary>
        private short _FieldPosition;
        [Column("FieldPosition")]
        public short FieldPosition
        {
            get { return _FieldPosition; }
            set { _FieldPosition = value; MarkColumnModified("FieldPosition"); }
        }
    }
}
