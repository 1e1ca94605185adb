/*
 * Maps one ServiceManagerLoggingDetail row. It has the same timestamp and text columns as
 * ServiceExceptionLog, plus a non-nullable ServiceManagerLogGUID column. The constructor creates
 * the GUID key, and each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerLoggingDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerLoggingDetail : CairsDBRecord<ServiceManagerLoggingDetail>
    {
        /// <summary>
        /// Guid stays unqualified: inside this class, in an expression, System names the string
        /// property below and not the namespace.
        /// </summary>
        public ServiceManagerLoggingDetail()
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
        /// Non-nullable and not set by the constructor, so it is Guid.Empty until assigned.
        /// </summary>
        private System.Guid _ServiceManagerLogGUID;
        [Column("ServiceManagerLogGUID")]
        public System.Guid ServiceManagerLogGUID
        {
            get { return _ServiceManagerLogGUID; }
            set { _ServiceManagerLogGUID = value; MarkColumnModified("ServiceManagerLogGUID"); }
        }

        /// <summary>
        /// Defaults to DateTime.MinValue if it is never set.
        /// </summary>
        private System.DateTime _Date_Time;
        [Column("Date_Time")]
        public System.DateTime Date_Time
        {
            get { return _Date_Time; }
            set { _Date_Time = value; MarkColumnModified("Date_Time"); }
        }

        private string _System;
        [Column("System")]
        public string System
        {
            get { return _System; }
            set { _System = value; MarkColumnModified("System"); }
        }

        private string _Action;
        [Column("Action")]
        public string Action
        {
            get { return _Action; }
            set { _Action = value; MarkColumnModified("Action"); }
        }

        private string _Message;
        [Column("Message")]
        public string Message
        {
            get { return _Message; }
            set { _Message = value; MarkColumnModified("Message"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _FullException;
        [Column("FullException")]
        public string FullException
        {
            get { return _FullException; }
            set { _FullException = value; MarkColumnModified("FullException"); }
        }
    }
}
