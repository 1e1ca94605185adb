/*
 * Carries one BillingAccountStatus row: the account's status byte, the dates it was requested and
 * applied, an optional change type GUID, user GUID and note, plus the GUID1 and GUID columns. Each
 * setter stores its field and reports the column name to MarkColumnModified from CairsDBRecord. No
 * key attribute or constructor is present.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountStatus")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountStatus : CairsDBRecord<BillingAccountStatus>
    {
        /// <summary>
        /// GUID1 is nullable while GUID is not; they are separate columns, and neither is filled
        /// automatically.
        /// </summary>
        private System.Guid? _GUID1;
        [Column("GUID1")]
        public System.Guid? GUID1
        {
            get { return _GUID1; }
            set { _GUID1 = value; MarkColumnModified("GUID1"); }
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This is nullable, so a row need not name a user.
        /// </summary>
        private System.Guid? _UserGUID;
        [Column("UserGUID")]
        public System.Guid? UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// A byte from 0 to 255; this class does not interpret the values.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private System.DateTime _Date_Requested;
        [Column("Date_Requested")]
        public System.DateTime Date_Requested
        {
            get { return _Date_Requested; }
            set { _Date_Requested = value; MarkColumnModified("Date_Requested"); }
        }

        private System.Guid? _AccountStatusChangeTypeGUID;
        [Column("AccountStatusChangeTypeGUID")]
        public System.Guid? AccountStatusChangeTypeGUID
        {
            get { return _AccountStatusChangeTypeGUID; }
            set { _AccountStatusChangeTypeGUID = value; MarkColumnModified("AccountStatusChangeTypeGUID"); }
        }

        /// <summary>
        /// Date_Requested is required but Date_Applied is nullable, so a row can hold a request
        /// date while its applied date is null.
        /// </summary>
        private System.DateTime? _Date_Applied;
        [Column("Date_Applied")]
        public System.DateTime? Date_Applied
        {
            get { return _Date_Applied; }
            set { _Date_Applied = value; MarkColumnModified("Date_Applied"); }
        }

        private string _Note;
        [Column("Note")]
        public string Note
        {
            get { return _Note; }
            set { _Note = value; MarkColumnModified("Note"); }
        }
    }
}
