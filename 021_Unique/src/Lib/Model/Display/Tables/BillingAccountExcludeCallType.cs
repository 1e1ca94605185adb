/*
 * Maps rows of the plural-named table BillingAccountExcludeCallTypes to this singular class. Each
 * row pairs a billing account GUID with a call type GUID and an Exclude_From_Bill flag. The GUID
 * primary key is generated in the constructor because AutoIncrement is off.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingAccountExcludeCallTypes")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountExcludeCallType : CairsDBRecord<BillingAccountExcludeCallType>
    {
        public BillingAccountExcludeCallType()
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

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid _CallTypeGUID;
        [Column("CallTypeGUID")]
        public System.Guid CallTypeGUID
        {
            get { return _CallTypeGUID; }
            set { _CallTypeGUID = value; MarkColumnModified("CallTypeGUID"); }
        }

        /// <summary>
        /// Exclude_From_Bill is a plain bool, so a new record holds false until it is set. A row
        /// therefore always records true or false and has no third, unknown state.
        /// </summary>
        private bool _Exclude_From_Bill;
        [Column("Exclude_From_Bill")]
        public bool Exclude_From_Bill
        {
            get { return _Exclude_From_Bill; }
            set { _Exclude_From_Bill = value; MarkColumnModified("Exclude_From_Bill"); }
        }
    }
}
