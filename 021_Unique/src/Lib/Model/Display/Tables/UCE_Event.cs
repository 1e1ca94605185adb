/*
 * Holds one row of UCE_Events: the row key, a SwitchGUID, a message with a byte type and a
 * timestamp, and an acknowledged flag with a string for who acknowledged it. Only GUID gets a
 * value in the constructor; the other columns keep their defaults, so Message_Date_Time is
 * DateTime.MinValue and Acknowledged is false until set. Every setter reports its column by name
 * after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_Events")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_Event : CairsDBRecord<UCE_Event>
    {
        public UCE_Event()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }

        /// <summary>
        /// Message_Type is a byte, so only codes 0 to 255 fit.
        /// </summary>
        private byte _Message_Type;
        [Column("Message_Type")]
        public byte Message_Type
        {
            get { return _Message_Type; }
            set { _Message_Type = value; MarkColumnModified("Message_Type"); }
        }

        private System.DateTime _Message_Date_Time;
        [Column("Message_Date_Time")]
        public System.DateTime Message_Date_Time
        {
            get { return _Message_Date_Time; }
            set { _Message_Date_Time = value; MarkColumnModified("Message_Date_Time"); }
        }

        /// <summary>
        /// Acknowledged and Acknowledged_By are separate columns with no link in this class, so
        /// setting one leaves the other unchanged.
        /// </summary>
        private bool _Acknowledged;
        [Column("Acknowledged")]
        public bool Acknowledged
        {
            get { return _Acknowledged; }
            set { _Acknowledged = value; MarkColumnModified("Acknowledged"); }
        }

        private string _Acknowledged_By;
        [Column("Acknowledged_By")]
        public string Acknowledged_By
        {
            get { return _Acknowledged_By; }
            set { _Acknowledged_By = value; MarkColumnModified("Acknowledged_By"); }
        }
    }
}
