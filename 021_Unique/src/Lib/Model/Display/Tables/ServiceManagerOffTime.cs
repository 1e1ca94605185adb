/*
 * Maps one ServiceManagerOffTime row: a GUID key made in the constructor, a ServiceGUID, a
 * day-of-week number, and start and end hour and minute bytes. Each setter reports its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerOffTime")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerOffTime : CairsDBRecord<ServiceManagerOffTime>
    {
        public ServiceManagerOffTime()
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

        private System.Guid _ServiceGUID;
        [Column("ServiceGUID")]
        public System.Guid ServiceGUID
        {
            get { return _ServiceGUID; }
            set { _ServiceGUID = value; MarkColumnModified("ServiceGUID"); }
        }

        /// <summary>
        /// A plain int with no range check; this class does not fix how a number maps to a day.
        /// </summary>
        private int _Day_Of_Week;
        [Column("Day_Of_Week")]
        public int Day_Of_Week
        {
            get { return _Day_Of_Week; }
            set { _Day_Of_Week = value; MarkColumnModified("Day_Of_Week"); }
        }

        /// <summary>
        /// Each of the four bytes accepts 0-255, and nothing checks hours against 0-23, minutes
        /// against 0-59, or the end against the start, so a window such as 22:00 to 06:00 is stored
        /// exactly as given.
        /// </summary>
        private byte _Off_Start_Hour;
        [Column("Off_Start_Hour")]
        public byte Off_Start_Hour
        {
            get { return _Off_Start_Hour; }
            set { _Off_Start_Hour = value; MarkColumnModified("Off_Start_Hour"); }
        }

        private byte _Off_Start_Minute;
        [Column("Off_Start_Minute")]
        public byte Off_Start_Minute
        {
            get { return _Off_Start_Minute; }
            set { _Off_Start_Minute = value; MarkColumnModified("Off_Start_Minute"); }
        }

        private byte _Off_End_Hour;
        [Column("Off_End_Hour")]
        public byte Off_End_Hour
        {
            get { return _Off_End_Hour; }
            set { _Off_End_Hour = value; MarkColumnModified("Off_End_Hour"); }
        }

        private byte _Off_End_Minute;
        [Column("Off_End_Minute")]
        public byte Off_End_Minute
        {
            get { return _Off_End_Minute; }
            set { _Off_End_Minute = value; MarkColumnModified("Off_End_Minute"); }
        }
    }
}
