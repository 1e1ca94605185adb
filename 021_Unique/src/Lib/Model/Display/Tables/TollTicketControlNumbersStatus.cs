/*
 * Maps rows of TollTicketControlNumbersStatus, which has the same columns as
 * TollTicketControlNumber except that Status is a string instead of a byte. No primary key or
 * constructor is declared, so GUID starts as Guid.Empty. Each setter reports its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TollTicketControlNumbersStatus")]
    [ExplicitColumns]
    [DisplayModel]
    public class TollTicketControlNumbersStatus : CairsDBRecord<TollTicketControlNumbersStatus>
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
        /// Status is text here, so a byte Status from TollTicketControlNumber cannot be copied
        /// across without conversion.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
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
        /// Defaults to DateTime.MinValue when never set.
        /// </summary>
        private System.DateTime _Date_Stamp_For_Delete_In_13_Months;
        [Column("Date_Stamp_For_Delete_In_13_Months")]
        public System.DateTime Date_Stamp_For_Delete_In_13_Months
        {
            get { return _Date_Stamp_For_Delete_In_13_Months; }
            set { _Date_Stamp_For_Delete_In_13_Months = value; MarkColumnModified("Date_Stamp_For_Delete_In_13_Months"); }
        }
    }
}
