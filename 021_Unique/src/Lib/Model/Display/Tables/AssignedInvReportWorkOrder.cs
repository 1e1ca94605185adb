/*
 * Maps rows of the AssignedInvReportWorkOrders table (plural, unlike the class name) into pairs
 * that link an equipment-service item key to a work order key. Both keys are nullable and no
 * primary key is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AssignedInvReportWorkOrders")]
    [ExplicitColumns]
    [DisplayModel]
    public class AssignedInvReportWorkOrder : CairsDBRecord<AssignedInvReportWorkOrder>
    {
        /// <summary>
        /// Nullable here, while the same column is non-nullable in the two other AssignedInvReport
        /// records.
        /// </summary>
        private System.Guid? _EquipmentServiceAssignedItemGUID;
        [Column("EquipmentServiceAssignedItemGUID")]
        public System.Guid? EquipmentServiceAssignedItemGUID
        {
            get { return _EquipmentServiceAssignedItemGUID; }
            set { _EquipmentServiceAssignedItemGUID = value; MarkColumnModified("EquipmentServiceAssignedItemGUID"); }
        }

        private System.Guid? _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid? WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }
    }
}
