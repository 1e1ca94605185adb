/*
 * Maps one row of the WorkOrderLogTime table, which ties a work order, a work center and a user to
 * a description, a number of hours and the date it was added. Each property setter stores its
 * value and then reports the column name to MarkColumnModified from CairsDBRecord.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false tells NPoco the database does not generate GUID, so the key has to be
    /// set in code before an insert. ExplicitColumns limits mapping to members that carry a Column
    /// attribute.
    /// </summary>
    [Serializable]
    [TableName("WorkOrderLogTime")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderLogTime : CairsDBRecord<WorkOrderLogTime>
    {
        /// <summary>
        /// Gives each new instance a fresh key through the setter, so GUID is already marked as
        /// modified. Binary deserialization of this [Serializable] type runs no constructor and
        /// takes GUID from the stream instead.
        /// </summary>
        public WorkOrderLogTime()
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

        private System.Guid _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private double _Hours_Worked;
        [Column("Hours_Worked")]
        public double Hours_Worked
        {
            get { return _Hours_Worked; }
            set { _Hours_Worked = value; MarkColumnModified("Hours_Worked"); }
        }

        private System.DateTime _Date_Added;
        [Column("Date_Added")]
        public System.DateTime Date_Added
        {
            get { return _Date_Added; }
            set { _Date_Added = value; MarkColumnModified("Date_Added"); }
        }
    }
}
