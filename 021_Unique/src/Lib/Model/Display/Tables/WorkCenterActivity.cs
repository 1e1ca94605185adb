/*
 * Maps rows of WorkCenterActivity, keyed on a GUID that the constructor creates with Guid.NewGuid
 * through the setter. Each row links to an OrderTroubleWorkCenterAssocGUID and records a start
 * time and start status that always hold a value. The end time, end status and user are nullable.
 * Setters store the value and pass the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkCenterActivity")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkCenterActivity : CairsDBRecord<WorkCenterActivity>
    {
        public WorkCenterActivity()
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

        private System.Guid _OrderTroubleWorkCenterAssocGUID;
        [Column("OrderTroubleWorkCenterAssocGUID")]
        public System.Guid OrderTroubleWorkCenterAssocGUID
        {
            get { return _OrderTroubleWorkCenterAssocGUID; }
            set { _OrderTroubleWorkCenterAssocGUID = value; MarkColumnModified("OrderTroubleWorkCenterAssocGUID"); }
        }

        /// <summary>
        /// StartTime is a non-nullable DateTime, so an unset instance holds DateTime's default
        /// value rather than null.
        /// </summary>
        private System.DateTime _StartTime;
        [Column("StartTime")]
        public System.DateTime StartTime
        {
            get { return _StartTime; }
            set { _StartTime = value; MarkColumnModified("StartTime"); }
        }

        /// <summary>
        /// StartStatus is a byte from 0 to 255 whose codes are not defined here.
        /// </summary>
        private byte _StartStatus;
        [Column("StartStatus")]
        public byte StartStatus
        {
            get { return _StartStatus; }
            set { _StartStatus = value; MarkColumnModified("StartStatus"); }
        }

        /// <summary>
        /// EndTime and EndStatus are nullable, so they can be null while StartTime and StartStatus
        /// cannot.
        /// </summary>
        private System.DateTime? _EndTime;
        [Column("EndTime")]
        public System.DateTime? EndTime
        {
            get { return _EndTime; }
            set { _EndTime = value; MarkColumnModified("EndTime"); }
        }

        private byte? _EndStatus;
        [Column("EndStatus")]
        public byte? EndStatus
        {
            get { return _EndStatus; }
            set { _EndStatus = value; MarkColumnModified("EndStatus"); }
        }

        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }
    }
}
