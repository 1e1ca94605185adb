/*
 * Maps rows of the WorkCenterMetrics table, whose name differs from the class name, keyed on a
 * GUID the constructor creates. Each row ties a byte Type to an OrderTroubleWorkCenterAssocGUID
 * and holds a duration split across three long columns. Setters store the value and pass the
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkCenterMetrics")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkCenterMetric : CairsDBRecord<WorkCenterMetric>
    {
        public WorkCenterMetric()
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

        private byte _Type;
        [Column("Type")]
        public byte Type
        {
            get { return _Type; }
            set { _Type = value; MarkColumnModified("Type"); }
        }

        /// <summary>
        /// Days, Hours and Minutes are stored independently, and nothing here carries one into
        /// another. For example, Minutes = 90 stays 90 and Hours is unchanged.
        /// </summary>
        private long _Days;
        [Column("Days")]
        public long Days
        {
            get { return _Days; }
            set { _Days = value; MarkColumnModified("Days"); }
        }

        private long _Hours;
        [Column("Hours")]
        public long Hours
        {
            get { return _Hours; }
            set { _Hours = value; MarkColumnModified("Hours"); }
        }

        private long _Minutes;
        [Column("Minutes")]
        public long Minutes
        {
            get { return _Minutes; }
            set { _Minutes = value; MarkColumnModified("Minutes"); }
        }

        /// <summary>
        /// UserGUID is nullable, so a metric can exist without a user reference.
        /// </summary>
        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }
    }
}
