/*
 * Maps SMALogging rows. Each entry ties a Message and a byte Origination to a SwitchGUID, a
 * SessionID and a UserGUID, and records a DateTime. The constructor creates the entry's GUID key
 * because the key is not generated by the database. The other GUIDs start as Guid.Empty.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SMALogging")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SMALogging : CairsDBRecord<SMALogging>
    {
        public SMALogging()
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

        private System.Guid _SessionID;
        [Column("SessionID")]
        public System.Guid SessionID
        {
            get { return _SessionID; }
            set { _SessionID = value; MarkColumnModified("SessionID"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }

        /// <summary>
        /// A byte, so only 0 to 255 fit. This class does not define what each value means.
        /// </summary>
        private byte _Origination;
        [Column("Origination")]
        public byte Origination
        {
            get { return _Origination; }
            set { _Origination = value; MarkColumnModified("Origination"); }
        }

        /// <summary>
        /// Not nullable, so an entry whose DateTime is never set keeps DateTime.MinValue. Inside
        /// this class the bare name DateTime also names this property, so the type is written as
        /// System.DateTime.
        /// </summary>
        private System.DateTime _DateTime;
        [Column("DateTime")]
        public System.DateTime DateTime
        {
            get { return _DateTime; }
            set { _DateTime = value; MarkColumnModified("DateTime"); }
        }
    }
}
