/*
 * Maps a row of WorkOrdersWorkFlowTemplateDataComponents, a table whose name differs from the
 * class name, to a template GUID, a one-byte component value and an optional sort position. No
 * primary key is declared and no constructor assigns GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrdersWorkFlowTemplateDataComponents")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowTemplateDataComponent : CairsDBRecord<WorkFlowTemplateDataComponent>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _WorkFlowTemplateGUID;
        [Column("WorkFlowTemplateGUID")]
        public System.Guid WorkFlowTemplateGUID
        {
            get { return _WorkFlowTemplateGUID; }
            set { _WorkFlowTemplateGUID = value; MarkColumnModified("WorkFlowTemplateGUID"); }
        }

        /// <summary>
        /// Data_Component is a byte, so it holds 0 to 255. An int assigned through an unchecked
        /// cast wraps around, so (byte)256 gives 0.
        /// </summary>
        private byte _Data_Component;
        [Column("Data_Component")]
        public byte Data_Component
        {
            get { return _Data_Component; }
            set { _Data_Component = value; MarkColumnModified("Data_Component"); }
        }

        /// <summary>
        /// Sort_Order is a nullable short, so null (no position) stays distinct from 0, and any set
        /// value lies between -32768 and 32767.
        /// </summary>
        private short? _Sort_Order;
        [Column("Sort_Order")]
        public short? Sort_Order
        {
            get { return _Sort_Order; }
            set { _Sort_Order = value; MarkColumnModified("Sort_Order"); }
        }
    }
}
