/*
 * Maps one row of the ArchiveHistory table, keyed on a GUID set in the constructor. It holds a
 * User_GUID, an Is_Archive flag, an archive date, a record count, a call type and a from/to range.
 * It also has nullable aggregation and elapsed-time values plus status and error text. Setters
 * write the field and call MarkColumnModified with the column name, and no logic links one column
 * to another.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ArchiveHistory")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ArchiveHistory : CairsDBRecord<ArchiveHistory>
    {
        public ArchiveHistory()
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

        private System.Guid _User_GUID;
        [Column("User_GUID")]
        public System.Guid User_GUID
        {
            get { return _User_GUID; }
            set { _User_GUID = value; MarkColumnModified("User_GUID"); }
        }

        private bool _Is_Archive;
        [Column("Is_Archive")]
        public bool Is_Archive
        {
            get { return _Is_Archive; }
            set { _Is_Archive = value; MarkColumnModified("Is_Archive"); }
        }

        private System.DateTime _Archive_Date;
        [Column("Archive_Date")]
        public System.DateTime Archive_Date
        {
            get { return _Archive_Date; }
            set { _Archive_Date = value; MarkColumnModified("Archive_Date"); }
        }

        /// <summary>
        /// Number_Of_Records is an int, which limits it to 2147483647. Nothing here derives it from
        /// the date range; it holds whatever the caller assigns.
        /// </summary>
        private int _Number_Of_Records;
        [Column("Number_Of_Records")]
        public int Number_Of_Records
        {
            get { return _Number_Of_Records; }
            set { _Number_Of_Records = value; MarkColumnModified("Number_Of_Records"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        /// <summary>
        /// From_Date and To_Date are separate non-nullable values. The setters do not check their
        /// order, so a To_Date earlier than From_Date is stored as given.
        /// </summary>
        private System.DateTime _From_Date;
        [Column("From_Date")]
        public System.DateTime From_Date
        {
            get { return _From_Date; }
            set { _From_Date = value; MarkColumnModified("From_Date"); }
        }

        private System.DateTime _To_Date;
        [Column("To_Date")]
        public System.DateTime To_Date
        {
            get { return _To_Date; }
            set { _To_Date = value; MarkColumnModified("To_Date"); }
        }

        /// <summary>
        /// Is_Aggregated is bool? while Is_Archive is a plain bool, so only Is_Aggregated can hold
        /// null for an unset value.
        /// </summary>
        private bool? _Is_Aggregated;
        [Column("Is_Aggregated")]
        public bool? Is_Aggregated
        {
            get { return _Is_Aggregated; }
            set { _Is_Aggregated = value; MarkColumnModified("Is_Aggregated"); }
        }

        /// <summary>
        /// Elapsed_Time is a nullable double, and this class attaches no unit to it.
        /// </summary>
        private double? _Elapsed_Time;
        [Column("Elapsed_Time")]
        public double? Elapsed_Time
        {
            get { return _Elapsed_Time; }
            set { _Elapsed_Time = value; MarkColumnModified("Elapsed_Time"); }
        }

        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private string _Error_Message;
        [Column("Error_Message")]
        public string Error_Message
        {
            get { return _Error_Message; }
            set { _Error_Message = value; MarkColumnModified("Error_Message"); }
        }
    }
}
