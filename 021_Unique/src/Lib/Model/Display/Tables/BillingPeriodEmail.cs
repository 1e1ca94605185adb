/*
 * Maps rows of BillingPeriodEmail to records holding a log message for a billing period and,
 * optionally, a customer code GUID. The primary key is declared with AutoIncrement = false, so the
 * constructor assigns a fresh GUID. That assignment goes through the setter, which passes GUID to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingPeriodEmail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingPeriodEmail : CairsDBRecord<BillingPeriodEmail>
    {
        public BillingPeriodEmail()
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

        private System.Guid _BillingPeriodGUID;
        [Column("BillingPeriodGUID")]
        public System.Guid BillingPeriodGUID
        {
            get { return _BillingPeriodGUID; }
            set { _BillingPeriodGUID = value; MarkColumnModified("BillingPeriodGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        /// <summary>
        /// Nullable, so a row can be saved with BillingPeriodGUID and Log_Message alone.
        /// </summary>
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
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
