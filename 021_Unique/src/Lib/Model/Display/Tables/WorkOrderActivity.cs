/*
 * Maps one WorkOrderActivity row, an entry tied to an OrderGUID that records a date, an optional
 * user, byte order and work-center statuses, an optional work center, a note and a component name.
 * Its GUID key is generated in the constructor, so a new entry has its key before it is inserted.
 * WorkOrderActivityView has columns with matching names, but there Order_Status and SrcCode are
 * strings and the byte statuses sit in separate _Value columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderActivity")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderActivity : CairsDBRecord<WorkOrderActivity>
    {
        /// <summary>
        /// Because the key comes from Guid.NewGuid and not from the database, the caller knows a
        /// new activity's GUID before the insert.
        /// </summary>
        public WorkOrderActivity()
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

        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// SrcCode is byte?, so unlike the two status bytes it can be left null. A set value lies
        /// in 0 to 255.
        /// </summary>
        private byte? _SrcCode;
        [Column("SrcCode")]
        public byte? SrcCode
        {
            get { return _SrcCode; }
            set { _SrcCode = value; MarkColumnModified("SrcCode"); }
        }

        /// <summary>
        /// Activity_Date is a non-nullable DateTime, so an instance whose date is never set keeps
        /// DateTime.MinValue and has no null to mark it as unset.
        /// </summary>
        private System.DateTime _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
        }

        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Order_Status is a non-nullable byte, so 0 is both the unset value and a storable status,
        /// and values above 255 cannot be held.
        /// </summary>
        private byte _Order_Status;
        [Column("Order_Status")]
        public byte Order_Status
        {
            get { return _Order_Status; }
            set { _Order_Status = value; MarkColumnModified("Order_Status"); }
        }

        /// <summary>
        /// OrderWorkCenterGUID is nullable, so an activity can be stored without any work center.
        /// </summary>
        private System.Guid? _OrderWorkCenterGUID;
        [Column("OrderWorkCenterGUID")]
        public System.Guid? OrderWorkCenterGUID
        {
            get { return _OrderWorkCenterGUID; }
            set { _OrderWorkCenterGUID = value; MarkColumnModified("OrderWorkCenterGUID"); }
        }

        /// <summary>
        /// Work_Center_Status is a non-nullable byte like Order_Status, so it also starts at 0 even
        /// when the activity has no OrderWorkCenterGUID.
        /// </summary>
        private byte _Work_Center_Status;
        [Column("Work_Center_Status")]
        public byte Work_Center_Status
        {
            get { return _Work_Center_Status; }
            set { _Work_Center_Status = value; MarkColumnModified("Work_Center_Status"); }
        }

        private string _Activity_Note;
        [Column("Activity_Note")]
        public string Activity_Note
        {
            get { return _Activity_Note; }
            set { _Activity_Note = value; MarkColumnModified("Activity_Note"); }
        }

        private string _Component_Name;
        [Column("Component_Name")]
        public string Component_Name
        {
            get { return _Component_Name; }
            set { _Component_Name = value; MarkColumnModified("Component_Name"); }
        }
    }
}
