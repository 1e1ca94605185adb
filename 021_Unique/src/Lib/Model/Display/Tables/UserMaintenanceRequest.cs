/*
 * Maps a UserMaintenanceRequest row that holds a UserLoginGUID, a request time, optional
 * email-sent and completed times, and an integer MaintenanceOperationID. Each setter stores the
 * value and calls MarkColumnModified with its column name. The constructor assigns a new GUID key
 * through the setter.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserMaintenanceRequest")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserMaintenanceRequest : CairsDBRecord<UserMaintenanceRequest>
    {
        public UserMaintenanceRequest()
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

        private System.Guid _UserLoginGUID;
        [Column("UserLoginGUID")]
        public System.Guid UserLoginGUID
        {
            get { return _UserLoginGUID; }
            set { _UserLoginGUID = value; MarkColumnModified("UserLoginGUID"); }
        }

        /// <summary>
        /// RequestDateTime is not nullable, so an unset value reads as DateTime.MinValue rather
        /// than null.
        /// </summary>
        private System.DateTime _RequestDateTime;
        [Column("RequestDateTime")]
        public System.DateTime RequestDateTime
        {
            get { return _RequestDateTime; }
            set { _RequestDateTime = value; MarkColumnModified("RequestDateTime"); }
        }

        /// <summary>
        /// Null here and in CompletedDateTime means no time has been recorded. The two are
        /// independent, so nothing here orders one before the other.
        /// </summary>
        private System.DateTime? _EmailSentDateTime;
        [Column("EmailSentDateTime")]
        public System.DateTime? EmailSentDateTime
        {
            get { return _EmailSentDateTime; }
            set { _EmailSentDateTime = value; MarkColumnModified("EmailSentDateTime"); }
        }

        private System.DateTime? _CompletedDateTime;
        [Column("CompletedDateTime")]
        public System.DateTime? CompletedDateTime
        {
            get { return _CompletedDateTime; }
            set { _CompletedDateTime = value; MarkColumnModified("CompletedDateTime"); }
        }

        /// <summary>
        /// There is no range check here, and the value reads 0 when nothing has been assigned.
        /// </summary>
        private int _MaintenanceOperationID;
        [Column("MaintenanceOperationID")]
        public int MaintenanceOperationID
        {
            get { return _MaintenanceOperationID; }
            set { _MaintenanceOperationID = value; MarkColumnModified("MaintenanceOperationID"); }
        }
    }
}
