/*
 * Maps a WorkFlowTemplateFields row that links a WorkFlowTemplateGUID to a WorkFlowCustomFieldGUID
 * and gives it an optional sort position. It has the same shape as WorkFlowTemplateDataComponent,
 * with a custom-field GUID in place of the component byte, and like that class it declares no
 * primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowTemplateFields")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowTemplateField : CairsDBRecord<WorkFlowTemplateField>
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

        private System.Guid _WorkFlowCustomFieldGUID;
        [Column("WorkFlowCustomFieldGUID")]
        public System.Guid WorkFlowCustomFieldGUID
        {
            get { return _WorkFlowCustomFieldGUID; }
            set { _WorkFlowCustomFieldGUID = value; MarkColumnModified("WorkFlowCustomFieldGUID"); }
        }

        /// <summary>
        /// Reading Sort_Order.Value while it is null throws InvalidOperationException. Code that
        /// compares positions has to handle the unset case, for example with GetValueOrDefault(),
        /// which turns null into 0.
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
