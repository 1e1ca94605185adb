/*
 * Maps User_Activity_Log rows keyed by GUID, and since AutoIncrement is false the application
 * supplies that key rather than the database. The constructor fills GUID with a new Guid, so each
 * fresh instance already has a distinct key before it is saved. The remaining columns are set by
 * callers, and each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("User_Activity_Log")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLog : CairsDBRecord<UserActivityLog>
    {
        /// <summary>
        /// The constructor assigns through the property rather than the field, so GUID is passed to
        /// MarkColumnModified as soon as the object exists. A later assignment replaces the
        /// generated value.
        /// </summary>
        public UserActivityLog()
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

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private System.Guid _ActionGUID;
        [Column("ActionGUID")]
        public System.Guid ActionGUID
        {
            get { return _ActionGUID; }
            set { _ActionGUID = value; MarkColumnModified("ActionGUID"); }
        }

        /// <summary>
        /// Activity_Date is non-nullable and the constructor leaves it alone, so it reads
        /// default(DateTime) until a caller sets it.
        /// </summary>
        private System.DateTime _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
        }

        private string _Source;
        [Column("Source")]
        public string Source
        {
            get { return _Source; }
            set { _Source = value; MarkColumnModified("Source"); }
        }

        private string _WorkOrderNumber;
        [Column("WorkOrderNumber")]
        public string WorkOrderNumber
        {
            get { return _WorkOrderNumber; }
            set { _WorkOrderNumber = value; MarkColumnModified("WorkOrderNumber"); }
        }
    }
}
