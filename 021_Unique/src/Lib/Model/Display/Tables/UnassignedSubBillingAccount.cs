/*
 * Maps a row of UnassignedSubBillingAccounts to a record whose four columns are all nullable or
 * reference types, so a new instance holds null in every column. No primary key or constructor is
 * declared, and each setter marks its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The class name is singular while TableName uses the plural UnassignedSubBillingAccounts;
    /// mapping follows the attribute, not the class name.
    /// </summary>
    [Serializable]
    [TableName("UnassignedSubBillingAccounts")]
    [ExplicitColumns]
    [DisplayModel]
    public class UnassignedSubBillingAccount : CairsDBRecord<UnassignedSubBillingAccount>
    {
        private System.Guid? _GUID;
        [Column("GUID")]
        public System.Guid? GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private byte? _Offical;
        [Column("Offical")]
        public byte? Offical
        {
            get { return _Offical; }
            set { _Offical = value; MarkColumnModified("Offical"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }
    }
}
