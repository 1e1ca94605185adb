/*
 * Maps BillingAccountCurrentStatus rows, each holding a GUID, a nullable integer status and a
 * nullable effective date. No primary key attribute is declared and no constructor sets the GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountCurrentStatus")]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountCurrentStatus : CairsDBRecord<BillingAccountCurrentStatus>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Current_Status is a nullable int, so a row with no status reads back as null rather than
        /// zero.
        /// </summary>
        private int? _Current_Status;
        [Column("Current_Status")]
        public int? Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        private System.DateTime? _Effective_Date;
        [Column("Effective_Date")]
        public System.DateTime? Effective_Date
        {
            get { return _Effective_Date; }
            set { _Effective_Date = value; MarkColumnModified("Effective_Date"); }
        }
    }
}
