/*
 * Maps rows of WorkOrderCenterName, pairing a work center name with two GUIDs; each setter stores
 * its value and reports the column name through MarkColumnModified. No PrimaryKey attribute is
 * declared on this type, unlike the reservation and category records.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderCenterName")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderCenterName : CairsDBRecord<WorkOrderCenterName>
    {
        private string _Work_Center_Name;
        [Column("Work_Center_Name")]
        public string Work_Center_Name
        {
            get { return _Work_Center_Name; }
            set { _Work_Center_Name = value; MarkColumnModified("Work_Center_Name"); }
        }

        /// <summary>
        /// OrderWorkCenterGUID and WorkCenterGUID are separate columns; WorkOrderDataField also
        /// carries a column named OrderWorkCenterGUID.
        /// </summary>
        private System.Guid _OrderWorkCenterGUID;
        [Column("OrderWorkCenterGUID")]
        public System.Guid OrderWorkCenterGUID
        {
            get { return _OrderWorkCenterGUID; }
            set { _OrderWorkCenterGUID = value; MarkColumnModified("OrderWorkCenterGUID"); }
        }

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }
    }
}
