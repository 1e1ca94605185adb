/*
 * Maps SubscriberMainCustomerCodeAssoc rows, each linking one SubscriberMainGUID to one
 * CustomerCodeGUID under its own key. The key is not auto-incremented, so the constructor assigns
 * Guid.NewGuid() to each new instance. Every setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SubscriberMainCustomerCodeAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SubscriberMainCustomerCodeAssoc : CairsDBRecord<SubscriberMainCustomerCodeAssoc>
    {
        public SubscriberMainCustomerCodeAssoc()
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

        private System.Guid _SubscriberMainGUID;
        [Column("SubscriberMainGUID")]
        public System.Guid SubscriberMainGUID
        {
            get { return _SubscriberMainGUID; }
            set { _SubscriberMainGUID = value; MarkColumnModified("SubscriberMainGUID"); }
        }

        /// <summary>
        /// Defaults to Guid.Empty until set; this class does not check that the code exists or that
        /// the pair is unique.
        /// </summary>
        private System.Guid _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }
    }
}
