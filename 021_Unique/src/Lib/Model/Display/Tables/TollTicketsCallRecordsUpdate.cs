/*
 * Maps one TollTicketsCallRecordsUpdate row, which holds a GUID key, an update status byte and a
 * toll ticket type byte. The constructor creates the key through the setter, so the key is marked
 * modified from the start.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TollTicketsCallRecordsUpdate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketsCallRecordsUpdate : CairsDBRecord<TollTicketsCallRecordsUpdate>
    {
        public TollTicketsCallRecordsUpdate()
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
        /// Both byte columns default to 0 when unset, which cannot be told apart from a stored 0,
        /// and neither can exceed 255.
        /// </summary>
        private byte _Call_Record_Update_Status;
        [Column("Call_Record_Update_Status")]
        public byte Call_Record_Update_Status
        {
            get { return _Call_Record_Update_Status; }
            set { _Call_Record_Update_Status = value; MarkColumnModified("Call_Record_Update_Status"); }
        }

        private byte _Toll_Ticket_Type;
        [Column("Toll_Ticket_Type")]
        public byte Toll_Ticket_Type
        {
            get { return _Toll_Ticket_Type; }
            set { _Toll_Ticket_Type = value; MarkColumnModified("Toll_Ticket_Type"); }
        }
    }
}
