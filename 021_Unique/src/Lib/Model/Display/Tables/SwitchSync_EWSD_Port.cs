/*
 * Maps a SwitchSync_EWSD_Port row to an object, and every [Column] setter stores its value and
 * then calls MarkColumnModified with the matching column name. It repeats the columns of
 * SwitchSync_CS2100_Port and adds Multi_Mode_Service_Type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSync_EWSD_Port")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSync_EWSD_Port : CairsDBRecord<SwitchSync_EWSD_Port>
    {
        /// <summary>
        /// The GUID key has AutoIncrement = false, so each new instance gets its key from
        /// Guid.NewGuid here.
        /// </summary>
        public SwitchSync_EWSD_Port()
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

        private bool? _DataSame;
        [Column("DataSame")]
        public bool? DataSame
        {
            get { return _DataSame; }
            set { _DataSame = value; MarkColumnModified("DataSame"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        /// <summary>
        /// This is a nullable byte, holding 0 to 255, or null when no card type is recorded.
        /// </summary>
        private byte? _Card_Type;
        [Column("Card_Type")]
        public byte? Card_Type
        {
            get { return _Card_Type; }
            set { _Card_Type = value; MarkColumnModified("Card_Type"); }
        }

        private string _Card_Name;
        [Column("Card_Name")]
        public string Card_Name
        {
            get { return _Card_Name; }
            set { _Card_Name = value; MarkColumnModified("Card_Name"); }
        }

        /// <summary>
        /// Unlike the nullable Card_Type, this byte is non-nullable, so it always has a value from
        /// 0 to 255 and reads 0 on a new instance until assigned.
        /// </summary>
        private byte _Multi_Mode_Service_Type;
        [Column("Multi_Mode_Service_Type")]
        public byte Multi_Mode_Service_Type
        {
            get { return _Multi_Mode_Service_Type; }
            set { _Multi_Mode_Service_Type = value; MarkColumnModified("Multi_Mode_Service_Type"); }
        }
    }
}
