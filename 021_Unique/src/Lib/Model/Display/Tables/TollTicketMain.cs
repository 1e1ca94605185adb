/*
 * Maps one TollTicketMain row to an object. Its columns are a GUID key, opening and closing
 * operator numbers and times, a type byte, a status byte and free-text comments. Each setter
 * passes its column name to MarkColumnModified after storing the value, so that string must stay
 * identical to the Column attribute above the property. The constructor creates the key, so a new
 * ticket has a GUID before it is ever saved.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TollTicketMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketMain : CairsDBRecord<TollTicketMain>
    {
        /// <summary>
        /// Goes through the GUID setter rather than the field, which also marks the GUID column
        /// modified on every new instance.
        /// </summary>
        public TollTicketMain()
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

        private string _IDNumber;
        [Column("IDNumber")]
        public string IDNumber
        {
            get { return _IDNumber; }
            set { _IDNumber = value; MarkColumnModified("IDNumber"); }
        }

        private string _Opening_Operator_Number;
        [Column("Opening_Operator_Number")]
        public string Opening_Operator_Number
        {
            get { return _Opening_Operator_Number; }
            set { _Opening_Operator_Number = value; MarkColumnModified("Opening_Operator_Number"); }
        }

        private System.DateTime? _Opening_Date_Time;
        [Column("Opening_Date_Time")]
        public System.DateTime? Opening_Date_Time
        {
            get { return _Opening_Date_Time; }
            set { _Opening_Date_Time = value; MarkColumnModified("Opening_Date_Time"); }
        }

        private string _Closing_Operator_Number;
        [Column("Closing_Operator_Number")]
        public string Closing_Operator_Number
        {
            get { return _Closing_Operator_Number; }
            set { _Closing_Operator_Number = value; MarkColumnModified("Closing_Operator_Number"); }
        }

        /// <summary>
        /// Nullable, so an open ticket can leave this null; nothing here ties it to
        /// Closing_Operator_Number or requires it to be later than Opening_Date_Time.
        /// </summary>
        private System.DateTime? _Closing_Date_Time;
        [Column("Closing_Date_Time")]
        public System.DateTime? Closing_Date_Time
        {
            get { return _Closing_Date_Time; }
            set { _Closing_Date_Time = value; MarkColumnModified("Closing_Date_Time"); }
        }

        /// <summary>
        /// A byte holds 0 to 255, and an unset value reads as 0, the same as a stored 0. An int
        /// cast to byte outside that range wraps in an unchecked context, so 256 becomes 0.
        /// </summary>
        private byte _Ticket_Type;
        [Column("Ticket_Type")]
        public byte Ticket_Type
        {
            get { return _Ticket_Type; }
            set { _Ticket_Type = value; MarkColumnModified("Ticket_Type"); }
        }

        /// <summary>
        /// Same byte range and default of 0 as Ticket_Type; what each value means is not defined in
        /// this class.
        /// </summary>
        private byte _Ticket_Status;
        [Column("Ticket_Status")]
        public byte Ticket_Status
        {
            get { return _Ticket_Status; }
            set { _Ticket_Status = value; MarkColumnModified("Ticket_Status"); }
        }

        private string _Toll_Ticket_Comments;
        [Column("Toll_Ticket_Comments")]
        public string Toll_Ticket_Comments
        {
            get { return _Toll_Ticket_Comments; }
            set { _Toll_Ticket_Comments = value; MarkColumnModified("Toll_Ticket_Comments"); }
        }
    }
}
