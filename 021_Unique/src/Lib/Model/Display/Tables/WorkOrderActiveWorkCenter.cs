/*
 * Maps WorkOrderActiveWorkCenter rows. For an OrderGUID, each row holds a work center by GUID and
 * by name, its byte time frame, and an assignment given as an optional SentToUserGUID and an
 * AssignedUser string. No primary key or constructor is declared, so none of the GUIDs is
 * generated here.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderActiveWorkCenter")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderActiveWorkCenter : CairsDBRecord<WorkOrderActiveWorkCenter>
    {
        private string _Work_Center_Name;
        [Column("Work_Center_Name")]
        public string Work_Center_Name
        {
            get { return _Work_Center_Name; }
            set { _Work_Center_Name = value; MarkColumnModified("Work_Center_Name"); }
        }

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }

        /// <summary>
        /// Time_Frame is a byte from 0 to 255, the same type used for time frames across the
        /// workflow classes.
        /// </summary>
        private byte _Time_Frame;
        [Column("Time_Frame")]
        public byte Time_Frame
        {
            get { return _Time_Frame; }
            set { _Time_Frame = value; MarkColumnModified("Time_Frame"); }
        }

        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// SentToUserGUID is nullable, so check HasValue before reading Value. AssignedUser is a
        /// separate string column, and nothing in this class keeps the two consistent.
        /// </summary>
        private System.Guid? _SentToUserGUID;
        [Column("SentToUserGUID")]
        public System.Guid? SentToUserGUID
        {
            get { return _SentToUserGUID; }
            set { _SentToUserGUID = value; MarkColumnModified("SentToUserGUID"); }
        }

        private string _AssignedUser;
        [Column("AssignedUser")]
        public string AssignedUser
        {
            get { return _AssignedUser; }
            set { _AssignedUser = value; MarkColumnModified("AssignedUser"); }
        }
    }
}
