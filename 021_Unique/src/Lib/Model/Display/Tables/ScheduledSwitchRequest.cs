/*
 * Maps one row of SetMainScheduledSwitchRequest. Each row pairs a set, by SetMainGUID, with a
 * request, by RequestGUID, and records its order number, user name, script name, request date,
 * status byte and optional start date. The class name differs from its table name, and no primary
 * key or constructor is declared, so both GUIDs are left to the caller.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SetMainScheduledSwitchRequest")]
    [ExplicitColumns]
    [DisplayModel]
    public class ScheduledSwitchRequest : CairsDBRecord<ScheduledSwitchRequest>
    {
        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }

        private System.Guid _RequestGUID;
        [Column("RequestGUID")]
        public System.Guid RequestGUID
        {
            get { return _RequestGUID; }
            set { _RequestGUID = value; MarkColumnModified("RequestGUID"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _Script_Name;
        [Column("Script_Name")]
        public string Script_Name
        {
            get { return _Script_Name; }
            set { _Script_Name = value; MarkColumnModified("Script_Name"); }
        }

        /// <summary>
        /// RequestDate is required while StartDate is nullable, so a row can hold a request date
        /// with no start date.
        /// </summary>
        private System.DateTime _RequestDate;
        [Column("RequestDate")]
        public System.DateTime RequestDate
        {
            get { return _RequestDate; }
            set { _RequestDate = value; MarkColumnModified("RequestDate"); }
        }

        /// <summary>
        /// Status is a byte whose codes are not defined in this class.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private System.DateTime? _StartDate;
        [Column("StartDate")]
        public System.DateTime? StartDate
        {
            get { return _StartDate; }
            set { _StartDate = value; MarkColumnModified("StartDate"); }
        }
    }
}
