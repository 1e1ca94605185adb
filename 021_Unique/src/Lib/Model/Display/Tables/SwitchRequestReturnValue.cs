/*
 * Maps a SwitchRequestReturnValue row holding a return value plus notification, warning and error
 * messages, keyed by RequestGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchRequestReturnValue")]
    [PrimaryKey("RequestGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchRequestReturnValue : CairsDBRecord<SwitchRequestReturnValue>
    {
        /// <summary>
        /// Generates a random RequestGUID for the key. To attach results to an existing request,
        /// RequestGUID must be assigned afterwards.
        /// </summary>
        public SwitchRequestReturnValue()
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

        private string _ReturnValue;
        [Column("ReturnValue")]
        public string ReturnValue
        {
            get { return _ReturnValue; }
            set { _ReturnValue = value; MarkColumnModified("ReturnValue"); }
        }

        /// <summary>
        /// The three message columns are separate strings, each null until set.
        /// </summary>
        private string _NotificationMessage;
        [Column("NotificationMessage")]
        public string NotificationMessage
        {
            get { return _NotificationMessage; }
            set { _NotificationMessage = value; MarkColumnModified("NotificationMessage"); }
        }

        private string _WarningMessage;
        [Column("WarningMessage")]
        public string WarningMessage
        {
            get { return _WarningMessage; }
            set { _WarningMessage = value; MarkColumnModified("WarningMessage"); }
        }

        /// <summary>
        /// The property and the Column string are both spelled ErrorMesssage. The Column string
        /// must match the database column exactly, so changing that spelling changes the mapping.
        /// </summary>
        private string _ErrorMesssage;
        [Column("ErrorMesssage")]
        public string ErrorMesssage
        {
            get { return _ErrorMesssage; }
            set { _ErrorMesssage = value; MarkColumnModified("ErrorMesssage"); }
        }
    }
}
