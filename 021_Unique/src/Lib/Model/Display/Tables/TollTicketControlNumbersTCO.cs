/*
 * Maps rows of TollTicketControlNumbersTCO, which repeat the control number, byte Status and
 * TCOGuid of TollTicketControlNumber. It adds a control number date, a TCO string with a quantity,
 * a closing operator and closing time, and a toll ticket number and comment. No primary key or
 * constructor is declared, so GUID stays Guid.Empty until loaded or set. Each setter stores its
 * value and reports the column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TollTicketControlNumbersTCO")]
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketControlNumbersTCO : CairsDBRecord<TollTicketControlNumbersTCO>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Control_Number;
        [Column("Control_Number")]
        public string Control_Number
        {
            get { return _Control_Number; }
            set { _Control_Number = value; MarkColumnModified("Control_Number"); }
        }

        /// <summary>
        /// Status keeps the byte type of TollTicketControlNumber rather than the string used in
        /// TollTicketControlNumbersStatus.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// Control_Number_Date is non-nullable and defaults to DateTime.MinValue, while
        /// Closing_Date_Time below is nullable so that a missing closing time is null.
        /// </summary>
        private System.DateTime _Control_Number_Date;
        [Column("Control_Number_Date")]
        public System.DateTime Control_Number_Date
        {
            get { return _Control_Number_Date; }
            set { _Control_Number_Date = value; MarkColumnModified("Control_Number_Date"); }
        }

        /// <summary>
        /// TCO is a string held apart from TCOGuid; the class keeps no link between the two values.
        /// </summary>
        private string _TCO;
        [Column("TCO")]
        public string TCO
        {
            get { return _TCO; }
            set { _TCO = value; MarkColumnModified("TCO"); }
        }

        /// <summary>
        /// The quantity is an int? stored as given; no other column in this class derives it.
        /// </summary>
        private int? _TCO_Control_Number_Qty;
        [Column("TCO_Control_Number_Qty")]
        public int? TCO_Control_Number_Qty
        {
            get { return _TCO_Control_Number_Qty; }
            set { _TCO_Control_Number_Qty = value; MarkColumnModified("TCO_Control_Number_Qty"); }
        }

        private string _Closing_Operator_Num;
        [Column("Closing_Operator_Num")]
        public string Closing_Operator_Num
        {
            get { return _Closing_Operator_Num; }
            set { _Closing_Operator_Num = value; MarkColumnModified("Closing_Operator_Num"); }
        }

        private System.DateTime? _Closing_Date_Time;
        [Column("Closing_Date_Time")]
        public System.DateTime? Closing_Date_Time
        {
            get { return _Closing_Date_Time; }
            set { _Closing_Date_Time = value; MarkColumnModified("Closing_Date_Time"); }
        }

        /// <summary>
        /// The ticket number is a string, so leading zeros or letters are kept exactly as entered.
        /// </summary>
        private string _Toll_Ticket_Number;
        [Column("Toll_Ticket_Number")]
        public string Toll_Ticket_Number
        {
            get { return _Toll_Ticket_Number; }
            set { _Toll_Ticket_Number = value; MarkColumnModified("Toll_Ticket_Number"); }
        }

        private string _Toll_Ticket_Comment;
        [Column("Toll_Ticket_Comment")]
        public string Toll_Ticket_Comment
        {
            get { return _Toll_Ticket_Comment; }
            set { _Toll_Ticket_Comment = value; MarkColumnModified("Toll_Ticket_Comment"); }
        }
    }
}
