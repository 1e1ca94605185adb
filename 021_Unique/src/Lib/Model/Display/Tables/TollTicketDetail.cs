/*
 * Maps one row of the TollTicketDetail table to an object, with one property for each column. Each
 * setter first stores the value and then calls MarkColumnModified with the exact column name.
 * Every assignment therefore reaches the base record, even one that leaves the value unchanged.
 * TTMainGUID and CallRecordGUID are plain stored GUIDs, and nothing in this class checks them
 * against any other table.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TollTicketDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketDetail : CairsDBRecord<TollTicketDetail>
    {
        /// <summary>
        /// Assigns a fresh GUID through the property setter rather than the field, so a newly built
        /// record already has GUID marked modified; any later assignment replaces it.
        /// </summary>
        public TollTicketDetail()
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
        /// Non-nullable, so a record that is never given a value carries Guid.Empty rather than
        /// null.
        /// </summary>
        private System.Guid _TTMainGUID;
        [Column("TTMainGUID")]
        public System.Guid TTMainGUID
        {
            get { return _TTMainGUID; }
            set { _TTMainGUID = value; MarkColumnModified("TTMainGUID"); }
        }

        /// <summary>
        /// Numbers and party names are free strings, and none of them is checked for format, length
        /// or null here.
        /// </summary>
        private string _From_Number;
        [Column("From_Number")]
        public string From_Number
        {
            get { return _From_Number; }
            set { _From_Number = value; MarkColumnModified("From_Number"); }
        }

        private string _Called_Number;
        [Column("Called_Number")]
        public string Called_Number
        {
            get { return _Called_Number; }
            set { _Called_Number = value; MarkColumnModified("Called_Number"); }
        }

        private string _Calling_Party;
        [Column("Calling_Party")]
        public string Calling_Party
        {
            get { return _Calling_Party; }
            set { _Calling_Party = value; MarkColumnModified("Calling_Party"); }
        }

        private string _Called_Party;
        [Column("Called_Party")]
        public string Called_Party
        {
            get { return _Called_Party; }
            set { _Called_Party = value; MarkColumnModified("Called_Party"); }
        }

        private string _Called_Party_Location;
        [Column("Called_Party_Location")]
        public string Called_Party_Location
        {
            get { return _Called_Party_Location; }
            set { _Called_Party_Location = value; MarkColumnModified("Called_Party_Location"); }
        }

        /// <summary>
        /// Nullable, so null means no time is stored; the UTC column below is a separate value and
        /// is not derived from this one anywhere in this class.
        /// </summary>
        private System.DateTime? _Connection_Made_TimeStamp;
        [Column("Connection_Made_TimeStamp")]
        public System.DateTime? Connection_Made_TimeStamp
        {
            get { return _Connection_Made_TimeStamp; }
            set { _Connection_Made_TimeStamp = value; MarkColumnModified("Connection_Made_TimeStamp"); }
        }

        private System.DateTime? _UTC_Connection_Made_TimeStamp;
        [Column("UTC_Connection_Made_TimeStamp")]
        public System.DateTime? UTC_Connection_Made_TimeStamp
        {
            get { return _UTC_Connection_Made_TimeStamp; }
            set { _UTC_Connection_Made_TimeStamp = value; MarkColumnModified("UTC_Connection_Made_TimeStamp"); }
        }

        /// <summary>
        /// Nullable, unlike TTMainGUID, so a detail row can exist with no call record linked.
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
