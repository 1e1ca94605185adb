/*
 * Maps one row of the OrderTroubleWorkCenterAssoc table to a record keyed by the pair OrderGUID
 * and WorkFlowWorkCenterAssocGUID. Each property setter stores the value and then passes its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrderTroubleWorkCenterAssoc")]
    [PrimaryKey("OrderGUID,WorkFlowWorkCenterAssocGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OrderTroubleWorkCenterAssoc : CairsDBRecord<OrderTroubleWorkCenterAssoc>
    {
        /// <summary>
        /// GUID is mapped but lies outside the primary key, and no code here assigns it.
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

        private System.Guid _WorkFlowWorkCenterAssocGUID;
        [Column("WorkFlowWorkCenterAssocGUID")]
        public System.Guid WorkFlowWorkCenterAssocGUID
        {
            get { return _WorkFlowWorkCenterAssocGUID; }
            set { _WorkFlowWorkCenterAssocGUID = value; MarkColumnModified("WorkFlowWorkCenterAssocGUID"); }
        }

        private byte _CurrentStatus;
        [Column("CurrentStatus")]
        public byte CurrentStatus
        {
            get { return _CurrentStatus; }
            set { _CurrentStatus = value; MarkColumnModified("CurrentStatus"); }
        }

        private System.Guid? _AssignedUserGUID;
        [Column("AssignedUserGUID")]
        public System.Guid? AssignedUserGUID
        {
            get { return _AssignedUserGUID; }
            set { _AssignedUserGUID = value; MarkColumnModified("AssignedUserGUID"); }
        }

        /// <summary>
        /// Three states: null, true and false; a test written as IncludeInWorkFlow == true treats
        /// null like false.
        /// </summary>
        private bool? _IncludeInWorkFlow;
        [Column("IncludeInWorkFlow")]
        public bool? IncludeInWorkFlow
        {
            get { return _IncludeInWorkFlow; }
            set { _IncludeInWorkFlow = value; MarkColumnModified("IncludeInWorkFlow"); }
        }
    }
}
