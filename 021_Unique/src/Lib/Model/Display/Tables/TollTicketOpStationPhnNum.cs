/*
 * Maps one TollTicketOpStationPhnNum row, pairing a phone number string with a station string and
 * an optional call record GUID. The constructor creates the GUID key, and each setter reports its
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TollTicketOpStationPhnNum")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketOpStationPhnNum : CairsDBRecord<TollTicketOpStationPhnNum>
    {
        public TollTicketOpStationPhnNum()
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

        /// <summary>
        /// Kept as a string, so leading zeros and punctuation survive as given; no format is
        /// enforced here.
        /// </summary>
        private string _Phone_Number;
        [Column("Phone_Number")]
        public string Phone_Number
        {
            get { return _Phone_Number; }
            set { _Phone_Number = value; MarkColumnModified("Phone_Number"); }
        }

        private string _Station;
        [Column("Station")]
        public string Station
        {
            get { return _Station; }
            set { _Station = value; MarkColumnModified("Station"); }
        }

        /// <summary>
        /// Nullable, so null means the row is tied to no call record.
        /// </summary>
        private System.Guid? _CallRecordGUID;
        [Column("CallRecordGUID")]
        public System.Guid? CallRecordGUID
        {
            get { return _CallRecordGUID; }
            set { _CallRecordGUID = value; MarkColumnModified("CallRecordGUID"); }
        }
    }
}
