/*
 * Holds one row of UCE_RepriceCalls_Request: a parameter string, a timestamp, a byte status,
 * optional counts of records updated and skipped, a report key and a message. The constructor
 * gives each new request its own GUID. Every other column keeps its default until set, and the two
 * counts start as null rather than 0. Each setter stores the value and then reports the column by
 * name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_RepriceCalls_Request")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_RepriceCalls_Request : CairsDBRecord<UCE_RepriceCalls_Request>
    {
        public UCE_RepriceCalls_Request()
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

        private string _Reprice_Parameters;
        [Column("Reprice_Parameters")]
        public string Reprice_Parameters
        {
            get { return _Reprice_Parameters; }
            set { _Reprice_Parameters = value; MarkColumnModified("Reprice_Parameters"); }
        }

        private System.DateTime _Date_Time;
        [Column("Date_Time")]
        public System.DateTime Date_Time
        {
            get { return _Date_Time; }
            set { _Date_Time = value; MarkColumnModified("Date_Time"); }
        }

        /// <summary>
        /// Status is a byte, so any status code must lie between 0 and 255.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// Records_Updated and Records_Skipped are nullable, so null (never set) stays distinct
        /// from 0 (set to zero); code that adds them must handle null, for example with
        /// GetValueOrDefault().
        /// </summary>
        private int? _Records_Updated;
        [Column("Records_Updated")]
        public int? Records_Updated
        {
            get { return _Records_Updated; }
            set { _Records_Updated = value; MarkColumnModified("Records_Updated"); }
        }

        private int? _Records_Skipped;
        [Column("Records_Skipped")]
        public int? Records_Skipped
        {
            get { return _Records_Skipped; }
            set { _Records_Skipped = value; MarkColumnModified("Records_Skipped"); }
        }

        private string _ReportKey;
        [Column("ReportKey")]
        public string ReportKey
        {
            get { return _ReportKey; }
            set { _ReportKey = value; MarkColumnModified("ReportKey"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }
    }
}
