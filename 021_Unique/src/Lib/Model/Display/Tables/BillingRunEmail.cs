/*
 * Maps a BillingRunEmail row that carries BillingRunGUID and CustomerCodeGUID, a nullable activity
 * date and a log message. The row is keyed by a GUID that the object creates for itself. The
 * constructor fills GUID with Guid.NewGuid() through the property setter, so GUID is passed to
 * MarkColumnModified as soon as the object exists, before any other property is set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingRunEmail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingRunEmail : CairsDBRecord<BillingRunEmail>
    {
        public BillingRunEmail()
        {
            // Using the property rather than the field marks GUID as modified, so a freshly built
            // instance already reports one modified column.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BillingRunGUID;
        [Column("BillingRunGUID")]
        public System.Guid BillingRunGUID
        {
            get { return _BillingRunGUID; }
            set { _BillingRunGUID = value; MarkColumnModified("BillingRunGUID"); }
        }

        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.DateTime? _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime? Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
        }

        private string _Log_Message;
        [Column("Log_Message")]
        public string Log_Message
        {
            get { return _Log_Message; }
            set { _Log_Message = value; MarkColumnModified("Log_Message"); }
        }
    }
}
