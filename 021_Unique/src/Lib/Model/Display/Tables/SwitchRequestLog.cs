/*
 * Maps a SwitchRequestLog row holding communication, event and trace text under a RequestGUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchRequestLog")]
    [PrimaryKey("RequestGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequestLog : CairsDBRecord<SwitchRequestLog>
    {
        /// <summary>
        /// Fills the key with a fresh random RequestGUID. To attach the log to an existing
        /// SwitchRequest, RequestGUID has to be reassigned before saving.
        /// </summary>
        public SwitchRequestLog()
        {
            RequestGUID = Guid.NewGuid();
        }

        private System.Guid _RequestGUID;
        [Column("RequestGUID")]
        public System.Guid RequestGUID
        {
            get { return _RequestGUID; }
            set { _RequestGUID = value; MarkColumnModified("RequestGUID"); }
        }

        /// <summary>
        /// The three text columns are independent strings, each null until assigned and unbounded
        /// in this class.
        /// </summary>
        private string _CommData;
        [Column("CommData")]
        public string CommData
        {
            get { return _CommData; }
            set { _CommData = value; MarkColumnModified("CommData"); }
        }

        private string _EventData;
        [Column("EventData")]
        public string EventData
        {
            get { return _EventData; }
            set { _EventData = value; MarkColumnModified("EventData"); }
        }

        private string _TraceData;
        [Column("TraceData")]
        public string TraceData
        {
            get { return _TraceData; }
            set { _TraceData = value; MarkColumnModified("TraceData"); }
        }
    }
}
