/*
 * Holds a GUID, a status byte and a nullable applied date for one row of
 * BillingAccountStatusByMostRecentDateApplied, with each setter reporting its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountStatusByMostRecentDateApplied")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountStatusByMostRecentDateApplied : CairsDBRecord<BillingAccountStatusByMostRecentDateApplied>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// This is nullable, so a row can have a status with no applied date; sort or compare only
        /// after handling null.
        /// </summary>
        private System.DateTime? _Date_Applied;
        [Column("Date_Applied")]
        public System.DateTime? Date_Applied
        {
            get { return _Date_Applied; }
            set { _Date_Applied = value; MarkColumnModified("Date_Applied"); }
        }
    }
}
