/*
 * Maps WorkOrderStatic rows: a work order Guid with its site, order number, creating user, open,
 * close, last-activity and hold dates, and byte codes for status and time frame. No PrimaryKey
 * attribute and no constructor are declared, so every value, including GUID, is whatever gets
 * assigned. Each setter stores its value and calls MarkColumnModified with the matching column
 * name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkOrderStatic")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderStatic : CairsDBRecord<WorkOrderStatic>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        /// <summary>
        /// Created_By_User_GUID and UserGUID are separate nullable user links set independently;
        /// nothing here keeps them equal.
        /// </summary>
        private System.Guid? _Created_By_User_GUID;
        [Column("Created_By_User_GUID")]
        public System.Guid? Created_By_User_GUID
        {
            get { return _Created_By_User_GUID; }
            set { _Created_By_User_GUID = value; MarkColumnModified("Created_By_User_GUID"); }
        }

        /// <summary>
        /// Every date in this class is nullable; null means the column holds no date.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        /// <summary>
        /// Status and time frame are bytes (0 to 255). Assigning a larger int needs an explicit
        /// cast, which wraps by default, so (byte)256 becomes 0.
        /// </summary>
        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        /// <summary>
        /// The time-frame code uses the same byte type as Time_Frame in the
        /// WorkOrderWorkCenterAssoc key.
        /// </summary>
        private byte _Current_Time_Frame;
        [Column("Current_Time_Frame")]
        public byte Current_Time_Frame
        {
            get { return _Current_Time_Frame; }
            set { _Current_Time_Frame = value; MarkColumnModified("Current_Time_Frame"); }
        }

        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        /// <summary>
        /// Only callers set this date; the class does not update it when other properties change.
        /// </summary>
        private System.DateTime? _Last_Activity_Date;
        [Column("Last_Activity_Date")]
        public System.DateTime? Last_Activity_Date
        {
            get { return _Last_Activity_Date; }
            set { _Last_Activity_Date = value; MarkColumnModified("Last_Activity_Date"); }
        }

        private System.DateTime? _Hold_Date;
        [Column("Hold_Date")]
        public System.DateTime? Hold_Date
        {
            get { return _Hold_Date; }
            set { _Hold_Date = value; MarkColumnModified("Hold_Date"); }
        }
    }
}
